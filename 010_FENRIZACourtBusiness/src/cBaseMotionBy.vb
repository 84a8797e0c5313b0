' Defines the base row object for the motion-by table, with one property for each column; each
' property's DBColumn attribute gives its column name, type, length and database default. Every
' setter except ID follows the same path: compare with the stored value, check the length on
' string columns, call ValueChanged with the old and new values, store the value, then raise the
' matching Changed event unless _bSuppressDirty is set. Both constructors end by calling Init,
' which clears the child-table flag. A global object and a database are kept per instance only
' when they differ from the CourtDataLayer shared ones; otherwise the shared ones apply.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Collections
Imports ElvaRo

Imports System.ComponentModel

#Region "Single Object"

''' <summary>
''' cBaseMotionBy Class for MotionBy - Not Intended to be instantiated directly.
''' Instead, use the code-behind classes that are typed to inherit from this class.
''' </summary>
''' <remarks>Contains the MotionBy choices for a motion per courttype/casetype.</remarks>
<Serializable()> _
<FENRIZATableInfo("tblMotionBy", _
   "Contains the MotionBy choices for a motion per courttype/casetype.", _
   FENRIZATableInfo.eClassType.Normal, _
   FENRIZATableInfo.eCollectionOrItem.Item, _
   ExcludeAudit:=False, _
   ExcludeModify:=False, _
   SingleClassName:="cMotionBy", _
   CollectionClassName:="cMotionBys", _
   IsAdminClass:=True, _
   HasGlobalPointer:=True, _
   IsSettingsClass:=False)> _
   <CategoryAttribute("Foreign Parents"), _
     DescriptionAttribute("Contains the MotionBy choices for a motion per courttype/casetype. - Individual Row Class for the tblMotionBy Table")> _
   Public MustInherit Class cBaseMotionBy : Inherits FENRIZABaseClassItem

#Region " Members and Accessor Properties "

   '   Having a direct reference to the global object makes things run 
   '   a little faster for classes with global pointers, and does not 
   '   interfere with any existing or new remoting techniques.
   Protected _GlobalClass As cGlobal = Nothing
   ''' <summary>
   ''' Returns the instance's own global object when one was stored, and otherwise
   ''' CourtDataLayer.GlobalsShared, so the result can be the shared object even before construction
   ''' or after Dispose.
   ''' </summary>
   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         ' _GlobalClass is only set by the two-argument constructor, and only to a non-shared
         ' instance, so a Nothing here means the shared global applies.
         If (_GlobalClass IsNot Nothing) Then
            Return _GlobalClass
         Else
            Return CourtDataLayer.GlobalsShared
         End If
      End Get
   End Property

   ''' <summary>
   ''' Backing fields start at the column defaults for an unsaved row: 0 for the integers and an
   ''' empty string for the text columns.
   ''' </summary>
   Protected _MotionByID As Integer = 0
   Protected _MotionByCode As String = String.Empty
   Protected _Description As String = String.Empty
   Protected _CourtTypeID As Integer = 0
   Protected _CaseTypeID As Integer = 0
   Protected _DisplaySequence As Integer = 0
   Protected _CreateByUserID As Integer = 0
   ''' <summary>
   ''' Assigning Nothing to a DateTime gives DateTime.MinValue, so both date fields read as 1/1/0001
   ''' until loaded or set.
   ''' </summary>
   Protected _CreateDate As DateTime = Nothing
   Protected _ModifyByUserID As Integer = 0
   Protected _ModifyDate As DateTime = Nothing

#End Region

#Region "Constructor(s)"

   ''' <summary>
   ''' Create a new object with the option of passing in a database and eventually a global class
   ''' </summary>
   ''' <param name="pDB">A database class that is to be used to connect to the database</param>
   ''' <param name="pGlobal">A global class that is to be used with this object's collection class</param>
   Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
      ' The database is passed on to the base constructor first; the check below then also writes
      ' it to _DB_ when it is a distinct, non-null instance.
      MyBase.New(pDB)

      ' Passing Nothing or the shared global leaves _GlobalClass empty, and GlobalClass then
      ' returns CourtDataLayer.GlobalsShared, so both cases behave the same.
      If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then
         _GlobalClass = pGlobal
      End If

      ' Only a database other than CourtDataLayer.DataBaseShared is written to _DB_; a Nothing or
      ' the shared database is left to the base constructor.
      If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
         _DB_ = pDB
      End If

      ' Init is called last, after the global and database fields are in place, so an Init
      ' override in a derived class can already use them.
      Init()

   End Sub

   ''' <summary>
   ''' Creates a new object with the ability to uncouple this object from a specific database at instantiation
   ''' </summary>
   Public Sub New()
      ' The parameterless form passes no database or global, so GlobalClass falls back to the
      ' shared global object.
      MyBase.New()

      ' Both constructors end in Init, so the child-table flag is set the same way whichever one
      ' is used.
      Init()

   End Sub

#End Region

   ''' <summary>
   ''' This function initializes variables common to both constructors, 
   ''' returns the configuration item as a cConfigItem object and can be overridden by inheriting classes.
   ''' </summary>
   Public Overrides Sub Init()
      ' The base initialisation runs first, so the _HasChildTable value set below is the one left
      ' in place when Init returns.
      MyBase.Init()

      '   This class does not have child tables. Set this new property to false so
      '   that it does not attempt to check the child table permissions when it is
      '   being dropped if called from cTable.DropTable().
      _HasChildTable = False

   End Sub

#Region "Parent Collection Object"

   ''' <summary>
   ''' Return the parent collection object for this item
   ''' </summary>
   <Browsable(False)> _
   <DescriptionAttribute("Parent Type Collection, if Available")> _
   <Bindable(False)> _
   <ListBindable(False)> _
  Public Overridable ReadOnly Property ParentMotionBys() As cMotionBys
      Get
         ' A cast, not a conversion: a parent collection that is Nothing gives Nothing, and a
         ' parent of any type other than cMotionBys throws InvalidCastException.
         Return CType(Me.ParentCollection, cMotionBys)
      End Get
   End Property

#End Region

   ''' <summary>
   ''' ID reads and writes the same field as MotionByID, but its setter skips the equality check,
   ''' ValueChanged and MotionByIDChanged, so a change made through ID is neither reported nor
   ''' raised as an event.
   ''' </summary>
   Public Overrides Property ID() As Integer
      Get
         Return _MotionByID
      End Get
      Set(ByVal Value As Integer)
         _MotionByID = Value
      End Set
   End Property

#Region "Public Field Changed Events"

   ''' <summary>
   ''' Each Changed event is raised only by its own property setter, only when the new value differs
   ''' from the stored one, and only while _bSuppressDirty is False.
   ''' </summary>
   <DescriptionAttribute("Event fired when the value in the ""MotionByID"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event MotionByIDChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""MotionByCode"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event MotionByCodeChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""Description"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event DescriptionChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""CourtTypeID"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event CourtTypeIDChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""CaseTypeID"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event CaseTypeIDChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""DisplaySequence"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event DisplaySequenceChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event CreateByUserIDChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event CreateDateChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event ModifyByUserIDChanged As EventHandler

   <DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes."), _
     CategoryAttribute("Field Change Events")> _
   Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Public Field Properties and Member Variable Declarations"

   '- do not change the attribute below because this table probably doesn't have an obts column
   '- but we can't check all tables for this column until we RUN all code (so it is a brute force fix).
   <DBColumn(False, _
               DbType.Int32, _
               PrimaryKey:=True, _
               Description:="Primary key for tblMotionBy", _
               MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
               OBTS:=False, _
             ColumnName:="MotionByID"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Primary key for tblMotionBy")> _
   Public Overridable Property MotionByID() As Integer
      Get
         Return _MotionByID
      End Get
      Set(ByVal Value As Integer)
         ' Assigning the value already stored does nothing, so ValueChanged is not called and no
         ' event is raised; for example, setting 7 when MotionByID is 7 leaves the object as it
         ' was.
         If _MotionByID <> Value Then
            ' ValueChanged is called while the field still holds the old value, so it receives the
            ' column name with the before and after values.
            ValueChanged("MotionByID", _MotionByID, Value)
            _MotionByID = Value
            ' The event is raised after the field is written, so a handler that reads MotionByID
            ' sees the new value.
            If Not _bSuppressDirty Then RaiseEvent MotionByIDChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, _
               DbType.AnsiString, _
               PrimaryKey:=False, _
               Description:="code", _
               MaxLength:=50, _
             DefaultValue:="", _
             NativeType:="varchar", _
               OBTS:=False, _
             ColumnName:="MotionByCode"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("code")> _
   Public Overridable Property MotionByCode() As String
      Get
         Return _MotionByCode
      End Get
      Set(ByVal Value As String)
         ' VB string comparison treats Nothing as equal to an empty string, so assigning Nothing
         ' while the code is empty takes no action; in every other case the value must not be
         ' Nothing because its Length is read.
         If _MotionByCode <> Value Then
            ' The 50-character limit matches MaxLength in the column attribute and is checked
            ' before trimming, so 49 characters plus two trailing spaces (51) throws
            ' MaxLengthExceededException even though the trimmed text would fit.
            If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("MotionByCode", _MotionByCode, Value)
            ' The trimmed text is what is stored, while ValueChanged above was given the value as
            ' passed; "  A1 " is reported as passed but kept as "A1".
            _MotionByCode = Value.Trim()
            If Not _bSuppressDirty Then RaiseEvent MotionByCodeChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, _
               DbType.AnsiString, _
               PrimaryKey:=False, _
               Description:="Description", _
               MaxLength:=250, _
             DefaultValue:="", _
             NativeType:="varchar", _
               OBTS:=False, _
             ColumnName:="Description"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Description")> _
   Public Overridable Property Description() As String
      Get
         Return _Description
      End Get
      Set(ByVal Value As String)
         If _Description <> Value Then
            ' Same rule as MotionByCode with the 250-character limit of the Description column:
            ' checked on the untrimmed value, and the trimmed value is stored.
            If Value.Length > 250 Then Throw New MaxLengthExceededException(Value, 250, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ValueChanged("Description", _Description, Value)
            ' Leading and trailing spaces are removed before storing, so reading Description back
            ' may return a shorter string than the one assigned.
            _Description = Value.Trim()
            If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   ''' <summary>
   ''' The setter accepts any integer; per the column description, 0 means the row applies to all
   ''' court types, and this field starts at 0.
   ''' </summary>
   <DBColumn(True, _
               DbType.Int32, _
               PrimaryKey:=False, _
               Description:="ID from tblCourtType for which this motionby is applicable. 0 denotes all courttypes", _
               MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
               OBTS:=False, _
             ColumnName:="CourtTypeID"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("ID from tblCourtType for which this motionby is applicable. 0 denotes all courttypes")> _
   Public Overridable Property CourtTypeID() As Integer
      Get
         Return _CourtTypeID
      End Get
      Set(ByVal Value As Integer)
         If _CourtTypeID <> Value Then
            ValueChanged("CourtTypeID", _CourtTypeID, Value)
            _CourtTypeID = Value
            If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   ''' <summary>
   ''' Per the column description, 0 means all case types within the court type; together with
   ''' CourtTypeID = 0, a new row starts applying to every court type and case type.
   ''' </summary>
   <DBColumn(True, _
               DbType.Int32, _
               PrimaryKey:=False, _
               Description:="ID from tblCasetype for which this record is applicable.  0 denotes all casetypes within a courttype.", _
               MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
               OBTS:=False, _
             ColumnName:="CaseTypeID"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("ID from tblCasetype for which this record is applicable.  0 denotes all casetypes within a courttype.")> _
   Public Overridable Property CaseTypeID() As Integer
      Get
         Return _CaseTypeID
      End Get
      Set(ByVal Value As Integer)
         If _CaseTypeID <> Value Then
            ValueChanged("CaseTypeID", _CaseTypeID, Value)
            _CaseTypeID = Value
            If Not _bSuppressDirty Then RaiseEvent CaseTypeIDChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   ''' <summary>
   ''' No range or uniqueness check is made here, so two rows may share the same sequence number,
   ''' and negative numbers are accepted.
   ''' </summary>
   <DBColumn(True, _
               DbType.Int32, _
               PrimaryKey:=False, _
               Description:="The order in which to display this record.", _
               MaxLength:=4, _
             DefaultValue:="", _
             NativeType:="int", _
               OBTS:=False, _
             ColumnName:="DisplaySequence"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("The order in which to display this record.")> _
   Public Overridable Property DisplaySequence() As Integer
      Get
         Return _DisplaySequence
      End Get
      Set(ByVal Value As Integer)
         If _DisplaySequence <> Value Then
            ValueChanged("DisplaySequence", _DisplaySequence, Value)
            _DisplaySequence = Value
            If Not _bSuppressDirty Then RaiseEvent DisplaySequenceChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   ''' <summary>
   ''' The ((0)) default is the database column default; in memory the field likewise starts at 0
   ''' until it is loaded or set.
   ''' </summary>
   <DBColumn(True, _
               DbType.Int32, _
               PrimaryKey:=False, _
               Description:="Party ID that created this record.", _
               MaxLength:=4, _
          DefaultValue:="((0))", _
             NativeType:="int", _
               OBTS:=False, _
             ColumnName:="CreateByUserID"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Party ID that created this record.")> _
   Public Overridable Property CreateByUserID() As Integer
      Get
         Return _CreateByUserID
      End Get
      Set(ByVal Value As Integer)
         If _CreateByUserID <> Value Then
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   ''' <summary>
   ''' The (getdate()) default belongs to the database column; in memory the value stays
   ''' DateTime.MinValue until it is loaded or assigned.
   ''' </summary>
   <DBColumn(True, _
               DbType.DateTime, _
               PrimaryKey:=False, _
               Description:="The date/time this record was created.", _
               MaxLength:=8, _
         DefaultValue:="(getdate())", _
            NativeType:="datetime", _
               OBTS:=False, _
             ColumnName:="CreateDate"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("The date/time this record was created.")> _
   Public Overridable Property CreateDate() As DateTime
      Get
         Return _CreateDate
      End Get
      Set(ByVal Value As DateTime)
         ' DateTime inequality compares exact ticks, so a value that differs only by milliseconds
         ' still counts as a change and raises CreateDateChanged.
         If _CreateDate <> Value Then
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   <DBColumn(True, _
               DbType.Int32, _
               PrimaryKey:=False, _
               Description:="Party ID that last modified this record.", _
               MaxLength:=4, _
          DefaultValue:="((0))", _
             NativeType:="int", _
               OBTS:=False, _
             ColumnName:="ModifyByUserID"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("Party ID that last modified this record.")> _
   Public Overridable Property ModifyByUserID() As Integer
      Get
         Return _ModifyByUserID
      End Get
      Set(ByVal Value As Integer)
         If _ModifyByUserID <> Value Then
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

   ''' <summary>
   ''' Kept like CreateDate, with a database default of (getdate()); the setter does not stamp the
   ''' current time, so the caller must assign it.
   ''' </summary>
   <DBColumn(True, _
               DbType.DateTime, _
               PrimaryKey:=False, _
               Description:="The last date/time this record was modified.", _
               MaxLength:=8, _
         DefaultValue:="(getdate())", _
            NativeType:="datetime", _
               OBTS:=False, _
             ColumnName:="ModifyDate"), _
     CategoryAttribute("Database Fields"), _
     DescriptionAttribute("The last date/time this record was modified.")> _
   Public Overridable Property ModifyDate() As DateTime
      Get
         Return _ModifyDate
      End Get
      Set(ByVal Value As DateTime)
         If _ModifyDate <> Value Then
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
         End If
      End Set
   End Property

#End Region

#Region "IDisposable Support"

   ''' <summary>
   ''' The base disposal runs first, then the reference to the private global is dropped, after
   ''' which GlobalClass returns the shared global again.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      MyBase.Dispose(disposing)
      ' Only the reference is cleared here; the global object itself is not disposed by this
      ' class.
      _GlobalClass = Nothing
   End Sub

#End Region

End Class

#End Region

' Abstract row object for the tblCasePetition table. It keeps one row's columns in protected
' fields and exposes each one as a property. Each setter reports the old and new value through
' ValueChanged and raises a matching change event. Three child collections, keyed by
' CasePetitionID, are loaded lazily on first read and cached until the key changes through
' CasePetitionID or the object is disposed. The child getters cast Me to cCasePetition, so they
' work only on instances of that type or its subclasses. Both constructors end by calling Init,
' which marks the item as having child tables.
Option Strict On
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Reflection
Imports System.Data.Common
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The table, item class and collection class names given here match tblCasePetition, cCasePetition
''' and cCasePetitions, which the members below use.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCasePetition", "Stores dates for filings (eg. AdoptionHearing, Judicial Review).", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePetition", CollectionClassName:="cCasePetitions", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents"), Description("Stores dates for filings (eg. AdoptionHearing, Judicial Review). - Individual Row Class for the tblCasePetition Table")>
Public MustInherit Class cBaseCasePetition
  Inherits FENRIZABaseClassItem

#Region "Private Variables"

  ''' <summary>
  ''' Stays Nothing unless the constructor receives a global object other than GlobalsShared.
  ''' GlobalClass then falls back to the shared one when it is read.
  ''' </summary>
  Protected _GlobalClass As cGlobal = Nothing       ' This is the Global Class we will pass around

  ''' <summary>
  ''' Fields start at 0, an empty string or Date.MinValue. While the key is 0, the child getters
  ''' skip the database and hand back an empty collection.
  ''' </summary>
  Protected _CasePetitionID As Integer = 0
  Protected _CaseID As Integer = 0
  Protected _PetitionType As String = String.Empty
  Protected _PetitionDate As Date = Date.MinValue
  Protected _Disposition As String = String.Empty
  Protected _DispositionDate As Date = Date.MinValue
  Protected _CreateByUserID As Integer = 0
  Protected _CreateDate As Date = Date.MinValue
  Protected _ModifyByUserID As Integer = 0
  Protected _ModifyDate As Date = Date.MinValue
  ''' <summary>
  ''' Each cache is built on the first read of its child property. It is cleared when CasePetitionID
  ''' changes through its setter, and again in Dispose.
  ''' </summary>
  Protected _FKT_CasePetitionAttributes As cCasePetitionAttributes = Nothing
  Protected _FKT_CasePetitionCaseDockets As cCasePetitionCaseDockets = Nothing
  Protected _FKT_CasePetitionCaseProcessActions As cCasePetitionCaseProcessActions = Nothing

#End Region

  ''' <summary>
  ''' Returns the per-instance global when one was supplied, otherwise GlobalsShared. The child
  ''' collection getters pass the raw _GlobalClass field instead, so for an item relying on the
  ''' shared global they pass Nothing.
  ''' </summary>
  ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass Is Nothing Then
        Return GlobalsShared
      Else
        Return _GlobalClass
      End If
    End Get
  End Property

  Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    ' -----------------------------------------------------------
    ' Various ways to pass in different start up objects
    ' BaseClass calls Init() first as init is overridden in the
    ' individual table files
    ' -----------------------------------------------------------
    MyBase.New(pDB)
    ' Passing Nothing or the shared global leaves _GlobalClass empty, so GlobalClass resolves to
    ' GlobalsShared each time it is read.
    If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
      _GlobalClass = pGlobal
    End If
    ' _DB_ is assigned here only for a non-shared, non-null database. MyBase.New has already
    ' received pDB either way.
    If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
      _DB_ = pDB
    End If
    ' Init runs last, after _GlobalClass and _DB_ have been set from the arguments.
    Init()
  End Sub

  ''' <summary>
  ''' This overload leaves _GlobalClass as Nothing and sets no database here, so GlobalClass always
  ''' returns GlobalsShared.
  ''' </summary>
  Sub New()
    ' ----------------------------------------------------------
    ' Some apps cannot even pass in a Global Class, so it will
    ' use the shared global class above
    ' ----------------------------------------------------------
    Init()
  End Sub

  Public Overrides Sub Init()
    ' The base Init runs before the flag is set, so _HasChildTable ends as True even if the base
    ' Init assigns it.
    MyBase.Init()
    _HasChildTable = True
  End Sub

  <Browsable(False), Bindable(False), ListBindable(False)> _
  <Description("Parent Type Collection, if Available")> _
  Public Overridable ReadOnly Property ParentCasePetitions() As cCasePetitions
    Get
      ' CType yields Nothing when there is no parent collection. It throws InvalidCastException if
      ' the parent collection is of a different type.
      Return CType(ParentCollection, cCasePetitions)
    End Get
  End Property

  ''' <summary>
  ''' Shares _CasePetitionID with CasePetitionID, so both properties always read the same key.
  ''' </summary>
  Public Overrides Property ID() As Integer
    Get
      Return _CasePetitionID
    End Get
    Set(ByVal Value As Integer)
      ' This writes the key field directly. It skips ValueChanged, the CasePetitionIDChanged
      ' event and the reset of the child caches that the CasePetitionID setter performs.
      _CasePetitionID = Value
    End Set
  End Property

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""CasePetitionID"" property changes.")> _
  Public Event CasePetitionIDChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""CaseID"" property changes.")> _
  Public Event CaseIDChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""PetitionType"" property changes.")> _
  Public Event PetitionTypeChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""PetitionDate"" property changes.")> _
  Public Event PetitionDateChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""Disposition"" property changes.")> _
  Public Event DispositionChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""DispositionDate"" property changes.")> _
  Public Event DispositionDateChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
  Public Event CreateByUserIDChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""CreateDate"" property changes.")> _
  Public Event CreateDateChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
  Public Event ModifyByUserIDChanged As EventHandler

  <Category("Field Change Events")>
  <Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
  Public Event ModifyDateChanged As EventHandler

  <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key CasePetitionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePetitionID")>
  <Category("Database Fields"), Description("Primary Key CasePetitionID")>
  Public Overridable Property CasePetitionID() As Integer
    Get
      ' The value read here is the key that the three child getters bind as @CasePetitionID.
      Return _CasePetitionID
    End Get
    Set(ByVal Value As Integer)
      ' Clearing the cached attributes collection makes the next read of CasePetitionAttributes
      ' reload its rows under the new key. The dockets and process actions caches are cleared
      ' the same way.
      If _CasePetitionID <> Value Then
        'Reset the FK Properties
        _FKT_CasePetitionAttributes = Nothing
        ' All three caches are cleared before the key changes. A later read of any child property
        ' then queries with the new key instead of returning rows for the old one.
        _FKT_CasePetitionCaseDockets = Nothing
        _FKT_CasePetitionCaseProcessActions = Nothing

        ' ValueChanged receives the old value, so it must run before the field is overwritten.
        ' With the order reversed, it would see the new value twice.
        ValueChanged("CasePetitionID", _CasePetitionID, Value)
        _CasePetitionID = Value
        ' Only the event depends on _bSuppressDirty. ValueChanged has already been called
        ' regardless of the flag.
        If Not _bSuppressDirty Then
          RaiseEvent CasePetitionIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the Case FK", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")>
  <Category("Database Fields"), Description("ID of the Case FK")>
  Public Overridable Property CaseID() As Integer
    Get
      Return _CaseID
    End Get
    Set(ByVal Value As Integer)
      ' The setter does nothing when the value is unchanged, so assigning the same CaseID raises
      ' no event and makes no ValueChanged call.
      If _CaseID <> Value Then
        ValueChanged("CaseID", _CaseID, Value)
        _CaseID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Petition Type", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PetitionType")>
  <Category("Database Fields"), Description("Petition Type")>
  Public Overridable Property PetitionType() As String
    Get
      Return _PetitionType
    End Get
    Set(ByVal Value As String)
      ' VB string comparison treats Nothing as equal to an empty string, so Nothing is ignored
      ' while the field is empty. When the field holds text, Nothing passes this test and
      ' Value.Length then throws NullReferenceException.
      If _PetitionType <> Value Then
        ' The limit is checked on the untrimmed value. For example, 98 characters plus three
        ' trailing spaces makes 101 and throws, even though 98 characters would be stored.
        If Value.Length > 100 Then
          Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("PetitionType", _PetitionType, Value)
        ' Storage is trimmed, but ValueChanged received the untrimmed value. Setting " Adoption "
        ' stores "Adoption", and setting " Adoption " again compares unequal, so ValueChanged and
        ' the event run again although the stored text stays the same.
        _PetitionType = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent PetitionTypeChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Petition Date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PetitionDate")>
  <Category("Database Fields"), Description("Petition Date")>
  Public Overridable Property PetitionDate() As Date
    Get
      Return _PetitionDate
    End Get
    Set(ByVal Value As Date)
      ' Dates are compared exactly, including the time part. The same day at a different time
      ' counts as a change.
      If _PetitionDate <> Value Then
        ValueChanged("PetitionDate", _PetitionDate, Value)
        _PetitionDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent PetitionDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Disposition Code", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Disposition")>
  <Category("Database Fields"), Description("Disposition Code")>
  Public Overridable Property Disposition() As String
    Get
      Return _Disposition
    End Get
    Set(ByVal Value As String)
      If _Disposition <> Value Then
        ' Same rule as PetitionType: the 100-character limit applies before trimming, and the
        ' field keeps the trimmed text.
        If Value.Length > 100 Then
          Throw New MaxLengthExceededException(Value, 100, GetTableName, MethodBase.GetCurrentMethod().Name)
        End If
        ValueChanged("Disposition", _Disposition, Value)
        ' The trimmed value is what the next comparison in this setter is made against.
        _Disposition = Value.Trim
        If Not _bSuppressDirty Then
          RaiseEvent DispositionChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Disposition Date", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DispositionDate")>
  <Category("Database Fields"), Description("Disposition Date")>
  Public Overridable Property DispositionDate() As Date
    Get
      Return _DispositionDate
    End Get
    Set(ByVal Value As Date)
      ' Date.MinValue is the starting value, so any real date assigned to a new object counts as a
      ' change.
      If _DispositionDate <> Value Then
        ValueChanged("DispositionDate", _DispositionDate, Value)
        _DispositionDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent DispositionDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")>
  <Category("Database Fields"), Description("Party ID that created this record")>
  Public Overridable Property CreateByUserID() As Integer
    Get
      Return _CreateByUserID
    End Get
    Set(ByVal Value As Integer)
      ' The attribute's default of 0 matches the field's starting value, so a new object reports
      ' no change until another user ID is assigned.
      If _CreateByUserID <> Value Then
        ValueChanged("CreateByUserID", _CreateByUserID, Value)
        _CreateByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")>
  <Category("Database Fields"), Description("The date/time this record was created.")>
  Public Overridable Property CreateDate() As Date
    Get
      Return _CreateDate
    End Get
    Set(ByVal Value As Date)
      ' The attribute lists getdate() as the column default, but this object starts at
      ' Date.MinValue until the property is set or loaded.
      If _CreateDate <> Value Then
        ValueChanged("CreateDate", _CreateDate, Value)
        _CreateDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")>
  <Category("Database Fields"), Description("Party ID that last modified this record.")>
  Public Overridable Property ModifyByUserID() As Integer
    Get
      Return _ModifyByUserID
    End Get
    Set(ByVal Value As Integer)
      If _ModifyByUserID <> Value Then
        ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
        _ModifyByUserID = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")>
  <Category("Database Fields"), Description("The last date/time this record was modified.")>
  Public Overridable Property ModifyDate() As Date
    Get
      Return _ModifyDate
    End Get
    Set(ByVal Value As Date)
      ' Like the other setters, an equal value is ignored, so the event fires only on a real
      ' change.
      If _ModifyDate <> Value Then
        ValueChanged("ModifyDate", _ModifyDate, Value)
        _ModifyDate = Value
        If Not _bSuppressDirty Then
          RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End If
      End If
    End Set
  End Property

  <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblCasePetition (Stores dates for filings (eg. AdoptionHearing, Judicial Review).) based on values of CasePetitionID ")>
  <ForeignKeyTable("tblCasePetitionAttribute", "CasePetitionID", "tblCasePetition", "CasePetitionID", CascadeSave:=True)>
  Public Overridable ReadOnly Property CasePetitionAttributes() As cCasePetitionAttributes
    Get
      ' Lazy load: the collection is created and queried only on the first read after construction
      ' or after a key change.
      If _FKT_CasePetitionAttributes Is Nothing Then
        _FKT_CasePetitionAttributes = New cCasePetitionAttributes(_DB_, _GlobalClass)
        ' A key of 0 or less queries nothing. The new, empty collection is still linked to this
        ' item below, so children can be added before the parent row has a key.
        If ID > 0 Then
          ' The column list and table name come from the collection itself, and the key is bound
          ' as a parameter. The NOLOCK hint makes SQL Server read without shared locks, so
          ' uncommitted rows can appear.
          Dim sSQL As String = "SELECT " & _FKT_CasePetitionAttributes.GetCSVListofDBFields & " FROM " & _FKT_CasePetitionAttributes.GetTableName & " WITH (NOLOCK) WHERE CasePetitionID = @CasePetitionID"
          Dim cmd As DbCommand = _DB.GetCommand(sSQL)
          cmd.Parameters.Add(_DB.Param("@CasePetitionID", CasePetitionID))
          Try
            _FKT_CasePetitionAttributes.Load(cmd)
          Catch
            _FKT_CasePetitionAttributes = Nothing
            Throw
          Finally
            ' Finally disposes the command whether the load succeeds or throws.
            cmd.Dispose()
          End Try
        End If
        ' Parent links are set on every new collection, loaded or empty. The cast to cCasePetition
        ' throws InvalidCastException if this instance is not of that type.
        _FKT_CasePetitionAttributes.ParentItem = Me
        _FKT_CasePetitionAttributes.ParentCasePetition = CType(Me, cCasePetition)
        ' InitChildClass is called only after both parent links are in place.
        InitChildClass(_FKT_CasePetitionAttributes)
      End If
      Return _FKT_CasePetitionAttributes
    End Get
  End Property

  <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblCasePetition (Stores dates for filings (eg. AdoptionHearing, Judicial Review).) based on values of CasePetitionID ")>
  <ForeignKeyTable("tblCasePetitionCaseDocket", "CasePetitionID", "tblCasePetition", "CasePetitionID", CascadeSave:=True)>
  Public Overridable ReadOnly Property CasePetitionCaseDockets() As cCasePetitionCaseDockets
    Get
      ' Same lazy pattern as CasePetitionAttributes, applied to the case docket rows.
      If _FKT_CasePetitionCaseDockets Is Nothing Then
        _FKT_CasePetitionCaseDockets = New cCasePetitionCaseDockets(_DB_, _GlobalClass)
        If ID > 0 Then
          Dim sSQL As String = "SELECT " & _FKT_CasePetitionCaseDockets.GetCSVListofDBFields & " FROM " & _FKT_CasePetitionCaseDockets.GetTableName & " WITH (NOLOCK) WHERE CasePetitionID = @CasePetitionID"
          Dim cmd As DbCommand = _DB.GetCommand(sSQL)
          cmd.Parameters.Add(_DB.Param("@CasePetitionID", CasePetitionID))
          Try
            _FKT_CasePetitionCaseDockets.Load(cmd)
          Catch
            ' A failed load leaves no cache behind, so the next read runs the query again.
            _FKT_CasePetitionCaseDockets = Nothing
            Throw
          Finally
            cmd.Dispose()
          End Try
        End If
        _FKT_CasePetitionCaseDockets.ParentItem = Me
        _FKT_CasePetitionCaseDockets.ParentCasePetition = CType(Me, cCasePetition)
        InitChildClass(_FKT_CasePetitionCaseDockets)
      End If
      Return _FKT_CasePetitionCaseDockets
    End Get
  End Property

  <Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblCasePetition (Stores dates for filings (eg. AdoptionHearing, Judicial Review).) based on values of CasePetitionID ")>
  <ForeignKeyTable("tblCasePetitionCaseProcessAction", "CasePetitionID", "tblCasePetition", "CasePetitionID", CascadeSave:=True)>
  Public Overridable ReadOnly Property CasePetitionCaseProcessActions() As cCasePetitionCaseProcessActions
    Get
      ' Same lazy pattern again, here for the case process action rows.
      If _FKT_CasePetitionCaseProcessActions Is Nothing Then
        _FKT_CasePetitionCaseProcessActions = New cCasePetitionCaseProcessActions(_DB_, _GlobalClass)
        If ID > 0 Then
          Dim sSQL As String = "SELECT " & _FKT_CasePetitionCaseProcessActions.GetCSVListofDBFields & " FROM " & _FKT_CasePetitionCaseProcessActions.GetTableName & " WITH (NOLOCK) WHERE CasePetitionID = @CasePetitionID"
          Dim cmd As DbCommand = _DB.GetCommand(sSQL)
          cmd.Parameters.Add(_DB.Param("@CasePetitionID", CasePetitionID))
          Try
            _FKT_CasePetitionCaseProcessActions.Load(cmd)
          Catch
            ' As in the other getters, the cache is cleared on failure and the exception is passed
            ' on unchanged.
            _FKT_CasePetitionCaseProcessActions = Nothing
            Throw
          Finally
            cmd.Dispose()
          End Try
        End If
        ' The parent links are set whether or not rows were loaded.
        _FKT_CasePetitionCaseProcessActions.ParentItem = Me
        _FKT_CasePetitionCaseProcessActions.ParentCasePetition = CType(Me, cCasePetition)
        InitChildClass(_FKT_CasePetitionCaseProcessActions)
      End If
      Return _FKT_CasePetitionCaseProcessActions
    End Get
  End Property

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The base Dispose runs first. Afterwards the three caches and the per-instance global are
    ' released by dropping references only. A child property read after this would create and
    ' query a fresh collection.
    MyBase.Dispose(disposing)
    _FKT_CasePetitionAttributes = Nothing
    _FKT_CasePetitionCaseDockets = Nothing
    _FKT_CasePetitionCaseProcessActions = Nothing
    _GlobalClass = Nothing
  End Sub

End Class

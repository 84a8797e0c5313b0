Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports PTGVB = FENRIZA.SharedRemoting.PTGVB
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel


#Region " cBaseCaseAppealDate Row Class "

''' <summary>
''' One tblCaseAppealDate row. Each field setter follows the same order: return if equal, pass
''' old and new to ValueChanged, store, then raise that field's Changed event unless
''' _bSuppressDirty is set.
''' </summary>
<[Serializable](), FENRIZATableInfo("tblCaseAppealDate", "(tblCaseAppealDate table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseAppealDate", CollectionClassName:="cCaseAppealDates", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
ComponentModel.Category("Foreign Parents"), _
Description("(tblCaseAppealDate table has no MS_Description Extended Property) - Individual Row Class for the tblCaseAppealDate Table")> _
Public MustInherit Class cBaseCaseAppealDate
    Inherits FENRIZABaseClassItem

#Region " Private Class Data "

    ''' <summary>
    ''' This stays Nothing when the shared global was passed in, so GlobalClass keeps resolving
    ''' to CourtDataLayer.GlobalsShared each time it is read.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _CaseAppealDateID As Int32 = 0 'int
    Protected _CaseAppealID As Int32 = 0 'int
    ''' <summary>
    ''' This starts as an empty string, and the setter keeps it within 50 characters to match
    ''' varchar(50).
    ''' </summary>
    Protected _CaseAppealDateType As String = String.Empty 'varchar (50)
    ''' <summary>
    ''' The default is DateTime.MinValue, 1 January of year 1, which is below the 1753-01-01
    ''' lower bound of a SQL Server datetime column.
    ''' </summary>
    Protected _Date As DateTime = DateTime.MinValue 'datetime (8)
    Protected _CreateByUserID As Int32 = 0 'int (Party ID that created this record)
    Protected _CreateDate As DateTime = DateTime.MinValue 'datetime (The date/time this record was created.)
    Protected _ModifyByUserID As Int32 = 0 'int (Party ID that last modified this record.)
    Protected _ModifyDate As DateTime = DateTime.MinValue 'datetime (The last date/time this record was modified.)
#End Region

#Region " Global Pointer "

    ' GlobalClass
    '********************************************************
    ''' <summary>
    ''' Returns the Global Object for this class, or the shared one if none was assigned.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region " Constructors "

    '************************************************************
    ''' <summary>
    ''' Constructor to initialize a first level class.
    ''' </summary>
    ''' <param name="pDB">Accessable and open cPTGDBase derived class representing the database.</param>
    ''' <param name="pGlobal">A pointer to the Global Object</param>
    ''' <remarks>Replaces New() with cGlobal declaration</remarks>
    '''<history>
    ''' 	5/13/2005	Created
    '''     7/9/2005    Added GlobalClass Pointer.
    '''</history>
    ''' -----------------------------------------------------------------------------
    Public Sub New( _
                    ByVal pDB As FENRIZADataBase, _
                    ByVal pGlobal As cGlobal _
                    )
        MyBase.new(pDB)
        ' Only a distinct global is stored. Passing Nothing or the shared instance leaves
        ' _GlobalClass empty, so the getter falls back to the shared one.
        If (pGlobal IsNot Nothing) AndAlso _
           (Not Object.ReferenceEquals(pGlobal, CourtDataLayer.GlobalsShared)) Then _GlobalClass = pGlobal

        'this one is a bit tricky pDB should be the same as _DB_ 'the one assigned before
        'the constructor is called (if any) if there isn't one then the one us assigned (the default)
        If (Object.ReferenceEquals(pDB, CourtDataLayer.DataBaseShared) = False) AndAlso pDB IsNot Nothing Then
            ' _DB_ is overwritten only for a non-null database other than
            ' CourtDataLayer.DataBaseShared. Otherwise whatever the base constructor left in
            ' _DB_ stays.
            _DB_ = pDB
        End If
        ' Init is overridable here. A subclass override runs from this constructor, before the
        ' subclass constructor body and its field initialisers, so it cannot rely on the
        ' subclass's own fields yet.
        Init()
    End Sub

    '************************************************************
    ''' <summary>
    ''' Constructor to initialize a class.
    ''' </summary>
    ''' <remarks>Child Classes must pass in pDB to the constructor!</remarks>
    ''' '''<history>
    ''' 	5/13/2005	Created
    '''</history>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        '************************************************************
        'Dont forget to update This if you change the constructors
        'Whenever Possible Chain Constructors!
        MyBase.new()
        ' This path never sets _GlobalClass, so GlobalClass returns the shared global.
        Init()
    End Sub

    '************************************************************
    ''' <summary>
    ''' Initializes class to default values based on Database Specifications.
    ''' </summary>
    ''' <remarks></remarks>
    '''<history>
    ''' 	5/13/2005	Created
    '''</history>
    ''' -----------------------------------------------------------------------------
    Public Overrides Sub Init()
        ' The base Init runs first, so the False below wins over anything it sets.
        MyBase.Init()
        _HasChildTable = False
    End Sub

#End Region

#Region " ParentCollection "

    ' ParentCaseAppealDates
    '********************************************************
    ''' <summary>
    ''' Returns the parent collection to which this object belongs.  Null if this object does not have a parent.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Parent Type Collection, if Available"), _
     ComponentModel.Bindable(False), _
     ComponentModel.ListBindable(False), _
     ComponentModel.Browsable(False)> _
    Public Overridable ReadOnly Property ParentCaseAppealDates() As cCaseAppealDates
        Get
            ' This returns whatever ParentCollection holds, typed as cCaseAppealDates.
            Return ParentCollection
        End Get
    End Property

#End Region

#Region " ID Property "

    ' ID
    '********************************************************
    ''' <summary>
    ''' Returns the Single Primary Key ID for this Object
    ''' </summary>
    ''' <value></value>
    ''' <remarks>If the Primary Key is made up of multiple columns then use each seperately</remarks>
    ''' <history>
    ''' </history>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseAppealDateID
        End Get
        Set(ByVal value As Integer)
            ' This writes the key field directly, with no equality check, no ValueChanged call
            ' and no CaseAppealDateIDChanged event. The CaseAppealDateID setter does all
            ' three, so the two routes are not interchangeable.
            _CaseAppealDateID = value
        End Set
    End Property

#End Region

#Region " Events "

    ' CaseAppealDateIDChanged
    '********************************************************
    ''' <summary>
    ''' Event fired when the value in the "CaseAppealDateID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Event fired when the value in the ""CaseAppealDateID"" property changes."), _
    ComponentModel.Category("Field Change Events")> Public Event CaseAppealDateIDChanged As EventHandler

    ' CaseAppealIDChanged
    '********************************************************
    ''' <summary>
    ''' Event fired when the value in the "CaseAppealID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Event fired when the value in the ""CaseAppealID"" property changes."), _
    ComponentModel.Category("Field Change Events")> Public Event CaseAppealIDChanged As EventHandler

    ' CaseAppealDateTypeChanged
    '********************************************************
    ''' <summary>
    ''' Event fired when the value in the "CaseAppealDateType" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Event fired when the value in the ""CaseAppealDateType"" property changes."), _
    ComponentModel.Category("Field Change Events")> Public Event CaseAppealDateTypeChanged As EventHandler

    ' DateChanged
    '********************************************************
    ''' <summary>
    ''' Event fired when the value in the "Date" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Event fired when the value in the ""Date"" property changes."), _
    ComponentModel.Category("Field Change Events")> Public Event DateChanged As EventHandler

    ' CreateByUserIDChanged
    '********************************************************
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler

    ' CreateDateChanged
    '********************************************************
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), _
    ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As EventHandler

    ' ModifyByUserIDChanged
    '********************************************************
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler

    ' ModifyDateChanged
    '********************************************************
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    ''' 
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler

#End Region

#Region " Database Properties - Table: tblCaseAppealDate "

    ' CaseAppealDateID As Int32 - int
    '********************************************************
    ''' <summary>
    ''' Provides direct access to the value of the "CaseAppealDateID" column on the "tblCaseAppealDate" table of type, int, For Debug or Internal Use Only!
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseAppealDateID"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseAppealDateID() As Int32
        Get
            Return _CaseAppealDateID
        End Get
        Set(ByVal Value As Int32)
            ' Equal values return early, so ValueChanged and the event only see real changes.
            If _CaseAppealDateID = Value Then Exit Property
            ' This is called before the store, so it still gets the old value alongside the
            ' new one.
            ValueChanged("CaseAppealDateID", _CaseAppealDateID, Value)
            _CaseAppealDateID = Value
            ' _bSuppressDirty blocks only the event. ValueChanged has already run and the
            ' field is already updated.
            If Not _bSuppressDirty Then
                RaiseEvent CaseAppealDateIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' CaseAppealID As Int32 - int
    '********************************************************
    ''' <summary>
    ''' Provides direct access to the value of the "CaseAppealID" column on the "tblCaseAppealDate" table of type, int, For Debug or Internal Use Only!
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseAppealID"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseAppealID() As Int32
        Get
            Return _CaseAppealID
        End Get
        Set(ByVal Value As Int32)
            If _CaseAppealID = Value Then Exit Property
            ValueChanged("CaseAppealID", _CaseAppealID, Value)
            _CaseAppealID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CaseAppealIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' CaseAppealDateType As String - varchar (50)
    '********************************************************
    ''' <summary>
    ''' Provides direct access to the value of the "CaseAppealDateType" column on the "tblCaseAppealDate" table of type, varchar, For Debug or Internal Use Only!
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseAppealDateType"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseAppealDateType() As String
        Get
            Return _CaseAppealDateType
        End Get
        Set(ByVal Value As String)
            ' This compares the untrimmed input with the stored trimmed value. With "ABC"
            ' stored, setting "ABC " passes this check, calls ValueChanged and raises the
            ' event, while the stored value stays "ABC".
            If _CaseAppealDateType = Value Then Exit Property
            ' The length limit is checked before trimming, so a value of 48 characters plus 3
            ' trailing spaces is 51 long and throws, although only 48 characters would be
            ' stored.
            If Value.Length > 50 Then
                Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
            End If
            ' ValueChanged receives the untrimmed Value, but the field below keeps the trimmed
            ' one, so the two can differ by white space.
            ValueChanged("CaseAppealDateType", _CaseAppealDateType, Value)
            ' Trim removes leading and trailing white space only. Inner spaces count toward
            ' the stored value.
            _CaseAppealDateType = Value.Trim
            If Not _bSuppressDirty Then
                RaiseEvent CaseAppealDateTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' Date As DateTime - datetime (8)
    '********************************************************
    ''' <summary>
    ''' Provides direct access to the value of the "Date" column on the "tblCaseAppealDate" table of type, datetime (8), For Debug or Internal Use Only!
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="Date"), _
    Description("NO FIELD DESCRIPTION IN DATABASE"), Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class"), _
    ComponentModel.Category("Database Fields")> _
    Public Overridable Property [Date]() As DateTime
        Get
            ' The property name needs brackets because Date is a Visual Basic keyword.
            Return _Date
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime equality compares ticks only, so a value that differs only in Kind
            ' counts as unchanged and raises no event.
            If _Date = Value Then Exit Property
            ValueChanged("Date", _Date, Value)
            _Date = Value
            If Not _bSuppressDirty Then
                RaiseEvent DateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' CreateByUserID As Int32 - int (Party ID that created this record)
    '********************************************************
    ''' <summary>
    ''' Provides direct access to the value of the "CreateByUserID" column on the "tblCaseAppealDate" table of type, int (Party ID that created this record), For Debug or Internal Use Only!
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    Description("Party ID that created this record"), _
    ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)
            _CreateByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' CreateDate As DateTime - datetime (The date/time this record was created.)
    '********************************************************
    ''' <summary>
    ''' Provides direct access to the value of the "CreateDate" column on the "tblCaseAppealDate" table of type, datetime (The date/time this record was created.), For Debug or Internal Use Only!
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    Description("The date/time this record was created."), _
    ComponentModel.Category("Database Fields")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            ' DBColumn records a database default of getdate(), but the in-memory default is
            ' still DateTime.MinValue until a value is set or loaded.
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)
            _CreateDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' ModifyByUserID As Int32 - int (Party ID that last modified this record.)
    '********************************************************
    ''' <summary>
    ''' Provides direct access to the value of the "ModifyByUserID" column on the "tblCaseAppealDate" table of type, int (Party ID that last modified this record.), For Debug or Internal Use Only!
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    Description("Party ID that last modified this record."), _
    ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
            _ModifyByUserID = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ' ModifyDate As DateTime - datetime (The last date/time this record was modified.)
    '********************************************************
    ''' <summary>
    ''' Provides direct access to the value of the "ModifyDate" column on the "tblCaseAppealDate" table of type, datetime (The last date/time this record was modified.), For Debug or Internal Use Only!
    ''' </summary>
    ''' <remarks>
    ''' </remarks>
    ''' <history>
    ''' </history>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    Description("The last date/time this record was modified."), _
    ComponentModel.Category("Database Fields")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)
            _ModifyDate = Value
            If Not _bSuppressDirty Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Dispose "

    '**********************************************************************************
    ''' <summary>
    ''' Cleans up any open objects pointed to by this object.
    ''' </summary>
    ''' <param name="disposing">Whether or not we are currently disposing the object.</param>
    ''' <remarks>You must be very deligent to call Dispose on any object that was New'd if disposing = True
    ''' If the object that was created is in a collection than it is handled by the Dispose of the collection
    ''' but if it is a single and New was called to initialize it, then your code must call Dispose</remarks>
    '''<history>
    ''' 	5/13/2005	Created
    '''</history>
    ''' ---------------------------------------------------------------------------------
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base cleanup runs first. After _GlobalClass is cleared, GlobalClass falls back to
        ' the shared global.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class

#End Region

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Swing table relating partyemail records to caseparty records.
''' Auto generated base class for the cCasePartyEmailAddress item class which represents a single item in the tbl_CasePartyEmailAddress table.
''' Generated on 4/23/2014, with the OptOutFromCase column added.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCasePartyEmailAddress", "Swing table relating partyemail records to caseparty records.", FENRIZATableInfo.eClassType.SingleItemClass, FENRIZATableInfo.eCollectionOrItem.SingleItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePartyEmailAddress", CollectionClassName:="cCasePartyEmailAddresss", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents")> _
<ComponentModel.Description("Swing table relating partyemail records to caseparty records. - Individual Row Class for the tblCasePartyEmailAddress Table")> _
Public MustInherit Class cBaseCasePartyEmailAddress
    Inherits FENRIZABaseClassItem

#Region "Declarations"

    'Global Class Pointer
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns a typed reference to the global class
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Falls back to the shared global whenever no separate global was stored. Instances
            ' built with the default global therefore follow whatever CourtDataLayer.GlobalsShared
            ' holds at the time of each call.
            Return If(_GlobalClass Is Nothing, FENRIZA.Court.Business.CourtDataLayer.GlobalsShared, _GlobalClass)
        End Get
    End Property

    'Table Field Names and Variables
    ' All Fields Declared or Init in New Sub!
    Protected _CasePartyEmailAddressID As Integer
    Protected _CasePartyID As Integer
    Protected _PartyEMailID As Integer
    Protected _CreateByUserID As Integer
    Protected _CreateDate As Date
    Protected _ModifyByUserID As Integer
    Protected _ModifyDate As Date
    ''' <summary>
    ''' The False default matches the column default ((0)), so a new row starts opted in.
    ''' </summary>
    Protected _OptOutFromCase As Boolean

#End Region

#Region "New Sub Declaration"

    ''' <summary>
    ''' New Sub, assigns defaults to private variables.
    ''' </summary>
    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        ' The base constructor runs before the field defaults are set, and Init runs last, so Init
        ' always sees the defaults below.
        MyBase.New(pDB)
        ' You can set defaults for any fields here.
        _CasePartyEmailAddressID = 0
        ' Keep these defaults identical to the parameterless constructor; the two are maintained
        ' separately.
        _CasePartyID = 0
        _PartyEMailID = 0
        _CreateByUserID = 0
        _CreateDate = Date.MinValue
        _ModifyByUserID = 0
        _ModifyDate = Date.MinValue
        _OptOutFromCase = False

        'Store off Global Class Pointer if not the default global class.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is FENRIZA.Court.Business.CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

        'If the DB is passed, set it.
        If pDB IsNot Nothing AndAlso Not pDB Is FENRIZA.Court.Business.CourtDataLayer.DataBaseShared Then _DB_ = pDB

        'Call Init, which you can use to initialize anything else, or add other foreign fill classes.
        Init()
    End Sub

    ''' <summary>
    ''' Stores no global or database pointer, so GlobalClass resolves to the shared global.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' You can set defaults for any fields here.
        _CasePartyEmailAddressID = 0
        ' Must mirror the defaults in the other constructor, or items built either way will start
        ' with different values.
        _CasePartyID = 0
        _PartyEMailID = 0
        _CreateByUserID = 0
        _CreateDate = Date.MinValue
        _ModifyByUserID = 0
        _ModifyDate = Date.MinValue
        _OptOutFromCase = False

        'Call Init, which you can use to initialize anything else, or add other foreign fill classes.
        Init()
    End Sub

#End Region

#Region "Init Sub"

    ''' <summary>
    ''' Initializes other objects needed by this object or set defaults.
    ''' Add you own inits here for other class variables that need to be filled.
    ''' </summary>
    Overrides Sub Init()
        ' The base Init runs first, so this assignment overrides any _HasChildTable value the base
        ' sets.
        MyBase.Init()
        ' NOTE: Only set _HasChildTable = True if you create a child class
        _HasChildTable = False
    End Sub

#End Region

#Region "Foreign Parent Classes"
    ''' <summary>
    ''' Returns the collection managing this single item class
    ''' </summary>
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCasePartyEmailAddresss() As cCasePartyEmailAddresss
        Get
            ' Returns the base ParentCollection() result as the typed collection.
            Return ParentCollection()
        End Get
    End Property
    'NOTE: tbl_CasePartyEmailAddress has no foreign parents tables! If you want one of the parents
    ' classes just copy/paste the code from a collection class into this area and rename it appropriately for the class.

#End Region

#Region " Public Properties from Base Class "

    ''' <summary>
    ''' Alias for the primary key. It reads and writes the same field as CasePartyEmailAddressID.
    ''' </summary>
    Public Overrides Property ID As Integer
        Get
            Return _CasePartyEmailAddressID
        End Get
        Set(value As Integer)
            ' Writes the field directly, so setting ID does not call ValueChanged and does not
            ' raise CasePartyEmailAddressIDChanged, unlike the CasePartyEmailAddressID setter.
            _CasePartyEmailAddressID = value
        End Set
    End Property

#End Region

#Region " Public Field Changed Events "

    ''' <summary>
    ''' Event fired when the value in the "CasePartyEmailAddressID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CasePartyEmailAddressID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
Public Event CasePartyEmailAddressIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CasePartyID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CasePartyID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
Public Event CasePartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "PartyEMailID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""PartyEMailID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
Public Event PartyEMailIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    '''  Event fired when the value in the "OptOutFromCase" property changes.
    ''' </summary>
    <ComponentModel.Description("Event fired when the value in the ""OptOutFromCase"" property changes.")> _
    <ComponentModel.Category("Field Change Events")> _
Public Event OptOutFromCaseChanged As EventHandler

#End Region

#Region " Public Table Fields as Properties "

    ''' <summary>
    ''' Primary key/identity field for tblCasePArttyEmailAddress
    ''' DB Type: int, ColumnSize: 4
    ''' </summary>
    <ComponentModel.Category("Database Fields")> _
    <ComponentModel.Description("Primary key/identity field for tblCasePArttyEmailAddress")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCasePArttyEmailAddress", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyEmailAddressID")> _
    Public Overridable Property CasePartyEmailAddressID() As Integer
        Get
            Return _CasePartyEmailAddressID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value records nothing and raises no event.
            If _CasePartyEmailAddressID <> Value Then
                ' Called before the assignment so it receives the old value, still in the field,
                ' together with the new one.
                ValueChanged("CasePartyEmailAddressID", _CasePartyEmailAddressID, Value)
                _CasePartyEmailAddressID = Value
                ' While _bSuppressDirty is True, the change is still passed to ValueChanged, but
                ' no event is raised.
                If Not _bSuppressDirty Then RaiseEvent CasePartyEmailAddressIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' ID from tblCaseParty to which this record is related.
    ''' DB Type: int, ColumnSize: 4
    ''' </summary>
    <ComponentModel.Category("Database Fields")> _
    <ComponentModel.Description("ID from tblCaseParty to which this record is related.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseParty to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyID")> _
    Public Overridable Property CasePartyID() As Integer
        Get
            Return _CasePartyID
        End Get
        Set(ByVal Value As Integer)
            ' Same compare, record, assign and raise order as CasePartyEmailAddressID. Keep this
            ' order in every setter below.
            If _CasePartyID <> Value Then
                ValueChanged("CasePartyID", _CasePartyID, Value)
                _CasePartyID = Value
                If Not _bSuppressDirty Then RaiseEvent CasePartyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblPartyEMail to which this record is related.
    ''' DB Type: int, ColumnSize: 4
    ''' </summary>
    <ComponentModel.Category("Database Fields")> _
    <ComponentModel.Description("ID from tblPartyEMail to which this record is related.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblPartyEMail to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyEMailID")> _
    Public Overridable Property PartyEMailID() As Integer
        Get
            Return _PartyEMailID
        End Get
        Set(ByVal Value As Integer)
            If _PartyEMailID <> Value Then
                ValueChanged("PartyEMailID", _PartyEMailID, Value)
                _PartyEMailID = Value
                If Not _bSuppressDirty Then RaiseEvent PartyEMailIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that created this record.
    ''' DB Type: int, ColumnSize: 4
    ''' </summary>
    <ComponentModel.Category("Database Fields")> _
    <ComponentModel.Description("Party ID that created this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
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
    ''' The date/time this record was created.
    ''' DB Type: datetime, ColumnSize: 8
    ''' </summary>
    <ComponentModel.Category("Database Fields")> _
    <ComponentModel.Description("The date/time this record was created.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison uses the full tick value, so a difference only in time of day still
            ' counts as a change and fires CreateDateChanged.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' DB Type: int, ColumnSize: 4
    ''' </summary>
    <ComponentModel.Category("Database Fields")> _
    <ComponentModel.Description("Party ID that last modified this record.")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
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
    ''' The last date/time this record was modified.
    ''' DB Type: datetime, ColumnSize: 8
    ''' </summary>
    <ComponentModel.Category("Database Fields")> _
    <ComponentModel.Description("The last date/time this record was modified.")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' A change in time of day alone is enough to record a change and raise
            ' ModifyDateChanged.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    '''  Indicates if someone has opted out from receiving emails from this case.
    ''' DB Type: bit, ColumnSize: 1
    ''' </summary>
    <ComponentModel.Category("Database Fields")> _
    <ComponentModel.Description("Indicates if someone has opted out from receiving emails from this case.")> _
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if someone has opted out from receiving emails from this case.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="OptOutFromCase")> _
    Public Overridable Property OptOutFromCase() As Boolean
        Get
            Return _OptOutFromCase
        End Get
        Set(ByVal Value As Boolean)
            ' Setting False on a new item records no change, because the default is already False.
            If _OptOutFromCase <> Value Then
                ValueChanged("OptOutFromCase", _OptOutFromCase, Value)
                _OptOutFromCase = Value
                If Not _bSuppressDirty Then RaiseEvent OptOutFromCaseChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


#End Region

#Region " Overrides to handle global shared setting "

    ''' <summary>
    ''' Ensures proper behavior of Global for cloned items.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base disposes first. Clearing the pointer afterwards makes GlobalClass fall back to
        ' the shared global.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

    'NOTE: There are no FKChildOf Classes to define. If you want one of them simply copy and paste
    ' a FKChildOf class from the collection class to this area and rename them to the parent type
    ' being sure to change the _FKP... member variable as well. The class will be in a regions called
    ' "Public Fk Parent Loads ( for PARENT TYPE )"

End Class

' Represents one row of the party email address table as an abstract base object whose fields
' mirror the table's columns one to one. Every column setter follows one pattern: it acts only
' when the value differs, passes the old and new values to ValueChanged, stores the value and then
' raises that column's event unless _bSuppressDirty is set. The global cache and database handle
' fall back to the CourtDataLayer shared instances unless the constructor is given different ones.
' Linked case email rows load lazily on first access, are cached, and are dropped again when
' PartyEMailID changes or the object is disposed.
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

Imports System.Data.Common

Imports ElvaRo.FENRIZAEnums

''' <summary>
''' Individual Row Class for the tblPartyEMail Table
''' </summary>
''' <remarks>Contains Email Address information for parties.  One Party may have many addresses.</remarks>
<Serializable(), _
FENRIZATableInfo("tblPartyEMail", _
             "Contains Email Address information for parties.  One Party may have many addresses.", _
             FENRIZATableInfo.eClassType.SingleRow, _
             FENRIZATableInfo.eCollectionOrItem.Item, _
             ExcludeAudit:=False, ExcludeModify:=False, _
             SingleClassName:="cPartyEMail", CollectionClassName:="cPartyEMails", _
             IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Contains Email Address information for parties.  One Party may have many addresses. - Individual Row Class for the tblPartyEMail Table")> _
Public MustInherit Class cBasePartyEMail
    Inherits FENRIZABaseClassItem

    'Declare Reference to Global Class for Caching, and Global Cached Variables for Foreign Keys
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Resolves the global cache on every read: the instance-specific one when it was set,
    ''' otherwise CourtDataLayer.GlobalsShared, so callers never receive Nothing from here unless
    ''' the shared one is Nothing.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else : Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#Region " Defined Variables and Constructors "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared instance leaves _GlobalClass as Nothing, so GlobalClass
        ' keeps resolving to the shared instance at each read rather than holding its own
        ' reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' Likewise only a database handle other than the shared one is stored in _DB_; otherwise
        ' _DB_ keeps whatever the base constructor set.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the overrides above are stored, so anything Init triggers already sees
        ' the chosen database and global cache.
        Init()
    End Sub

    ''' <summary>
    ''' The parameterless form does no database or global assignment, so GlobalClass always resolves
    ''' to the shared instance for objects built this way.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        MyBase.Init()
        ' Flags this row type as owning a child table, matching the CasePartyEmailAddresss
        ' collection below.
        _HasChildTable = True
    End Sub

    <Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyEMails() As cPartyEMails
        Get
            ' CType yields Nothing when there is no parent collection and throws
            ' InvalidCastException when the parent is a collection of another type.
            Return CType(ParentCollection, cPartyEMails)
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes the primary key field directly, so setting it skips ValueChanged, the
    ''' PartyEMailIDChanged event and the clearing of the cached child collection that the
    ''' PartyEMailID setter performs.
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            Return _PartyEMailID
        End Get
        Set(ByVal Value As Int32)
            _PartyEMailID = Value
        End Set
    End Property

#End Region

#Region " Defined Variables and Properties "

    'Declare the Variables
    Protected _PartyEMailID As Int32 = 0                            'Primary key/identity field for tblParty
    Protected _PartyID As Int32 = 0                                 'PartyID from tblParty to indicate which party this EMail address belongs to.
    Protected _EMailType As String = String.Empty                   'Type of EMail Address (Maps to tblLookup/"EMailType")
    Protected _EMailAddress As String = String.Empty                'EMail Address of Party
    Protected _Active As Boolean = False                            'Active Address Flag, indicates if this is a valid current address or not
    Protected _CreatedWithinCaseID As Int32 = 0                     'CaseID this PartyEMail record was created from.
    Protected _CreateByUserID As Int32 = 0                          'Party ID that created this record
    Protected _CreateDate As DateTime = DateTime.MinValue           'The date/time this record was created.
    Protected _ModifyByUserID As Int32 = 0                          'Party ID that last modified this record
    Protected _ModifyDate As DateTime = DateTime.MinValue           'The date/time this record was created.
    ''' <summary>
    ''' MinValue is the in-memory default here; the column itself declares no database default.
    ''' </summary>
    Protected _UnsubscribeDate As DateTime = DateTime.MinValue      'The date this PartyEmail record was disabled from Case Notifications. 


    'Declare the Properties

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblParty", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
        ColumnName:="PartyEMailID"), _
        CategoryAttribute("Database Fields"), _
        Description("Primary key/identity field for tblParty")> _
    Public Overridable Property PartyEMailID() As Int32
        Get
            Return _PartyEMailID
        End Get
        Set(ByVal Value As Int32)
            If _PartyEMailID <> Value Then
                ' The cached child collection was loaded for the old key, so it is discarded and
                ' the next CasePartyEmailAddresss read queries again with the new key.
                Me._FKT_CasePartyEmailAddresss = Nothing
                ' ValueChanged is called before the field is overwritten so it still receives the
                ' previous value alongside the new one.
                ValueChanged("PartyEMailID", _PartyEMailID, Value)
                _PartyEMailID = Value
                ' The event fires after the new value is stored, so handlers reading the property
                ' see it; while _bSuppressDirty is set the value and ValueChanged still apply,
                ' only the event is skipped.
                If Not _bSuppressDirty Then RaiseEvent PartyEMailIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty to indicate which party this EMail address belongs to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="PartyID", Unsigned:=True), _
        CategoryAttribute("Database Fields"), _
        Description("PartyID from tblParty to indicate which party this EMail address belongs to.")> _
    Public Overridable Property PartyID() As Int32
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Int32)
            ' Unlike PartyEMailID, changing the owning party leaves the cached child collection
            ' untouched, because that collection is keyed only by PartyEMailID.
            If _PartyID <> Value Then
                ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not _bSuppressDirty Then RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of EMail Address (Maps to tblLookup/""EMailType"")", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="EMailType"), _
        CategoryAttribute("Database Fields"), _
        Description("Type of EMail Address (Maps to tblLookup/""EMailType"")")> _
    Public Overridable Property EMailType() As String
        Get
            Return _EMailType
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the untrimmed input: storing "Home " over "Home" counts as a
            ' change, runs ValueChanged and raises the event, although the field ends up "Home"
            ' again. A Nothing value compares equal to an empty string, so it is ignored when the
            ' field is empty and throws NullReferenceException on Value.Length otherwise.
            If _EMailType <> Value Then
                ' The limit is checked before trimming, so 48 characters plus 3 trailing spaces
                ' (51) throws, even though the trimmed 48 would fit the 50-character column.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged receives the raw input, while the field below stores the trimmed
                ' form.
                ValueChanged("EMailType", _EMailType, Value)
                _EMailType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent EMailTypeChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="EMail Address of Party", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
        ColumnName:="EMailAddress"), _
        CategoryAttribute("Database Fields"), _
        Description("EMail Address of Party")> _
    Public Overridable Property EMailAddress() As String
        Get
            Return _EMailAddress
        End Get
        Set(ByVal Value As String)
            If _EMailAddress <> Value Then
                ' Same pre-trim check against the 100-character column: an address of 99
                ' characters with 2 trailing spaces is rejected.
                If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("EMailAddress", _EMailAddress, Value)
                ' Trimming means EMailAddress can return a value shorter than the one assigned.
                _EMailAddress = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent EMailAddressChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Active Address Flag, indicates if this is a valid current address or not", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, _
        ColumnName:="Active"), _
        CategoryAttribute("Database Fields"), _
        Description("Active Address Flag, indicates if this is a valid current address or not")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' Booleans compare by value, so only a real switch between True and False runs
            ' ValueChanged and raises ActiveChanged.
            If _Active <> Value Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID this PartyEMail record was created from.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="CreatedWithinCaseID"), _
        CategoryAttribute("Database Fields"), _
        Description("CaseID this PartyEMail record was created from.")> _
    Public Overridable Property CreatedWithinCaseID() As Int32
        Get
            Return _CreatedWithinCaseID
        End Get
        Set(ByVal Value As Int32)
            If _CreatedWithinCaseID <> Value Then
                ValueChanged("CreatedWithinCaseID", _CreatedWithinCaseID, Value)
                _CreatedWithinCaseID = Value
                If Not _bSuppressDirty Then RaiseEvent CreatedWithinCaseIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="CreateByUserID"), _
        CategoryAttribute("Database Fields"), _
        Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' The column declares getdate() as its database default, while the in-memory default stays
    ''' DateTime.MinValue until a value is assigned or loaded.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
        ColumnName:="CreateDate"), _
        CategoryAttribute("Database Fields"), _
        Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares the full value including the time of day, so
            ' reassigning the same date at a different time counts as a change.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
        ColumnName:="ModifyByUserID"), _
        CategoryAttribute("Database Fields"), _
        Description("Party ID that last modified this record")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, _
        ColumnName:="ModifyDate"), _
        CategoryAttribute("Database Fields"), _
        Description("The date/time this record was created.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' DateTime.MinValue is the in-memory default, and the column declares no database default.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date this PartyEmail record was disabled from Case Notifications. ", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
        ColumnName:="UnsubscribeDate"), _
        CategoryAttribute("Database Fields"), _
        Description("The date this PartyEmail record was disabled from Case Notifications. ")> _
    Public Overridable Property UnsubscribeDate() As DateTime
        Get
            Return _UnsubscribeDate
        End Get
        Set(ByVal Value As DateTime)
            If _UnsubscribeDate <> Value Then
                ValueChanged("UnsubscribeDate", _UnsubscribeDate, Value)
                _UnsubscribeDate = Value
                If Not _bSuppressDirty Then RaiseEvent UnsubscribeDateChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property

#End Region

#Region " Foreign Key Child References "

    ''' <summary>
    ''' Holds the lazily loaded child rows; Nothing means not loaded yet, or invalidated by a key
    ''' change, a failed load or Dispose.
    ''' </summary>
    Protected _FKT_CasePartyEmailAddresss As cCasePartyEmailAddresss = Nothing
    <ForeignKeyTable("tblCasePartyEmailAddress", "PartyEMailID", "tblPartyEMail", "PartyEMailID", CascadeSave:=True), _
    CategoryAttribute("ForeignKeyChildProperty"), _
    Description("Returns a Collection of rows from dbo.tblPartyEMail (Contains Email Address information for parties.  One Party may have many addresses.) based on values of " & _
    "PartyEMailID ")> _
    Public Overridable ReadOnly Property CasePartyEmailAddresss() As cCasePartyEmailAddresss
        Get
            ' The query runs only on the first read after the cache is empty; later reads return
            ' the same collection even if the table changes meanwhile.
            If _FKT_CasePartyEmailAddresss Is Nothing Then
                _FKT_CasePartyEmailAddresss = New cCasePartyEmailAddresss(_DB_, _GlobalClass)
                ' A row with an ID of zero or less gets an empty collection without a query, and
                ' that empty collection stays cached and parented like a loaded one.
                If Me.ID > 0 Then
                    Dim cmd As DbCommand = _DB.GetCommand
                    ' The field list and table name come from the child collection itself, and the
                    ' key is passed as a parameter rather than concatenated. The SQL Server NOLOCK
                    ' hint reads without shared locks, so uncommitted rows from other transactions
                    ' can appear.
                    cmd.CommandText = "SELECT " & _FKT_CasePartyEmailAddresss.GetCSVListofDBFields & " FROM " & _FKT_CasePartyEmailAddresss.GetTableName & " WITH (NOLOCK) WHERE PartyEMailID = @PartyEMailID"
                    cmd.Parameters.Add(Me._DB.Param("@PartyEMailID", Me.PartyEMailID))
                    Try
                        ' If loading throws, the cache is reset to Nothing before rethrowing, so
                        ' the next read attempts a fresh load instead of returning a partial
                        ' collection.
                        _FKT_CasePartyEmailAddresss.Load(cmd)
                    Catch
                        _FKT_CasePartyEmailAddresss = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether the load succeeded or failed.
                        cmd.Dispose()
                    End Try
                End If
                _FKT_CasePartyEmailAddresss.ParentItem = Me
                ' This cast requires the runtime object to be a cPartyEMail or derived from it;
                ' any other subclass of this base throws InvalidCastException here.
                _FKT_CasePartyEmailAddresss.ParentPartyEMail = CType(Me, cPartyEMail)
                ' InitChildClass runs last, after both parent references are in place, for the
                ' empty and the loaded collection alike.
                InitChildClass(_FKT_CasePartyEmailAddresss)
            End If
            Return _FKT_CasePartyEmailAddresss
        End Get
    End Property

#End Region

#Region " Property Changed Events "

    ''' <summary>
    ''' Each of these events is raised only from the matching property setter, when the value
    ''' actually changes and _bSuppressDirty is False.
    ''' </summary>
    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""PartyEMailID"" property changes.")> _
    Public Event PartyEMailIDChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""PartyID"" property changes.")> _
    Public Event PartyIDChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""EMailType"" property changes.")> _
    Public Event EMailTypeChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""EMailAddress"" property changes.")> _
    Public Event EMailAddressChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""Active"" property changes.")> _
    Public Event ActiveChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""CreatedWithinCaseID"" property changes.")> _
    Public Event CreatedWithinCaseIDChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As System.EventHandler

    <CategoryAttribute("Field Change Events"), _
    Description("Event fired when the value in the ""UnsubscribeDate"" property changes.")> _
    Public Event UnsubscribeDateChanged As System.EventHandler

#End Region


    ''' <summary>
    ''' The base class is disposed first; afterwards the child collection and the instance-specific
    ''' global cache are only released, not disposed, so a later GlobalClass read falls back to the
    ''' shared instance.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_CasePartyEmailAddresss = Nothing
        _GlobalClass = Nothing
    End Sub

End Class

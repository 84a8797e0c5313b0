' Two abstract base classes map the tblLoginHistory table: a collection that loads rows by primary
' key and finds loaded rows by key value, and an item whose properties hold one row's columns.
' Both keep their own cGlobal and database only when a caller supplies ones that differ from the
' shared CourtDataLayer instances; otherwise GlobalClass falls back to the shared global. Item
' setters follow one sequence: skip if the value is unchanged, report old and new values through
' ValueChanged, store the value, then raise that field's change event unless _bSuppressDirty is
' set. The class attributes carry table, column and index metadata alongside the code.
Imports System
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data
Imports FENRIZA.SharedRemoting
Imports System.Data.SqlClient
Imports ElvaRo

''' <summary>
''' Abstract collection of cLoginHistory items for tblLoginHistory; its table attribute marks it as
''' the collection half of the pair, with ExcludeAudit and ExcludeModify set to True.
''' </summary>
<Serializable(), FENRIZATableInfo("tblLoginHistory", "Stores information for all login attempts.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=True, ExcludeModify:=True, SingleClassName:="cLoginHistory", CollectionClassName:="cLoginHistories", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False),
 System.ComponentModel.Description("Collection of cLoginHistory objects for tblLoginHistory Table - Stores information for all login attempts.")>
Public MustInherit Class cBaseLoginHistories
    Inherits FENRIZABaseClassCollection(Of cLoginHistory)

    ''' <summary>
    ''' Stays Nothing unless the constructor received a non-shared global, and is cleared again in
    ''' Dispose, so Nothing here means GlobalClass answers with CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' The shared global is read on every call rather than cached, so a null field always
            ' follows whatever GlobalsShared currently holds.
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or the shared global itself leaves the field Nothing, so the instance
        ' keeps tracking the shared global instead of pinning one reference.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' pDB is stored in _DB_ only when it is neither Nothing nor the shared database, after
        ' MyBase.New(pDB) has already run.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs last, so an overriding Init that reads GlobalClass sees the supplied global
        ' rather than the shared fallback.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments, _GlobalClass is never set, so GlobalClass always returns the shared
    ''' global for this instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>Load a collection based on the PK_tblLoginHistory index on the LoginHistoryID column (PRIMARY KEY)</summary>
    <IndexInfoItem("PK_tblLoginHistory", "", True, True, True, "tblLoginHistory", "LoginHistoryID"),
     System.ComponentModel.Description("Load a collection based on the PK_tblLoginHistory index on the LoginHistoryID column (PRIMARY KEY)")>
    Public Overridable Function LoadByLoginHistoryID(ByRef pLoginHistoryID As Integer) As Integer
        ' The column list and table name come from the class itself; the key is sent as the
        ' @LoginHistoryID parameter rather than concatenated into the SQL text. Because
        ' LoginHistoryID is the primary key, at most one row can match.
        Dim mSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WHERE LoginHistoryID = @LoginHistoryID"
        Dim mCmd As Data.Common.DbCommand = _DB.GetCommand(mSql)
        mCmd.Parameters.Add(_DB.Param("@LoginHistoryID", pLoginHistoryID))
        ' Whatever Load returns for this command is kept in mRes and handed back unchanged after
        ' the command is disposed.
        Dim mRes As Integer = Me.Load(mCmd)
        mCmd.Dispose()

        Return mRes
    End Function

    ''' <summary>Get an object in this collection based on the PK_tblLoginHistory index on the LoginHistoryID column (PRIMARY KEY)</summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblLoginHistory index on the LoginHistoryID column (PRIMARY KEY)")>
    Public Overridable Function GetByLoginHistoryID(ByRef pLoginHistoryID As Integer) As cLoginHistory
        ' Searches only items already in this collection and sends no query, so rows must first be
        ' brought in, for example with LoadByLoginHistoryID.
        Dim mRes As cLoginHistory = Me.GetItemByFieldValue("LoginHistoryID", pLoginHistoryID)
        Return mRes
    End Function

#Region "  Dispose and Finalize Methods  "

    ''' <summary>
    ''' The base class disposes first; only then is the global reference dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        ' Once cleared, GlobalClass on a disposed collection returns the shared global.
        _GlobalClass = Nothing
        'if you have added anything here, be sure
        'that you remove the reference to it (RemoveHandler)
        'or it may not be disposed of properly.

    End Sub

#End Region

End Class


''' <summary>
''' Abstract item class for one tblLoginHistory row; each column has a backing field, a checked
''' setter and a matching change event.
''' </summary>
<Serializable(), FENRIZATableInfo("tblLoginHistory", "Stores information for all login attempts.", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=True, ExcludeModify:=True, SingleClassName:="cLoginHistory", CollectionClassName:="cLoginHistories", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False),
 System.ComponentModel.Description("Stores information for all login attempts. - Individual Row Class for the tblLoginHistory Table"), System.ComponentModel.Category("Foreign Parents")>
Public MustInherit Class cBaseLoginHistory
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Same rule as the collection: Nothing means use the shared global, set only by the
    ''' two-argument constructor for a non-shared global.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            If _GlobalClass Is Nothing Then Return CourtDataLayer.GlobalsShared Else Return _GlobalClass
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Supplying Nothing or the shared global leaves the field empty so GlobalClass keeps
        ' following CourtDataLayer.GlobalsShared.
        If Not pGlobal Is Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init is called after the global and database choices so an override sees them.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        Call MyBase.Init()

        ' Marks that this row type has no child table beneath it.
        _HasChildTable = False

    End Sub

    ''' <summary>Reference to parent collection object</summary>
    ''' <value>cLoginHistories</value>
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentLoginHistories As cLoginHistories
        Get
            ' CType yields Nothing when there is no parent collection, and throws
            ' InvalidCastException if the parent is some other collection type.
            Return CType(ParentCollection, cLoginHistories)
        End Get
    End Property

    ''' <summary>Primary key, identity field: Primary key/identity field for tblLoginHistory.</summary>
    Public Overrides Property ID As Integer
        Get
            ' ID and LoginHistoryID share _LoginHistoryID, but this setter assigns directly,
            ' skipping ValueChanged and LoginHistoryIDChanged.
            Return _LoginHistoryID
        End Get
        Set(ByVal value As Integer)
            _LoginHistoryID = value
        End Set
    End Property

    ''' <summary>Primary key/identity field for tblLoginHistory.</summary>
    '''<remarks>PRIMARY KEY, Type: int, Nullable: False, Default: </remarks> 
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblLoginHistory.", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="LoginHistoryID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary key/identity field for tblLoginHistory.")>
    Public Overridable Property LoginHistoryID As Integer
        Get
            Return _LoginHistoryID
        End Get
        Set(value As Integer)
            ' An equal value exits early, so reassigning the current key neither records a change
            ' nor raises the event.
            If _LoginHistoryID <> value Then
                ' ValueChanged runs before assignment so it receives the old value alongside the
                ' new one.
                ValueChanged("LoginHistoryID", _LoginHistoryID, value)
                _LoginHistoryID = value
                ' _bSuppressDirty silences only the event; ValueChanged above is still called
                ' either way.
                If Not _bSuppressDirty Then
                    RaiseEvent LoginHistoryIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Holds 0 until a key is loaded or assigned.
    ''' </summary>
    Protected _LoginHistoryID As Integer = 0 'primary key


    ''' <summary>User ID that logged on.</summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="User ID that logged on.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="UserId"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("User ID that logged on.")>
    Public Overridable Property UserId As Integer
        Get
            Return _UserId
        End Get
        Set(value As Integer)
            If _UserId <> value Then
                ValueChanged("UserId", _UserId, value)
                _UserId = value
                If Not _bSuppressDirty Then
                    RaiseEvent UserIdChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _UserId As Integer = 0


    ''' <summary>IP Address or computer name user connected from.</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="IP Address or computer name user connected from.", MaxLength:=40, DefaultValue:="", NativeType:="varchar", ColumnName:="HostAddress"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("IP Address or computer name user connected from.")>
    Public Overridable Property HostAddress As String
        Get
            Return _HostAddress
        End Get
        Set(value As String)
            ' VB string inequality treats Nothing as equal to an empty string, so assigning
            ' Nothing while the field is empty is ignored as no change.
            If _HostAddress <> value Then
                ' The limit is checked on the untrimmed value: a 41-character value whose last
                ' char is a space throws, though it would fit after Trim.
                If value.Length > 40 Then Throw New MaxLengthExceededException(value, 40, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("HostAddress", _HostAddress, value)
                ' The stored value is trimmed, but the change test used the raw value: with "abc"
                ' stored, setting "abc " passes the test, reports a change, stores "abc" again and
                ' raises HostAddressChanged.
                _HostAddress = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent HostAddressChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _HostAddress As String = String.Empty


    ''' <summary>Indicates the login attempt failed if true.</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates the login attempt failed if true.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", ColumnName:="LoginFailed"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates the login attempt failed if true.")>
    Public Overridable Property LoginFailed As Boolean
        Get
            Return _LoginFailed
        End Get
        Set(value As Boolean)
            ' A Boolean column; the default False matches the column default of 0.
            If _LoginFailed <> value Then
                ValueChanged("LoginFailed", _LoginFailed, value)
                _LoginFailed = value
                If Not _bSuppressDirty Then
                    RaiseEvent LoginFailedChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _LoginFailed As Boolean = False


    ''' <summary>Login source, usually application version information.</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Login source, usually application version information.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", ColumnName:="LoginSource"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Login source, usually application version information.")>
    Public Overridable Property LoginSource As String
        Get
            Return _LoginSource
        End Get
        Set(value As String)
            If _LoginSource <> value Then
                ' Same untrimmed length check as HostAddress, with a limit of 50 characters.
                If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("LoginSource", _LoginSource, value)
                ' Trimmed after the comparison, so trailing spaces alone can trigger ValueChanged
                ' and the event without altering the stored text.
                _LoginSource = value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent LoginSourceChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _LoginSource As String = String.Empty


    ''' <summary>User ID that created this record.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("User ID that created this record.")>
    Public Overridable Property CreateByUserID As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    Protected _CreateByUserID As Integer = 0


    ''' <summary>The date/time this record was created.</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")>
    Public Overridable Property CreateDate As Date
        Get
            Return _CreateDate
        End Get
        Set(value As Date)
            ' Date values compare exactly, including the time part, so a different time on the
            ' same day counts as a change.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Nothing gives the default DateTime (DateTime.MinValue) until a value is loaded or assigned.
    ''' </summary>
    Protected _CreateDate As DateTime = Nothing


    ''' <summary>
    ''' Each field event is raised only from its property setter, only on a real change and only
    ''' while _bSuppressDirty is False; the ID setter raises none.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the LoginHistoryID changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event LoginHistoryIDChanged As EventHandler


    <System.ComponentModel.Description("Event fired when the value in the UserId changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event UserIdChanged As EventHandler


    <System.ComponentModel.Description("Event fired when the value in the HostAddress changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event HostAddressChanged As EventHandler


    <System.ComponentModel.Description("Event fired when the value in the LoginFailed changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event LoginFailedChanged As EventHandler


    <System.ComponentModel.Description("Event fired when the value in the LoginSource changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event LoginSourceChanged As EventHandler


    <System.ComponentModel.Description("Event fired when the value in the CreateByUserID changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler


    <System.ComponentModel.Description("Event fired when the value in the CreateDate changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler


#Region "  Dispose and Finalize Methods  "

    ''' <summary>
    ''' Base disposal runs first; clearing _GlobalClass afterward makes GlobalClass fall back to the
    ''' shared global.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing
        'if you have added anything here, be sure
        'that you remove the reference to it (RemoveHandler)
        'or it may not be disposed of properly.

    End Sub

#End Region

End Class

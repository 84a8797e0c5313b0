' Represents one row of tblMasterAccount as an abstract item that a concrete cMasterAccount class
' inherits. Each column value lives in a protected field behind a property. Each property setter
' does nothing when the value is unchanged. Otherwise it reports the old and new value to
' ValueChanged, stores the value (strings are trimmed) and raises a matching change event unless
' _bSuppressDirty is set. The MasterGLs property builds and caches the child rows keyed by
' MasterAccountID on first read. Changing MasterAccountID and calling Dispose both drop that
' cache. GlobalClass falls back to the shared globals when no instance-specific object was
' supplied.
Option Strict On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

Imports ElvaRo
Imports ElvaRo.FENRIZADateFunctions
Imports System.ComponentModel

' ''MasterAccount Class
#Region "Master Account Class"

''' <summary>
''' <para>Master Account Table for Accounting, Links to the Fund table via the MasterGL table - ABSTRACT Individual Row Class for the tblMasterAccount Table.</para> 
''' <para>Cannot be used directly, is is inherited by cMasterAccount to allow for customization in your project.)</para> 
''' </summary>
''' <remarks></remarks>
<Serializable(), Category("Foreign Parents"), Description("Master Account Table for Accounting, Links to the Fund table via the MasterGL table - Individual Row Class for the tblMasterAccount Table"), FENRIZATableInfo("tblMasterAccount", "Master Account Table for Accounting, Links to the Fund table via the MasterGL table", CollectionOrItem:=FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cMasterAccount", CollectionClassName:="cMasterAccounts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseMasterAccount
    Inherits FENRIZABaseClassItem
#Region "initialize Shared Constructor"



#End Region
#Region "initialize Private Variables"
    ''' <summary>
    ''' Stays Nothing when the constructor got no globals object or got the shared one, which makes
    ''' GlobalClass return GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Protected _MasterAccountID As Int32 = 0
    ''' <summary>
    ''' The string fields start empty rather than Nothing, so the first setter comparison and the
    ''' Length check work on a real string.
    ''' </summary>
    Protected _AccountNumber As String = String.Empty
    Protected _AccountDescription As String = String.Empty
    Protected _AccountType As String = String.Empty
    Protected _SubAccountType As String = String.Empty
    Protected _DefaultDebit As Boolean = False
    Protected _CreateByUserID As Int32 = 0
    ''' <summary>
    ''' Holds the default Date value until a load or setter replaces it; the same holds for
    ''' _ModifyDate.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Nothing
    Protected _CourtID As Int32 = 0

    ''' <summary>
    ''' Lazily filled cache of the child rows; Nothing means the next MasterGLs read will rebuild
    ''' it.
    ''' </summary>
    Protected _FKT_MasterGLs As cMasterGLs = Nothing


#End Region
#Region "initialize Constructors/Destructors"


    ''' <summary>
    ''' Accepts optional globals; the database is passed to the base constructor first, and Init
    ''' runs last so the child-table flag is set on every construction path.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, Optional ByVal pGlobal As cGlobal = Nothing)
        MyBase.New(pDB)
        ' Keeps the globals only when they differ from the shared instance, so an object that uses
        ' the shared globals tracks GlobalsShared rather than holding its own copy.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' Stores the connection locally only when it is a real, non-shared database; otherwise the
        ' base keeps whatever it set.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        Call Init()
    End Sub

    ''' <summary>
    ''' Parameterless path used when no database or globals are supplied; it still runs Init so the
    ''' item is set up the same way.
    ''' </summary>
    Public Sub New()
        MyBase.New
        Call Init()
    End Sub

    ''' <summary>
    ''' Runs the base initialisation before setting local flags, so the flag below is not reset by
    ''' the base.
    ''' </summary>
    Public Overrides Sub Init()

        MyBase.Init()

        ' Tells the base class this row owns child rows, matching the MasterGLs collection
        ' declared further down.
        _HasChildTable = True

    End Sub

#End Region
#Region "initialize Properties"

    ''' <summary>
    ''' Resolves the globals object on every read rather than caching it, so a change to
    ''' GlobalsShared is seen by objects that never got their own.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

    <Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentMasterAccounts() As cMasterAccounts
        Get
            ' Returns Nothing when the item is in no collection; throws InvalidCastException if
            ' the parent collection is some other type.
            Return CType(Me.ParentCollection,cMasterAccounts)
        End Get
    End Property

    ''' <summary>
    ''' Reads and writes the same field as MasterAccountID, but the setter skips ValueChanged, the
    ''' change event and the child-cache reset.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _MasterAccountID
        End Get
        Set(value As Integer)
            _MasterAccountID = value
        End Set
    End Property

#End Region
#Region "initialize Events"
    <Description("Event fired when the value in the ""MasterAccountID"" property changes."), Category("Field Change Events")> _
    Public Event MasterAccountIDChanged As EventHandler
    <Description("Event fired when the value in the ""AccountNumber"" property changes."), Category("Field Change Events")> _
    Public Event AccountNumberChanged As EventHandler
    <Description("Event fired when the value in the ""AccountDescription"" property changes."), Category("Field Change Events")> _
    Public Event AccountDescriptionChanged As EventHandler
    <Description("Event fired when the value in the ""AccountType"" property changes."), Category("Field Change Events")> _
    Public Event AccountTypeChanged As EventHandler
    <Description("Event fired when the value in the ""SubAccountType"" property changes."), Category("Field Change Events")> _
    Public Event SubAccountTypeChanged As EventHandler
    <Description("Event fired when the value in the ""DefaultDebit"" property changes."), Category("Field Change Events")> _
    Public Event DefaultDebitChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    <Description("Event fired when the value in the ""CourtID"" property changes."), Category("Field Change Events")> _
    Public Event CourtIDChanged As EventHandler
#End Region
#Region "initialize Public Properties"
    ''' <summary>
    ''' Not marked nullable and flagged as part of the primary key together with CourtID.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for tblMasterAccount", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MasterAccountID"), Category("Database Fields"), Description("Primary Key ID for tblMasterAccount")> Public Overridable Property MasterAccountID() As Int32
        Get
            Return _MasterAccountID
        End Get
        Set(ByVal Value As Int32)
            If _MasterAccountID <> Value Then
                ' The cached child rows belong to the old key, so they are discarded and the next
                ' MasterGLs read queries again with the new ID.
                _FKT_MasterGLs = Nothing

                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("MasterAccountID", _MasterAccountID, value)
                _MasterAccountID = value
                ' Only the event is suppressed by _bSuppressDirty; ValueChanged above still runs
                ' whether or not the flag is set.
                If Not _bSuppressDirty Then RaiseEvent MasterAccountIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Account Number", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AccountNumber"), Category("Database Fields"), Description("Account Number")> Public Overridable Property AccountNumber() As String
        Get
            Return _AccountNumber
        End Get
        Set(ByVal Value As String)
            ' In VB a Nothing string compares equal to an empty one. Assigning Nothing to an empty
            ' field is a no-op; assigning it to a non-empty field reaches Value.Length.
            If _AccountNumber <> Value Then
                ' The 50-character limit is checked before trimming, so a 50-character value plus
                ' one trailing space throws even though the trimmed value would fit.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("AccountNumber", _AccountNumber, value)
                ' The stored value is trimmed, so assigning " 1010 " makes the getter return
                ' "1010". ValueChanged above was given the untrimmed text.
                _AccountNumber = value.Trim
                If Not _bSuppressDirty Then RaiseEvent AccountNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Descriptive name of the Account", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AccountDescription"), Category("Database Fields"), Description("Descriptive name of the Account")> Public Overridable Property AccountDescription() As String
        Get
            Return _AccountDescription
        End Get
        Set(ByVal Value As String)
            If _AccountDescription <> Value Then
                ' Same rule as AccountNumber with a 255-character limit checked on the untrimmed
                ' value.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("AccountDescription", _AccountDescription, value)
                _AccountDescription = value.Trim
                If Not _bSuppressDirty Then RaiseEvent AccountDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Column is char(1): any value longer than one character throws, and a lone space trims to an
    ''' empty string.
    ''' </summary>
    <DBColumn(True, DbType.AnsiStringFixedLength, PrimaryKey:=False, Description:="A - Asset, L - Liability, E - Equity/Capital, R - Revenue/Income, X - Expense," & _
        "N - Not Set", MaxLength:=1, DefaultValue:="", NativeType:="char", OBTS:=False, ColumnName:="AccountType"), Category("Database Fields"), Description("A - Asset, L - Liability, E - Equity/Capital, R - Revenue/Income, X - Expense," & _
        "N - Not Set")> Public Overridable Property AccountType() As String
        Get
            Return _AccountType
        End Get
        Set(ByVal Value As String)
            If _AccountType <> Value Then
                ' The one-character limit is what keeps the field to a single type code.
                If Value.Length > 1 Then Throw New MaxLengthExceededException(Value, 1, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("AccountType", _AccountType, value)
                _AccountType = value.Trim
                If Not _bSuppressDirty Then RaiseEvent AccountTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of SubAccount, if needed", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SubAccountType"), Category("Database Fields"), Description("Type of SubAccount, if needed")> Public Overridable Property SubAccountType() As String
        Get
            Return _SubAccountType
        End Get
        Set(ByVal Value As String)
            If _SubAccountType <> Value Then
                ' Limit of 255 matches the varchar column width; the check runs before trimming.
                If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod().Name)

                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("SubAccountType", _SubAccountType, value)
                _SubAccountType = value.Trim
                If Not _bSuppressDirty Then RaiseEvent SubAccountTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Booleans need no trimming or length check; the column default is 0, matching the False field
    ''' initialiser.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the account is normally a debit or a credit account.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="DefaultDebit"), Category("Database Fields"), Description("Indicates if the account is normally a debit or a credit account.")> Public Overridable Property DefaultDebit() As Boolean
        Get
            Return _DefaultDebit
        End Get
        Set(ByVal Value As Boolean)
            If _DefaultDebit <> Value Then
                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("DefaultDebit", _DefaultDebit, value)
                _DefaultDebit = value
                If Not _bSuppressDirty Then RaiseEvent DefaultDebitChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Plain integer copy with no range check, so zero or negative IDs are stored as given.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record.")> Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Int32)
            If _CreateByUserID <> Value Then
                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison is by value, so re-assigning the same date and time raises no event.
            If _CreateDate <> Value Then
                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Int32)
            If _ModifyByUserID <> Value Then
                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Same pattern as CreateDate; nothing here sets ModifyDate automatically on save.
            If _ModifyDate <> Value Then
                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' CourtID is also flagged as a key column, but the child query filters only on
    ''' MasterAccountID, so changing it leaves the cached MasterGLs in place.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID"), Category("Database Fields"), Description("ID from tblCourt to which this record is related.")> Public Overridable Property CourtID() As Int32
        Get
            Return _CourtID
        End Get
        Set(ByVal Value As Int32)
            If _CourtID <> Value Then
                'this properties value was changed outside of it's current value, so add this to the "Dirty Fields" collection
                ValueChanged("CourtID", _CourtID, value)
                _CourtID = value
                If Not _bSuppressDirty Then RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <ForeignKeyTable("tblMasterGL", "MasterAccountID", "tblMasterAccount", "MasterAccountID", CascadeSave:=True), Category("ForeignKeyChildProperty"), Description("Returns a Collection of rows from dbo.tblMasterAccount (Master Account Table for Accounting, Links to the Fund table via the MasterGL table) based on values of MasterAccountID ")> _
    Public Overridable ReadOnly Property MasterGLs() As cMasterGLs
        Get
            ' The collection is built once and then reused until the key changes or the object is
            ' disposed.
            If _FKT_MasterGLs Is Nothing Then
                'Create the new collection
                _FKT_MasterGLs = New cMasterGLs(_DB_, _GlobalClass)

                ' An ID of zero or less marks a row not yet saved, so an empty collection is
                ' returned without querying the database.
                If Me.ID > 0 Then

                    'we are getting an existing collection
                    'query the DB and load the data into the newly created collection object
                    Dim strSQL As String = "SELECT " & _FKT_MasterGLs.GetCSVListofDBFields & " FROM " & _FKT_MasterGLs.GetTableName() & " WITH (NOLOCK) WHERE MasterAccountID = @MasterAccountID"
                    ' The command comes from _DB while the collection was built with _DB_; both
                    ' names are used as they stand.
                    Dim cmdGet As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

                    ' Binds the current key value; with ID 42 the query returns only child rows
                    ' whose MasterAccountID is 42.
                    cmdGet.Parameters.Add(_DB.Param("@MasterAccountID", MasterAccountID))

                    ' If loading fails the half-built collection is dropped before rethrowing, so
                    ' the next read retries instead of returning partial data.
                    Try
                        _FKT_MasterGLs.Load(cmdGet)
                    Catch
                        _FKT_MasterGLs = Nothing
                        ' A bare Throw rethrows the original exception with its stack trace.
                        Throw
                    Finally
                        ' Runs on success and failure alike, releasing the command once loading is
                        ' done.
                        cmdGet.Dispose()
                    End Try
                End If

                'set necessary properties on new collection object
                _FKT_MasterGLs.ParentItem = Me
                ' The cast to cMasterAccount throws InvalidCastException if this object is any
                ' other subclass of the base.
                _FKT_MasterGLs.ParentMasterAccount = CType(Me, cMasterAccount)

                'setup the global client if available
                Me.InitChildClass(_FKT_MasterGLs)

            End If

            ' Returns the cached collection, which may be empty for an unsaved row.
            Return _FKT_MasterGLs

        End Get
    End Property


#End Region
#Region "methods"

    ''' <summary>
    ''' The base runs first, and then local references are cleared so a later MasterGLs read would
    ''' build a fresh collection. The child collection is released, not disposed, here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_MasterGLs = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region
End Class

#End Region

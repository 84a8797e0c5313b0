' Wraps one connection string and a current user in a single data-access object that builds
' commands and parameters, runs readers, scalars, non-queries, inserts and DataSet loads, and
' turns DataTables into CSV or HTML. Most execution paths check _TransStack.Transaction. While a
' transaction is open after PushTrans, commands are enlisted in it and its shared connection stays
' open. Otherwise each call opens its own connection and closes it afterwards. A failure inside a
' transaction rolls back and clears the whole stack, so later calls run outside any transaction,
' while PushLoad/PopLoad and two TimeStatItem fields time loads and statements. Constructors set
' the connection string first, then attach a user that is supplied, validated or built as an
' anonymous role.
Imports System
Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Text
Imports System.Reflection
Imports System.Xml
Imports FENRIZA.Shared
Imports FENRIZA.Shared.Extensions
Imports FENRIZA.Shared.Utilities
Imports FENRIZA.Shared.Utilities.Validation
Imports System.Diagnostics.CodeAnalysis
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Threading.Thread
Imports ElvaRo
Imports System.Threading
Imports System.Linq
Imports System.Collections.Generic
Imports Dapper

''' <summary>
''' Platonically secure variant of DataFactory to prevent
''' anonymous access
''' </summary>
''' <remarks></remarks>
<Serializable()> Public Class FENRIZADataBase
  Inherits MarshalByRefObject
  Implements IDisposable

  ''' <summary>
  ''' These are the labels GetCallingAssemblyName returns and SetConnectionString compares to choose
  ''' which Encryption64 routine decrypts a connection string that carries the *E* prefix.
  ''' </summary>
  Const cBenchMark As String = "BenchMark"
  Const cDratarelExcise As String = "DratarelExcise"
  Const cBenchDratarelExcise As String = "BenchDratarelExcise"

  ''' <summary>
  ''' Used to explicitly declare the Runtime Type for this Common Library
  ''' </summary>
  ''' <remarks>
  ''' When GlobalReflection is called it will use this Type Name instead of a string search for the Global Class
  ''' </remarks>
  Public Shared GlobalClassType As Type = Nothing
  ''' <summary>
  ''' Only dbPlatformMSSQL has branches that build objects in GetCommand, Param, CreateParameter and
  ''' GetDataAdapter; for the other values those methods build nothing and return Nothing.
  ''' </summary>
  Public Enum PTGDBPlatform
    dbPlatformMSSQL = 0
    dbPlatformOracle = 1
    dbPlatformInformix = 2
    dbPlatformMySQL = 3
  End Enum

  ''' <summary>
  ''' Holds the plain, already decrypted text that every SqlConnection in this class is opened with;
  ''' it stays empty until SetConnectionString assigns it.
  ''' </summary>
  Private _ConnectionString As String = ""
  Private _CurrentUser As ElvaRo.FENRIZAUser
  Private _DBPlatform As PTGDBPlatform
  ''' <summary>
  ''' Most execution methods set this just before running a statement, so error messages and the SQL
  ''' timer can name the statement that was running.
  ''' </summary>
  Private _LastCommandText As String
  Private _HideParams As Boolean
  Private _AuditingEnabled As Boolean = True

#Region " Constructors/Destructors "
  ''' <summary>
  ''' Carries the shared connection and transaction opened by the first PushTrans. A non-Nothing
  ''' Transaction here is the flag most execution methods read to decide whether to enlist the
  ''' command and leave the connection open.
  ''' </summary>
  Private _TransStack As New PTGDBStack
  Private _SaveStack As New PTGDBStack
  Private _LoadStack As New PTGDBStack
  ''' <summary>
  ''' _LoadStats times outer load calls through PushLoad/PopLoad; _SQLStats times individual
  ''' statements and also counts open connections through Conn_StateChange.
  ''' </summary>
  Private _LoadStats As New ElvaRo.TimeStatItem("LoadingStats")
  Private _SQLStats As New ElvaRo.TimeStatItem("SQL Queries")
  Private _DBVersion As New ElvaRo.fenrizaVersion
  ''' <summary>
  ''' UTCToLocal adds this many hours and LocalToUTC subtracts them; it starts at -5.
  ''' </summary>
  Private _TimeZoneOffset As Integer = -5
  Private _EnableTransactionHandling As Boolean = True
  ''' <summary>
  ''' GetCommand copies this onto each SqlCommand it creates. SqlCommand reads the value in seconds,
  ''' and 0 means no time limit.
  ''' </summary>
  Private _CommandTimeout As Integer = 0
  Private _CurrentAccountId As Integer = 0


  ''' <summary>
  ''' delLoadChange is invoked after every push, pop or clear with _LoadStack itself as the
  ''' argument, so a handler sees the live stack and its current depth.
  ''' </summary>
  Public Delegate Sub delegatetypeLoadChange(ByVal pLoadItem As PTGDBStack)
  ''' <summary>
  ''' Is Raised when the Load Stack Changes
  ''' </summary>
  ''' <remarks>The class should will pass clones of the objects because this is no longer a Garbage collected Class and Memory failure will occure</remarks>
  Public delLoadChange As delegatetypeLoadChange = Nothing

  ''' <summary>
  ''' delTransactionChange is invoked after PushTrans and PopTrans with _TransStack itself as the
  ''' argument; it is not invoked while EnableTransactionHandling is False.
  ''' </summary>
  Public Delegate Sub delegatetypeTransactionChange(ByVal pTransItem As PTGDBStack)
  ''' <summary>
  ''' Is Raised when the Transaction Stack Changes
  ''' </summary>
  ''' <remarks>The class should will pass clones of the objects because this is no longer a Garbage collected Class and Memory failure will occure</remarks>
  Public delTransactionChange As delegatetypeTransactionChange = Nothing
  ''' <summary>
  ''' Only SendRollBackMessage invokes this, passing the cRollBackException on to whoever assigned
  ''' the delegate.
  ''' </summary>
  Public delRollBack As RollBackDelegate = Nothing

  Public Property InClient As Boolean = True
  ''' <summary>
  ''' Three separate locks are created lazily, one per GetDataReader overload, and each is used only
  ''' when UseDataReaderLock is True. The overloads call into one another while still holding their
  ''' own lock (text, then command, then command-with-behavior). ReaderWriterLockSlim refuses
  ''' recursive entry by default, so because the locks are distinct the nested calls never re-enter
  ''' the same one.
  ''' </summary>
  Private DataReaderLock2 As ReaderWriterLockSlim = Nothing
  Private DataReaderLock As ReaderWriterLockSlim = Nothing
  Public Property UseDataReaderLock As Boolean = False
  Private DataReaderLock3 As ReaderWriterLockSlim = Nothing


  ''' <summary>
  ''' SetConnectionString runs first because the version queries below go through ExecuteScalar on
  ''' this instance, and UserSecurity is pointed at this instance with SetDB before LoadRoleRights
  ''' runs. With no user supplied, a user is built with the given partyid, RoleID 2 and the rights
  ''' LoadRoleRights returns for "Anonymous".
  ''' </summary>
  Public Sub New(ByVal psConnectionString As String, ByVal pDBPlatform As PTGDBPlatform, ByRef pUser As FENRIZAUser,
                 Optional ByVal bGetVersionInfo As Boolean = True, Optional ByVal partyid As Integer = 0)
    MyBase.New()

    SetConnectionString(psConnectionString)
    _DBPlatform = pDBPlatform
    If pUser Is Nothing Then
      Dim oUserSecurity As New UserSecurity
      oUserSecurity.SetDB(Me)
      _CurrentUser = New FENRIZAUser
      _CurrentUser.PartyID = partyid
      _CurrentUser.RoleID = 2
      _CurrentUser.Rights = oUserSecurity.LoadRoleRights("Anonymous")
    Else
      _CurrentUser = pUser
    End If

    ' The version is read first from the DBVersion extended property on tblVersion and, when that
    ' comes back blank, from the DBVersion column; AppName is always read from the column. Any
    ' failure, including a missing tblVersion, is rethrown with the credential-free connection
    ' string, so construction fails instead of keeping the default version.
    If bGetVersionInfo Then
      Try
        Dim lsVersion As String = StringUtils.GetString(ExecuteScalar("Select value FROM fn_listextendedproperty(N'DBVersion', N'SCHEMA', N'dbo', N'TABLE', 'tblVersion', default, default)"), "").Trim
        If lsVersion = "" Then
          lsVersion = StringUtils.GetString(ExecuteScalar("SELECT DBVersion FROM tblVersion WITH(NOLOCK)"), "")
        End If
        _DBVersion.Parse(lsVersion)
        _DBVersion.AppName = StringUtils.GetString(ExecuteScalar("SELECT AppName FROM tblVersion WITH(NOLOCK)"), "")
      Catch ex As Exception
        Throw New ApplicationException("Could Not retrieve database version information. Connecting to :" & Me.GetConnectionStringSafe & " - " & ex.Message, ex)
      End Try
    End If
  End Sub
  ''' <summary>
  ''' If the query or the parse throws, the freshly constructed fenrizaVersion is returned as it is,
  ''' so callers get a value even on databases without the AppMinVersion column.
  ''' </summary>
  Public Function GetAppMinVersion() As ElvaRo.fenrizaVersion
    Dim loResponse As New ElvaRo.fenrizaVersion
    Try
      loResponse.Parse(ElvaRo.StringUtils.GetString(Me.ExecuteScalar("SELECT AppMinVersion FROM tblVersion WITH(NOLOCK)"), ""))
    Catch ex As Exception
      'Cant even find the minimum version, ignore and return default 0.0.0.0
    End Try
    Return loResponse
  End Function
  ''' <summary>
  ''' Same pattern as GetAppMinVersion, reading the WebMinVersion column instead.
  ''' </summary>
  Public Function GetWebMinVersion() As ElvaRo.fenrizaVersion
    Dim loResponse As New ElvaRo.fenrizaVersion
    Try
      loResponse.Parse(ElvaRo.StringUtils.GetString(Me.ExecuteScalar("SELECT WebMinVersion FROM tblVersion WITH(NOLOCK)"), ""))
    Catch ex As Exception
      'Cant even find the minimum version, ignore and return default 0.0.0.0
    End Try
    Return loResponse
  End Function
  ''' <summary>
  ''' Used for the ClaimsWebService
  ''' </summary>
  ''' <param name="psConnectionString"></param>
  ''' <param name="pDBPlatform"></param>
  ''' <remarks></remarks>
  Public Sub New(ByVal psConnectionString As String, ByVal pDBPlatform As PTGDBPlatform)
    MyBase.New()

    SetConnectionString(psConnectionString)
    _DBPlatform = pDBPlatform
    Dim oUserSecurity As New UserSecurity
    oUserSecurity.SetDB(Me)
    ' Transaction handling is switched off, so PushTrans and PopTrans do nothing and every command
    ' runs on its own connection. The user gets PartyID 0 and RoleID 2, but no Rights are loaded
    ' for it.
    Me.EnableTransactionHandling = False
    _CurrentUser = New FENRIZAUser
    _CurrentUser.PartyID = 0
    _CurrentUser.RoleID = 2
  End Sub

  ''' <summary>
  ''' These three nested exception types only forward a message and an inner exception to
  ''' ApplicationException.
  ''' </summary>
  Public Class NotCourtDatabaseException : Inherits ApplicationException
    Public Sub New(ByVal psMessage As String, ByVal pEx As Exception)
      MyBase.New(psMessage, pEx)
    End Sub
  End Class 'NotCourtDatabaseException

  <Obsolete("This is only for Dratarel compatability.")>
  Public Class NotDratarelDatabaseException : Inherits ApplicationException
    Public Sub New(ByVal psMessage As String, ByVal pEx As Exception)
      MyBase.New(psMessage, pEx)
    End Sub
  End Class 'NotDratarelDatabaseException

  Public Class DbConnectionFailureException : Inherits ApplicationException
    Public Sub New(ByVal psMessage As String, ByVal pEx As Exception)
      MyBase.New(psMessage, pEx)
    End Sub
  End Class 'DbConnectionFailureException

  Public Property AuditingEnabled As Boolean
    Get
      Return _AuditingEnabled
    End Get
    Set(value As Boolean)
      _AuditingEnabled = value
    End Set
  End Property
  Public ReadOnly Property DBPlatform As PTGDBPlatform
    Get
      Return _DBPlatform
    End Get
  End Property
  Public Property HideParams As Boolean
    Get
      Return _HideParams
    End Get
    Set(value As Boolean)
      _HideParams = value
    End Set
  End Property

  <Description("Gets/Sets the Command Timeout value used with creating new commands (if the interface supports it), time is in milliseconds")>
  <DefaultValue(60)>
  Public Property CommandTimeout As Integer
    Get
      Return _CommandTimeout
    End Get
    Set(value As Integer)
      _CommandTimeout = value
    End Set
  End Property

  ''' <summary>
  ''' Used for ClaimsBackUp.vb
  ''' </summary>
  ''' <param name="psConnectionString"></param>
  ''' <param name="pDBPlatform"></param>
  ''' <param name="psUserName"></param>
  ''' <param name="psPassword"></param>
  ''' <remarks></remarks>
  Public Sub New(ByVal psConnectionString As String, ByVal pDBPlatform As PTGDBPlatform, ByVal psUserName As String, ByVal psPassword As String)
    MyBase.New()

    SetConnectionString(psConnectionString)
    _DBPlatform = pDBPlatform
    Dim oUserSecurity As New UserSecurity
    oUserSecurity.SetDB(Me)
    ' A blank user name gives the same anonymous user as the first constructor, with PartyID 0.
    ' Otherwise ValidateUserInfo decides the user from the name and password. A Nothing user name
    ' throws from Trim before either branch is reached.
    If psUserName.Trim = "" Then
      _CurrentUser = New FENRIZAUser
      _CurrentUser.PartyID = 0
      _CurrentUser.RoleID = 2
      _CurrentUser.Rights = oUserSecurity.LoadRoleRights("Anonymous")
    Else
      _CurrentUser = oUserSecurity.ValidateUserInfo(psUserName, psPassword, True, False)
    End If
  End Sub
#End Region

#Region " Stats Handling "
  Public ReadOnly Property Stats As TimeStatItem
    Get
      Return _SQLStats
    End Get
  End Property
  Public ReadOnly Property LoadStats As TimeStatItem
    Get
      Return _LoadStats
    End Get
  End Property
  Public ReadOnly Property LastSQLText As String
    Get
      Return _LastCommandText
    End Get
  End Property
#End Region

#Region " Load Stack Handling "
  ''' <summary>
  ''' GetConnection attaches this handler to each connection it creates. Each move to Open adds one
  ''' to mlOpenInstances and each move to Closed subtracts one, so the counter tracks how many of
  ''' those connections are open. Other states such as Connecting or Broken leave it unchanged.
  ''' </summary>
  Private Sub Conn_StateChange(ByVal sender As Object, ByVal e As System.Data.StateChangeEventArgs)
    ' Safe to close the transaction/connection ?
    Select Case e.CurrentState
      Case System.Data.ConnectionState.Closed
        _SQLStats.mlOpenInstances -= 1
      Case System.Data.ConnectionState.Open
        _SQLStats.mlOpenInstances += 1
    End Select
  End Sub

  ''' <summary>
  ''' The load timer starts only when the stack goes from empty to one entry, so nested loads fall
  ''' inside one outer measurement. Example: PushLoad A, PushLoad B, PopLoad, PopLoad records a
  ''' single timing, when the second pop empties the stack.
  ''' </summary>
  Public Sub PushLoad(ByRef psClassName As String)
    If _LoadStack.Count = 0 Then _LoadStats.StartTimer()
    _LoadStack.PushTrans(psClassName)
    If delLoadChange IsNot Nothing Then
      delLoadChange.Invoke(_LoadStack)
    End If
  End Sub
  ''' <summary>
  ''' The timer stops only when this pop empties the stack and an item came off, and the timing is
  ''' recorded under that item's class name and push time. The delegate fires even on a pop of an
  ''' empty stack.
  ''' </summary>
  Public Function PopLoad() As PTGDBStackItem
    Dim oItem As PTGDBStackItem = _LoadStack.PopTrans
    If _LoadStack.Count = 0 AndAlso oItem IsNot Nothing Then _LoadStats.StopTimer(oItem.CurrentActiveClassName, oItem.PushTime)
    If delLoadChange IsNot Nothing Then
      delLoadChange.Invoke(_LoadStack)
    End If
    Return oItem
  End Function
  ''' <summary>
  ''' Empties every level at once without calling _LoadStats.StopTimer. LoadDataSet calls this on
  ''' failure instead of PopLoad.
  ''' </summary>
  Public Sub ClearLoadStack()
    _LoadStack.Clear()
    If delLoadChange IsNot Nothing Then
      delLoadChange.Invoke(_LoadStack)
    End If
  End Sub

#End Region

#Region " Transaction Stack Handling "
  ''' <summary>
  ''' Only the first push, on an empty stack, creates the connection and transaction; deeper pushes
  ''' just record the class name, so all nested work shares one transaction. Transaction is cleared
  ''' first because GetConnection hands back the stack's connection whenever a transaction exists,
  ''' and a fresh open connection is needed to begin this one.
  ''' </summary>
  Public Sub PushTrans(ByRef psClassName As String)
    If EnableTransactionHandling = True Then
      If _TransStack.Count = 0 Then
        _TransStack.Transaction = Nothing
        _TransStack.Connection = Me.GetConnection
        _TransStack.Transaction = _TransStack.Connection.BeginTransaction()
      End If
      _TransStack.PushTrans(psClassName)
      If delTransactionChange IsNot Nothing Then
        delTransactionChange.Invoke(_TransStack)
      End If
    End If
  End Sub
  ''' <summary>
  ''' Rollsback the transaction stack regardless of the class actions
  ''' </summary>
  Public Sub RollbackTransNow()
    ' This only calls RollBackNow and leaves _TransStack.Transaction as it is; the failure paths
    ' in the execution methods clear Transaction themselves after their rollback.
    _TransStack.RollBackNow()
  End Sub
  ''' <summary>
  ''' Returns Nothing without touching the stack when handling is off, matching PushTrans doing
  ''' nothing in that state. When this pop leaves the stack empty, Transaction is cleared so later
  ''' calls go back to opening and closing their own connections.
  ''' </summary>
  Public Function PopTrans() As PTGDBStackItem
    If EnableTransactionHandling = False Then
      Return Nothing
    End If

    Dim ReturnItem As PTGDBStackItem = _TransStack.PopTrans
    If delTransactionChange IsNot Nothing Then
      delTransactionChange.Invoke(_TransStack)
    End If
    If _TransStack.Count = 0 Then
      _TransStack.Transaction = Nothing
    End If
    Return ReturnItem
  End Function
  Public Property EnableTransactionHandling() As Boolean
    Get
      Return _EnableTransactionHandling
    End Get
    Set(ByVal Value As Boolean)
      _EnableTransactionHandling = Value
    End Set
  End Property
#End Region

#Region " User Access Handling "
  Public Property CurrentUser() As ElvaRo.FENRIZAUser
    Get
      Return _CurrentUser
    End Get
    Set(ByVal Value As ElvaRo.FENRIZAUser)
      _CurrentUser = Value
    End Set
  End Property

  Public Property CurrentAccountId() As Integer
    Get
      Return _CurrentAccountId
    End Get
    Set(ByVal Value As Integer)
      _CurrentAccountId = Value
    End Set
  End Property

  ''' <summary>
  ''' Reads through _CurrentUser, so it throws NullReferenceException after Dispose or after
  ''' CurrentUser has been set to Nothing.
  ''' </summary>
  Public ReadOnly Property Rights() As ElvaRo.FENRIZARights
    Get
      Return _CurrentUser.Rights
    End Get
  End Property
  Public Sub SetRights(ByVal pRights As FENRIZARights)
    _CurrentUser.Rights = pRights
  End Sub
#End Region

#Region " *High Level* Data Calls "
  ''' <summary>
  ''' SELECT text gets "SET NOCOUNT ON;" prepended. The check runs after ToUpper, so case does not
  ''' matter, but leading spaces do: " select ..." is left as it is. Example: "select * from t"
  ''' becomes "SET NOCOUNT ON;select * from t". The command comes from GetCommand, so it carries the
  ''' timeout and any open transaction before the command overload takes over.
  ''' </summary>
  Public Function GetDataReader(ByVal psSQLStatement As String) As DbDataReader
    Dim passCmd As DbCommand = Nothing
    Try
      If UseDataReaderLock Then
        If DataReaderLock2 Is Nothing Then
          DataReaderLock2 = New ReaderWriterLockSlim
        End If
        ' A write lock is exclusive, so while UseDataReaderLock is on, only one thread at a time
        ' can be inside this overload.
        DataReaderLock2.EnterWriteLock()
      End If
      If psSQLStatement.ToUpper.StartsWith("SELECT") Then
        psSQLStatement = "SET NOCOUNT ON;" & psSQLStatement
      End If
      passCmd = Me.GetCommand()
      passCmd.CommandText = psSQLStatement
      passCmd.CommandType = CommandType.Text
      Return GetDataReader(passCmd)
    Finally
      If UseDataReaderLock Then
        DataReaderLock2.ExitWriteLock()
      End If
      If passCmd IsNot Nothing Then passCmd.Dispose()
    End Try
  End Function

  ''' <summary>
  ''' Attaches the connection from GetConnection (the transaction's connection when one is open,
  ''' otherwise a new open one) and runs ExecuteReader with the given behavior. The connection is
  ''' not closed here because the reader still needs it; CloseDataReader, or
  ''' CommandBehavior.CloseConnection, is what closes it. A failure inside a transaction rolls back
  ''' and clears the stack before rethrowing with the SQL and parameter list.
  ''' </summary>
  Public Function GetDataReader(ByVal cmd As DbCommand, ByVal behavior As CommandBehavior) As DbDataReader
    Try
      If UseDataReaderLock Then
        If DataReaderLock Is Nothing Then
          DataReaderLock = New ReaderWriterLockSlim
        End If
        DataReaderLock.EnterWriteLock()
      End If
      Dim dr As DbDataReader = Nothing
      cmd.Connection = Me.GetConnection
      Dim dtStart As DateTime = _SQLStats.StartTimer()
      Try
        _LastCommandText = cmd.CommandText
        ' The connection only needs opening here if the caller's command arrived on a closed one;
        ' GetConnection already returns an open connection.
        If cmd.Connection.State <> ConnectionState.Open Then cmd.Connection.Open()
        dr = cmd.ExecuteReader(behavior)
      Catch ex As Exception
        If _TransStack.Transaction IsNot Nothing Then
          _TransStack.RollBackNow()
          _TransStack.Transaction = Nothing
        End If
        Throw New ApplicationException("Could not execute data reader in Mode " & System.Enum.GetName(GetType(CommandBehavior), behavior) & " - " & ex.Message & vbCrLf & "SQL: " & cmd.CommandText & vbCrLf & " Parameters: " & Me.GetParamList(cmd), ex)
      Finally
        ' The timer stops whether or not the reader opened, so failed statements are timed too.
        _SQLStats.StopTimer(cmd.CommandText, dtStart)
      End Try
      Return dr
    Finally
      If UseDataReaderLock Then
        DataReaderLock.ExitWriteLock()
      End If
    End Try
  End Function
  ''' <summary>
  ''' Uses CommandBehavior.Default, so closing the reader does not close its connection.
  ''' </summary>
  Public Function GetDataReader(ByVal cmd As DbCommand) As DbDataReader
    Try
      If UseDataReaderLock Then
        If DataReaderLock3 Is Nothing Then
          DataReaderLock3 = New ReaderWriterLockSlim
        End If
        DataReaderLock3.EnterWriteLock()
      End If
      Return GetDataReader(cmd, CommandBehavior.Default)
    Finally
      If UseDataReaderLock Then
        DataReaderLock3.ExitWriteLock()
      End If
    End Try
  End Function
  ''' <summary>
  ''' Closes and disposes the reader and sets the caller's variable to Nothing through ByRef. The
  ''' connection is closed only when no transaction is open, because inside a transaction it belongs
  ''' to _TransStack and later commands still need it.
  ''' </summary>
  Public Sub CloseDataReader(ByRef pDR As DbDataReader, ByRef pCommand As DbCommand)
    pDR.Close()
    pDR.Dispose()
    pDR = Nothing
    'Callers supplied Transaction should have been committed
    'by the caller
    If _TransStack.Transaction Is Nothing Then
      pCommand.Connection.Close()
      pCommand.Connection.Dispose()
    End If
    pCommand.Dispose()
  End Sub

  ''' <summary>
  ''' Builds a SqlCommand that carries CommandTimeout and, when the stack has an open transaction,
  ''' that transaction; the caller still attaches the connection. Only the SQL Server branch creates
  ''' a command.
  ''' </summary>
  Public Function GetCommand() As DbCommand
    Dim objDbCmd As DbCommand = Nothing

    Try
      Select Case _DBPlatform
        Case PTGDBPlatform.dbPlatformMSSQL
          objDbCmd = New SqlCommand()
          objDbCmd.CommandTimeout = Me.CommandTimeout
        Case PTGDBPlatform.dbPlatformInformix
      End Select
      If _TransStack IsNot Nothing AndAlso _TransStack.Transaction IsNot Nothing Then
        objDbCmd.Transaction = _TransStack.Transaction
      End If
    Catch ex As Exception
      Throw New ApplicationException("Could not create a database command object for DBPlatform " & _DBPlatform & ".  " & ex.Message, ex)
    End Try
    Return objDbCmd
  End Function
  ''' <summary>
  ''' SELECT text gets "SET NOCOUNT ON;" unless it contains both " AS RowNumber" and " AS
  ''' TotalRowCount"; the OrElse means a query with only one of the two markers is still prefixed.
  ''' Example: "SELECT a AS RowNumber FROM t" becomes "SET NOCOUNT ON;SELECT a AS RowNumber FROM t".
  ''' </summary>
  Public Function GetCommand(ByVal psSQL As String) As DbCommand
    Dim loCommand As DbCommand = GetCommand()
    If psSQL.ToUpper.StartsWith("SELECT") Then
      If Not psSQL.Contains(" AS RowNumber") OrElse Not psSQL.Contains(" AS TotalRowCount") Then
        psSQL = "SET NOCOUNT ON;" & psSQL
      End If
    End If

    loCommand.CommandText = psSQL
    loCommand.CommandType = CommandType.Text
    Return loCommand
  End Function

  ''' <summary>
  ''' Infers the SQL type from the runtime type of poValue, and the first matching Case wins.
  ''' Strings get Size set to their length and become Text above 8000 characters, VarChar otherwise:
  ''' a 9000-character string is sent as Text, a 20-character one as VarChar(20). Byte arrays become
  ''' Binary sized to the array. Values such as Date, Guid or Nothing match no case and keep
  ''' whatever type SqlParameter infers from Value.
  ''' </summary>
  Public Function Param(ByVal psName As String, ByVal poValue As Object) As DbParameter
    Dim loParam As DbParameter = Nothing
    Select Case _DBPlatform
      Case PTGDBPlatform.dbPlatformMSSQL
        Dim loSqlParam As New SqlParameter
        loSqlParam.ParameterName = psName
        loSqlParam.Value = poValue

        Select Case True
          Case TypeOf poValue Is String
            loSqlParam.Size = poValue.ToString.Length
            If loSqlParam.Size > 8000 Then
              loSqlParam.SqlDbType = SqlDbType.Text
            Else
              loSqlParam.SqlDbType = SqlDbType.VarChar
            End If
          Case TypeOf poValue Is Integer
            loSqlParam.SqlDbType = SqlDbType.Int
          Case TypeOf poValue Is Boolean
            loSqlParam.SqlDbType = SqlDbType.Bit
          Case TypeOf poValue Is Decimal
            loSqlParam.SqlDbType = SqlDbType.Decimal
          Case TypeOf poValue Is Int16
            loSqlParam.SqlDbType = SqlDbType.SmallInt
          Case TypeOf poValue Is Byte() 'Oracle should be a better way
            loSqlParam.SqlDbType = SqlDbType.Binary
            loSqlParam.Size = CType(poValue, Byte()).Length
          Case TypeOf poValue Is Byte
            loSqlParam.SqlDbType = SqlDbType.TinyInt
          Case TypeOf poValue Is XmlDocument
            loSqlParam.SqlDbType = SqlDbType.Xml
          Case TypeOf poValue Is Double 'Oracle should be a better way
            loSqlParam.SqlDbType = SqlDbType.Float
          Case TypeOf poValue Is Int64
            loSqlParam.SqlDbType = SqlDbType.BigInt

        End Select
        loParam = loSqlParam
      Case PTGDBPlatform.dbPlatformInformix
    End Select
    Return loParam
  End Function
  ''' <summary>
  ''' Converts poValue with CType according to pDBType and sets the matching SqlDbType, so a value
  ''' that cannot be converted throws InvalidCastException here rather than when the command runs.
  ''' Only DbType.DateTime maps an empty date to NULL: a value that CDateFromObj reads as
  ''' DateTime.MinValue is sent as DBNull. DbType members not listed, such as Guid, Binary or
  ''' Object, leave the parameter without a value.
  ''' </summary>
  Public Function Param(ByVal psName As String, ByVal poValue As Object, ByVal pDBType As DbType) As DbParameter
    Dim loParam As DbParameter = Nothing
    Select Case _DBPlatform
      Case PTGDBPlatform.dbPlatformMSSQL
        Dim loSqlParam As New SqlParameter
        loSqlParam.ParameterName = psName

        Select Case pDBType
          Case DbType.Boolean
            loSqlParam.Value = CType(poValue, Boolean)
            loSqlParam.SqlDbType = SqlDbType.Bit
          Case DbType.Byte
            loSqlParam.Value = CType(poValue, Byte)
            loSqlParam.SqlDbType = SqlDbType.TinyInt
          Case DbType.Currency
            loSqlParam.Value = CType(poValue, Decimal)
            loSqlParam.SqlDbType = SqlDbType.Money
          Case DbType.Date   'Should be smartdate Class
            loSqlParam.Value = CType(poValue, Date)
            loSqlParam.SqlDbType = SqlDbType.DateTime ' Needed to allow null dates
          Case DbType.DateTime
            If ElvaRo.Conversion.CDateFromObj(poValue) = DateTime.MinValue Then
              loSqlParam.Value = DBNull.Value
            Else
              loSqlParam.Value = CType(poValue, Date)
            End If
            loSqlParam.SqlDbType = SqlDbType.DateTime
          Case DbType.Decimal
            loSqlParam.Value = CType(poValue, Decimal)
            loSqlParam.SqlDbType = SqlDbType.Decimal
          Case DbType.Double 'Oracle only
            loSqlParam.Value = CType(poValue, Double)
            loSqlParam.SqlDbType = SqlDbType.Float
          Case DbType.Int16
            loSqlParam.Value = CType(poValue, Int16)
            loSqlParam.SqlDbType = SqlDbType.SmallInt
          Case DbType.Int32
            loSqlParam.Value = CType(poValue, Int32)
            loSqlParam.SqlDbType = SqlDbType.Int
          Case DbType.Int64
            loSqlParam.Value = CType(poValue, Int64)
            loSqlParam.SqlDbType = SqlDbType.BigInt
          Case DbType.SByte
            loSqlParam.Value = CType(poValue, SByte)
            loSqlParam.SqlDbType = SqlDbType.VarBinary
          Case DbType.Single
            loSqlParam.Value = CType(poValue, Single)
            loSqlParam.SqlDbType = SqlDbType.Float
          Case DbType.String
            loSqlParam.Value = CType(poValue, String)
            loSqlParam.SqlDbType = SqlDbType.VarChar
          Case DbType.StringFixedLength
            loSqlParam.Value = CType(poValue, String)
            loSqlParam.SqlDbType = SqlDbType.Char
          Case DbType.Time
            loSqlParam.Value = CType(poValue, Date)
            loSqlParam.SqlDbType = SqlDbType.DateTime ' Needed to allow null dates
          Case DbType.UInt16
            loSqlParam.Value = CType(poValue, UInt16)
            loSqlParam.SqlDbType = SqlDbType.SmallInt
          Case DbType.UInt32
            loSqlParam.Value = CType(poValue, UInt32)
            loSqlParam.SqlDbType = SqlDbType.Int
          Case DbType.UInt64
            loSqlParam.Value = CType(poValue, UInt64)
            loSqlParam.SqlDbType = SqlDbType.BigInt
          Case DbType.VarNumeric 'Oracle only
            loSqlParam.Value = CType(poValue, Double)
            loSqlParam.SqlDbType = SqlDbType.Decimal

        End Select
        loParam = loSqlParam
      Case PTGDBPlatform.dbPlatformInformix
    End Select
    Return loParam
  End Function

  ''' <summary>
  ''' Returns a bare SqlParameter for SQL Server and Nothing for any other platform; the named
  ''' CreateParameter overloads below build on it.
  ''' </summary>
  Public Function CreateParameter() As DbParameter
    Dim loParam As DbParameter = Nothing
    Select Case _DBPlatform
      Case PTGDBPlatform.dbPlatformMSSQL
        loParam = New SqlParameter()
    End Select
    Return loParam
  End Function

  ''' <summary>
  ''' Chooses the label SetConnectionString uses to pick a decryption routine. Any exception while
  ''' reading the CodeBase is swallowed and leaves cBenchMark in place. The Trim and empty check
  ''' afterwards fall back to cBenchMark if the label ends up blank.
  ''' </summary>
  Private Shared Function GetCallingAssemblyName() As String
    Dim lsReturnName As String = cBenchMark
    Try
      'Check to make sure running at local - including the overwrite situation
      Dim lsRootFolder As String = If(System.Reflection.Assembly.GetExecutingAssembly.CodeBase, "").ToLower
      ' The match is on the lower-cased CodeBase path of this assembly, not the caller's. Any
      ' path containing "dratarel" or "excise" selects cDratarelExcise, and anything else stays
      ' cBenchMark.
      If lsRootFolder.Contains("dratarel") Or lsRootFolder.Contains("excise") Then
        lsReturnName = cDratarelExcise
      End If
    Catch
    End Try
    lsReturnName = lsReturnName.Trim
    If lsReturnName = String.Empty Then lsReturnName = cBenchMark
    Return lsReturnName
  End Function

  ''' <summary>
  ''' A string that begins with the three characters *E* is treated as encrypted: Substring(3,
  ''' Length - 3) drops them and the rest goes to the Encryption64 routine that matches
  ''' GetCallingAssemblyName's label. Example: "*E*xyz" hands "xyz" to the decrypt call. Any other
  ''' string is stored as given, and a Nothing string throws from StartsWith.
  ''' </summary>
  Public Sub SetConnectionString(ByVal psString As String)
    ' The first database given a connection is the shared parent of the classes over the older
    ' collection base (FENRIZACollectionGlobals.DataBase_Parent).
    If DataBase_Parent Is Nothing Then DataBase_Parent = Me
    If psString.StartsWith("*E*") Then
      Dim lsAssemblyName As String = GetCallingAssemblyName()
      If lsAssemblyName = cDratarelExcise Or lsAssemblyName = cBenchDratarelExcise Then
        _ConnectionString = FENRIZA.Shared.Utilities.Encryption64.Decrypt_DratarelExcise(psString.Substring(3, psString.Length - 3))
      End If
      If lsAssemblyName = cBenchMark Then
        _ConnectionString = FENRIZA.Shared.Utilities.Encryption64.Decrypt(psString.Substring(3, psString.Length - 3))
      End If
    Else
      _ConnectionString = psString
    End If
  End Sub
  Public ReadOnly Property ConnectionString As String
    Get
      Return _ConnectionString
    End Get
  End Property

  ''' <summary>
  ''' Inside a transaction this returns the connection held by _TransStack, already open, and
  ''' callers must not close it. Otherwise it opens a new SqlConnection and ownership passes to the
  ''' caller. The StateChange handler is attached before Open so that this first opening is counted
  ''' in _SQLStats. A failure is rethrown with GetConnectionStringSafe, which leaves out the user
  ''' and password.
  ''' </summary>
  Public Function GetConnection() As DbConnection
    Dim objConnect As DbConnection = Nothing
    If _TransStack.Transaction IsNot Nothing Then Return CType(_TransStack.Connection, DbConnection)
    Try
      Select Case _DBPlatform
        Case PTGDBPlatform.dbPlatformMSSQL
          objConnect = New SqlConnection(_ConnectionString)
        Case PTGDBPlatform.dbPlatformInformix
      End Select
      ' Count state so we dont lose the open transaction connection when we close a ctive data readers
      AddHandler objConnect.StateChange, AddressOf Conn_StateChange
      objConnect.Open()
    Catch ex As Exception
      Throw New ApplicationException("Could not Open Database Connection. (" & Me.GetConnectionStringSafe & " user/password not shown)." & System.Environment.NewLine & ex.Message, ex)
    End Try
    Return objConnect
  End Function

  ''' <summary>
  ''' Calls stored procedure spInsertRecord with the current user's PartyID as CreateByUserID and
  ''' the table name, and returns the scalar it yields as an Integer. ExecuteScalar closes the
  ''' connection afterwards when no transaction is open. Any failure, including one from CInt, rolls
  ''' back an open transaction stack before the rethrow.
  ''' </summary>
  Public Function CreateRecordReturnID(ByVal TableName As String) As Integer
    Dim loCmd As DbCommand = GetCommand()
    Dim lId As Integer
    Try
      loCmd.CommandType = CommandType.StoredProcedure
      loCmd.CommandText = "spInsertRecord"
      loCmd.Connection = GetConnection()
      If _TransStack.Transaction IsNot Nothing Then loCmd.Transaction = _TransStack.Transaction

      Dim lUserParam As DbParameter = loCmd.CreateParameter

      lUserParam.Value = CurrentUser.PartyID
      lUserParam.ParameterName = "CreateByUserID"
      lUserParam.DbType = DbType.Int32
      loCmd.Parameters.Add(lUserParam)

      Dim lTableParam As DbParameter = loCmd.CreateParameter

      lTableParam.Value = TableName
      lTableParam.ParameterName = "TableName"
      lTableParam.DbType = DbType.String
      loCmd.Parameters.Add(lTableParam)
      lId = CInt(Me.ExecuteScalar(loCmd))
    Catch ex As Exception
      If _TransStack.Transaction IsNot Nothing Then
        _TransStack.RollBackNow()
        _TransStack.Transaction = Nothing
      End If
      Throw New ApplicationException("Could not create new record for " & TableName & " using " & loCmd.CommandText & " - " & ex.Message, ex)
    End Try
    Return lId
  End Function


  ''' <summary>
  ''' Gives the command a connection when it has none and opens it if it is closed. cn keeps a
  ''' reference only when this method did the opening, so the Finally closes what was opened here
  ''' and leaves alone a connection that arrived open. On success with no transaction open, the
  ''' connection is also closed and disposed, and the command is disposed before the value is
  ''' returned.
  ''' </summary>
  Public Function ExecuteScalar(ByVal pDbCmd As DbCommand) As Object
    If pDbCmd.Connection Is Nothing Then
      pDbCmd.Connection = Me.GetConnection
    End If
    Dim cn As DbConnection = pDbCmd.Connection
    If cn.State <> ConnectionState.Open Then
      cn.Open()
    Else
      cn = Nothing
    End If
    If _TransStack.Transaction IsNot Nothing Then
      pDbCmd.Transaction = _TransStack.Transaction
    End If
    _LastCommandText = pDbCmd.CommandText
    Dim dtStart As DateTime = _SQLStats.StartTimer
    Try
      Dim loReturnVal As Object = pDbCmd.ExecuteScalar
      'Callers supplied Transaction should have been committed
      'by the caller
      If _TransStack.Transaction Is Nothing Then
        pDbCmd.Connection.Close()
        pDbCmd.Connection.Dispose()
      End If
      pDbCmd.Dispose()
      Return loReturnVal
    Catch ex As Exception
      ' A failure inside a transaction rolls back all work done since the first PushTrans and
      ' clears Transaction, so the next call gets a fresh connection with no transaction.
      If _TransStack.Transaction IsNot Nothing Then
        _TransStack.RollBackNow()
        _TransStack.Transaction = Nothing
      End If
      Throw New ApplicationException("Could not Execute Command Scalar " & ex.Message & vbCrLf & "SQL: " & _LastCommandText & vbCrLf & " Parameters: " & Me.GetParamList(pDbCmd) & " - " & ex.Message, ex)
    Finally
      Me._SQLStats.StopTimer(_LastCommandText, dtStart)
      If cn IsNot Nothing Then cn.Close()
    End Try
  End Function

  ''' <summary>
  ''' Wraps the single name/value pair in a list and delegates to the list overload.
  ''' </summary>
  Public Function ExecuteScalarProcedure(ByVal procedureName As String, ByVal parameterName As String, ByVal parameterValue As Object) As Object
    Dim params As New List(Of KeyValuePair(Of String, Object))
    params.Add(New KeyValuePair(Of String, Object)(parameterName, parameterValue))
    Return ExecuteScalarProcedure(procedureName, params)
  End Function

  Public Function ExecuteScalarProcedure(ByVal procedureName As String, ByVal parameters As List(Of KeyValuePair(Of String, Object))) As Object
    Dim loReturnVal As Object = Nothing
    Using loCmd As DbCommand = GetCommand()
      loCmd.CommandText = procedureName
      loCmd.CommandType = CommandType.StoredProcedure
      loCmd.Connection = GetConnection()

      If parameters IsNot Nothing AndAlso parameters.Count > 0 Then
        Dim lParamName As String = String.Empty
        For Each item In parameters
          If Not item.Key.StartsWith("@") Then
            lParamName = String.Format("@{0}", item.Key)
          Else
            lParamName = item.Key
          End If
          loCmd.Parameters.Add(New SqlParameter(lParamName, item.Value))
        Next
      End If

      If _TransStack.Transaction IsNot Nothing Then
        loCmd.Transaction = _TransStack.Transaction
      End If

      loReturnVal = ExecuteScalar(loCmd)
      loCmd.Dispose()
    End Using
    Return loReturnVal
  End Function

  ''' <summary>
  ''' Generates and executes command based on a sql command text passed in.
  ''' </summary>
  ''' <param name="psSQLCommand"></param>
  ''' <returns>Object representing the requested value from the database table.</returns>
  Public Function ExecuteScalar(ByVal psSQLCommand As String) As Object
    Dim loReturnVal As Object = Nothing
    ' The command comes from the argument-less GetCommand, so unlike GetCommand(psSQL) no "SET
    ' NOCOUNT ON;" is prepended and the text runs exactly as given.
    Using loCmd As DbCommand = Me.GetCommand
      loCmd.Connection = Me.GetConnection
      If _TransStack.Transaction IsNot Nothing Then loCmd.Transaction = _TransStack.Transaction
      loCmd.CommandText = psSQLCommand
      loReturnVal = ExecuteScalar(loCmd)
      loCmd.Dispose()
    End Using
    Return loReturnVal
  End Function

  Public Function ExecuteScalarInsert(ByVal psSQLCommand As String) As Integer
    Dim loCmd As DbCommand = GetCommand()
    Dim liReturnVal As Integer = 0

    loCmd.Connection = Me.GetConnection
    If _TransStack.Transaction IsNot Nothing Then loCmd.Transaction = _TransStack.Transaction
    loCmd.CommandText = psSQLCommand
    _LastCommandText = loCmd.CommandText
    Dim iStart As DateTime = _SQLStats.StartTimer
    Try
      loCmd.ExecuteNonQuery()
    Catch ex As Exception
      If _TransStack.Transaction IsNot Nothing Then
        _TransStack.RollBackNow()
        _TransStack.Transaction = Nothing
      End If
      Throw New ApplicationException("Could not Execute Insert " & ex.Message & vbCrLf & "SQL: " & _LastCommandText & vbCrLf & " Parameters: " & Me.GetParamList(loCmd) & " - " & ex.Message, ex)
    Finally
      Me._SQLStats.StopTimer(_LastCommandText, iStart)
    End Try

    iStart = _SQLStats.StartTimer
    Try
      ' The insert's text is replaced but _LastCommandText is not updated, so the timer entry and
      ' any error message for this step still show the insert SQL.
      loCmd.CommandText = "SELECT @@IDENTITY"
      liReturnVal = ElvaRo.Conversion.CIntFromObj(loCmd.ExecuteScalar)
    Catch ex As Exception
      If _TransStack.Transaction IsNot Nothing Then
        _TransStack.RollBackNow()
        _TransStack.Transaction = Nothing
      End If
      Throw New ApplicationException("Could not get Identity " & ex.Message & vbCrLf & "SQL: " & _LastCommandText & vbCrLf & " Parameters: " & Me.GetParamList(loCmd) & " - " & ex.Message, ex)
    Finally
      Me._SQLStats.StopTimer(_LastCommandText, iStart)
    End Try


    'Callers supplied Transaction should have been committed
    'by the caller
    If _TransStack.Transaction Is Nothing Then
      loCmd.Connection.Close()
      loCmd.Connection.Dispose()
    End If
    loCmd.Dispose()
    Return liReturnVal
  End Function

  Public Function ExecuteScalarInsert(ByVal psSQLCommand As String, ByVal params As List(Of KeyValuePair(Of String, Object))) As Integer
    Dim loCmd As DbCommand = GetCommand()
    Dim liReturnVal As Integer = 0

    loCmd.Connection = Me.GetConnection
    If _TransStack.Transaction IsNot Nothing Then loCmd.Transaction = _TransStack.Transaction
    loCmd.CommandText = psSQLCommand
    Dim lParam As DbParameter
    For Each loParamItem In params
      If String.Equals(loParamItem.Key, "@PackageSubmitted", StringComparison.CurrentCultureIgnoreCase) OrElse String.Equals(loParamItem.Key, "@RecordXML", StringComparison.CurrentCultureIgnoreCase) Then
        lParam = Me.CreateParameter(loParamItem.Key)
        If loParamItem.Value.ToString.Length > 0 Then
          ' With XmlResolver set to Nothing, the reader resolves no external entities or DTDs
          ' while the XML is read.
          lParam.Value = New System.Data.SqlTypes.SqlXml(New XmlTextReader(loParamItem.Value.ToString, XmlNodeType.Document, Nothing) With {.XmlResolver = Nothing})
        Else
          lParam.Value = DBNull.Value
        End If
      ElseIf TypeOf (loParamItem.Value) Is String AndAlso String.Equals(loParamItem.Value.ToString, "~|NULL|~", StringComparison.CurrentCultureIgnoreCase) Then
        lParam = Me.CreateParameter(loParamItem.Key)
        lParam.Value = DBNull.Value
      Else
        lParam = Me.CreateParameter(loParamItem.Key)
        lParam.Value = loParamItem.Value
      End If

      loCmd.Parameters.Add(lParam)
    Next
    _LastCommandText = loCmd.CommandText

    Dim iStart As DateTime = _SQLStats.StartTimer
    Try
      loCmd.ExecuteNonQuery()
    Catch ex As Exception
      If _TransStack.Transaction IsNot Nothing Then
        _TransStack.RollBackNow()
        _TransStack.Transaction = Nothing
      End If
      Throw New ApplicationException("Could not Execute Insert " & ex.Message & vbCrLf & "SQL: " & _LastCommandText & vbCrLf & " Parameters: " & Me.GetParamList(loCmd) & " - " & ex.Message, ex)
    Finally
      Me._SQLStats.StopTimer(_LastCommandText, iStart)
    End Try

    iStart = _SQLStats.StartTimer
    Try
      loCmd.CommandText = "SELECT @@IDENTITY"
      liReturnVal = ElvaRo.Conversion.CIntFromObj(loCmd.ExecuteScalar)
    Catch ex As Exception
      If _TransStack.Transaction IsNot Nothing Then
        _TransStack.RollBackNow()
        _TransStack.Transaction = Nothing
      End If
      Throw New ApplicationException("Could not get Identity " & ex.Message & vbCrLf & "SQL: " & _LastCommandText & vbCrLf & " Parameters: " & Me.GetParamList(loCmd) & " - " & ex.Message, ex)
    Finally
      Me._SQLStats.StopTimer(_LastCommandText, iStart)
    End Try


    'Callers supplied Transaction should have been committed
    'by the caller
    If _TransStack.Transaction Is Nothing Then
      loCmd.Connection.Close()
      loCmd.Connection.Dispose()
    End If
    loCmd.Dispose()
    Return liReturnVal
  End Function
  ''' <summary>
  ''' Follows the same connection rules as ExecuteScalar(DbCommand): it opens only if needed, closes
  ''' what it opened, and closes and disposes the connection on success when no transaction is open.
  ''' The result is ExecuteNonQuery's rows-affected count, which SqlClient reports as -1 when the
  ''' statement returns no count, for example under SET NOCOUNT ON.
  ''' </summary>
  Public Function ExecuteNonQuery(ByVal pdbCmd As DbCommand) As Integer
    Dim loReturnVal As Integer = 0
    If pdbCmd.Connection Is Nothing Then
      pdbCmd.Connection = Me.GetConnection
    End If
    Dim cn As DbConnection = pdbCmd.Connection
    If cn.State <> ConnectionState.Open Then
      cn.Open()
    Else
      cn = Nothing
    End If
    If _TransStack.Transaction IsNot Nothing Then
      pdbCmd.Transaction = _TransStack.Transaction
    End If
    Dim dtStart As DateTime = _SQLStats.StartTimer
    _LastCommandText = pdbCmd.CommandText
    Try
      loReturnVal = pdbCmd.ExecuteNonQuery()
      'Callers supplied Transaction should have been committed
      'by the caller
      If _TransStack.Transaction Is Nothing Then
        pdbCmd.Connection.Close()
        pdbCmd.Connection.Dispose()
      End If
      pdbCmd.Dispose()
    Catch ex As Exception
      If _TransStack.Transaction IsNot Nothing Then
        _TransStack.RollBackNow()
        _TransStack.Transaction = Nothing
      End If
      Throw New ApplicationException("Could not Execute Command NonQuery " & ex.Message & vbCrLf & "SQL: " & _LastCommandText & vbCrLf & " Parameters: " & Me.GetParamList(pdbCmd), ex)
    Finally
      Me._SQLStats.StopTimer(_LastCommandText, dtStart)
      If cn IsNot Nothing Then cn.Close()
    End Try
    Return loReturnVal
  End Function

  ''' <summary>
  ''' Builds each parameter with CreateParameter(key), applies the same XML and "~|NULL|~" rules as
  ''' ExecuteScalarInsert, and runs the command through ExecuteNonQuery(DbCommand). A Nothing params
  ''' list throws from the For Each.
  ''' </summary>
  Public Function ExecuteNonQuery(ByVal psSQLCommand As String, ByVal params As List(Of KeyValuePair(Of String, Object))) As Integer
    Dim pCmd As DbCommand = Me.GetCommand
    pCmd.Connection = Me.GetConnection
    If _TransStack.Transaction IsNot Nothing Then pCmd.Transaction = _TransStack.Transaction
    pCmd.CommandText = psSQLCommand
    Dim loParamItem As KeyValuePair(Of String, Object)
    Dim lParam As DbParameter

    For Each loParamItem In params
      lParam = Me.CreateParameter(loParamItem.Key)
      If String.Equals(loParamItem.Key, "@PackageSubmitted", StringComparison.CurrentCultureIgnoreCase) OrElse String.Equals(loParamItem.Key, "@RecordXML", StringComparison.CurrentCultureIgnoreCase) Then
        If loParamItem.Value.ToString.Length > 0 Then
          lParam.Value = New System.Data.SqlTypes.SqlXml(New XmlTextReader(loParamItem.Value.ToString, XmlNodeType.Document, Nothing) With {.XmlResolver = Nothing})
        Else
          lParam.Value = DBNull.Value
        End If
      ElseIf TypeOf (loParamItem.Value) Is String AndAlso String.Equals(loParamItem.Value.ToString, "~|NULL|~", StringComparison.CurrentCultureIgnoreCase) Then
        lParam.Value = DBNull.Value
      Else
        lParam.Value = loParamItem.Value
      End If
      pCmd.Parameters.Add(lParam)
    Next

    Dim myresult As Integer = Me.ExecuteNonQuery(pCmd)
    pCmd.Dispose()
    Return myresult
  End Function

  ''' <summary>
  ''' Don't use unless in Excise .Net or Dratarel
  ''' </summary>
  ''' <param name="pdbCmd">preconfigured db command</param>
  ''' <returns>Number of rows affected</returns>

  <Obsolete("This is to be used only for Excise and Dratarel.")> _
  Public Function ExecuteNonQueryNoFail(ByVal pdbCmd As DbCommand) As Integer
    ' Differs from ExecuteNonQuery(DbCommand) on failure: an open transaction is neither rolled
    ' back nor cleared. When no transaction is open, the connection and command are closed and
    ' disposed before the wrapped exception is thrown. It never opens a closed connection itself.
    Dim loReturnVal As Integer = 0

    If pdbCmd.Connection Is Nothing Then
      pdbCmd.Connection = Me.GetConnection
    End If

    If _TransStack.Transaction IsNot Nothing Then
      pdbCmd.Transaction = _TransStack.Transaction
    End If
    Dim dtStart As DateTime = _SQLStats.StartTimer
    _LastCommandText = pdbCmd.CommandText
    Try
      loReturnVal = pdbCmd.ExecuteNonQuery()
      'Callers supplied Transaction should have been committed
      'by the caller
      If _TransStack.Transaction Is Nothing Then
        pdbCmd.Connection.Close()
        pdbCmd.Connection.Dispose()
      End If
      pdbCmd.Dispose()

    Catch ex As Exception

      'See if we can close the connection and then dispose of it
      If _TransStack.Transaction Is Nothing Then
        pdbCmd.Connection.Close()
        pdbCmd.Connection.Dispose()
      End If
      pdbCmd.Dispose()
      Throw New ApplicationException("Could not Execute Command NonQuery " & ex.Message & vbCrLf & "SQL: " & _LastCommandText & vbCrLf & " Parameters: " & Me.GetParamList(pdbCmd), ex)

    Finally
      Me._SQLStats.StopTimer(_LastCommandText, dtStart)
    End Try

    Return loReturnVal
  End Function

  ''' <summary>
  ''' Don't use unless in Excise .Net or Dratarel
  ''' </summary>
  ''' <param name="psSQLCommand"></param>
  ''' <returns>Number of rows affected</returns>

  <Obsolete("This is to be used only for Excise and Dratarel.")> _
  Public Function ExecuteNonQueryNoFail(ByVal psSQLCommand As String) As Integer
    ' Runs the text through ExecuteNonQueryNoFail with no "SET NOCOUNT ON;" prefix, enlisted in
    ' the open transaction when there is one.
    Dim pCmd As DbCommand = Me.GetCommand
    pCmd.Connection = Me.GetConnection
    If _TransStack.Transaction IsNot Nothing Then pCmd.Transaction = _TransStack.Transaction
    pCmd.CommandText = psSQLCommand

    Dim myresult As Integer = Me.ExecuteNonQueryNoFail(pCmd)

    pCmd.Dispose()

    Return myresult
  End Function

  ''' <summary>
  ''' Generates and executes command based on a sql command text passed in.
  ''' </summary>
  ''' <param name="psSQLCommand">Text needed to generate SQL command</param>
  ''' <returns>Number of rows affected</returns>
  Public Function ExecuteNonQuery(ByVal psSQLCommand As String) As Integer
    ' Command comes from GetCommand with no NOCOUNT prefix and is enlisted in any open
    ' transaction. ExecuteNonQuery(DbCommand) then runs it, disposes it, and closes its connection
    ' when no transaction is open.
    Dim pCmd As DbCommand = Me.GetCommand
    pCmd.Connection = Me.GetConnection
    If _TransStack.Transaction IsNot Nothing Then pCmd.Transaction = _TransStack.Transaction
    pCmd.CommandText = psSQLCommand

    Dim myResult As Integer = Me.ExecuteNonQuery(pCmd)

    pCmd.Dispose()

    Return myResult
  End Function

  ''' <summary>
  ''' Wraps the single name/value pair in a list and delegates to the list overload.
  ''' </summary>
  Public Function ExecuteNonQueryProcedure(ByVal procedureName As String, ByVal parameterName As String, ByVal parameterValue As Object) As Integer
    Dim loItem As New KeyValuePair(Of String, Object)(parameterName, parameterValue)
    Dim params As New List(Of KeyValuePair(Of String, Object))
    params.Add(loItem)
    Return ExecuteNonQueryProcedure(procedureName, params)
  End Function

  ''' <summary>
  ''' Runs the command directly instead of through ExecuteNonQuery(DbCommand), so SQL timing,
  ''' _LastCommandText and the rollback of an open transaction on failure do not happen here; the
  ''' Using disposes only the command.
  ''' </summary>
  Public Function ExecuteNonQueryProcedure(ByVal procedureName As String, ByVal parameters As List(Of KeyValuePair(Of String, Object))) As Integer
    Dim loReturnVal As Integer = Nothing
    Using loCmd As DbCommand = CreateProcedureWithParameters(procedureName, parameters)
      loReturnVal = loCmd.ExecuteNonQuery()
    End Using
    Return loReturnVal
  End Function

  ''' <summary>
  ''' Builds a stored-procedure command on a connection from GetConnection, adds @ to any key that
  ''' lacks it, and enlists the open transaction. parameters.Count is LINQ's Count over the
  ''' IEnumerable, so both a ParamArray and a list work; Nothing or an empty sequence adds no
  ''' parameters.
  ''' </summary>
  Private Function CreateProcedureWithParameters(ByVal procedureName As String, ByVal parameters As IEnumerable(Of KeyValuePair(Of String, Object))) As DbCommand
    Dim loCmd As DbCommand = GetCommand()
    loCmd.CommandText = procedureName
    loCmd.CommandType = CommandType.StoredProcedure
    loCmd.Connection = GetConnection()

    If parameters IsNot Nothing AndAlso parameters.Count > 0 Then
      Dim lParamName As String = String.Empty

      Using loEnumerator = parameters.GetEnumerator()
        Dim item As KeyValuePair(Of String, Object)
        While loEnumerator.MoveNext()
          item = loEnumerator.Current

          If Not item.Key.StartsWith("@") Then
            lParamName = String.Format("@{0}", item.Key)
          Else
            lParamName = item.Key
          End If
          loCmd.Parameters.Add(New SqlParameter(lParamName, item.Value))
        End While
      End Using
    End If

    If _TransStack.Transaction IsNot Nothing Then
      loCmd.Transaction = _TransStack.Transaction
    End If

    Return loCmd
  End Function

  ''' <summary>
  ''' Reads columnName from each row and keeps only values whose runtime type is R, so DBNull and
  ''' values of other types are skipped rather than converted. Example: with R = Integer and rows 5,
  ''' NULL, 7 the result is {5, 7}, while a bigint column gives an empty list because Int64 is not
  ''' Integer. The Using closes the reader after the loop.
  ''' </summary>
  Public Function ExecuteProcedureOfList(Of R)(ByVal procedureName As String, ByVal columnName As String, ByVal ParamArray parameters As KeyValuePair(Of String, Object)()) As List(Of R)
    Using loReader As DbDataReader = ExecuteProcedure(procedureName, parameters)
      Dim loReturnList As New List(Of R)
      While loReader.Read
        If loReader(columnName) IsNot Nothing AndAlso TypeOf loReader(columnName) Is R Then
          loReturnList.Add(loReader(columnName))
        End If
      End While
      Return loReturnList
    End Using
  End Function


  ''' <summary>
  ''' Hands a connection from GetConnection to Dapper's Query, which maps result columns to R by
  ''' name and binds the public properties of parameter as @-named parameters. Dapper buffers
  ''' results by default, so the sequence is fully read when this returns.
  ''' </summary>
  Public Function ExecuteQueryOfEnumerable(Of R)(ByVal queryText As String, ByVal parameter As Object) As IEnumerable(Of R)
    Dim loDbConnection As System.Data.IDbConnection = GetConnection()
    Return Global.Dapper.SqlMapper.Query(Of R)(loDbConnection, queryText, parameter)
  End Function

  ''' <summary>
  ''' Runs the command built by CreateProcedureWithParameters and returns its reader; the Using
  ''' disposes the command as the method returns.
  ''' </summary>
  Public Function ExecuteProcedure(ByVal procedureName As String, ByVal ParamArray parameters As KeyValuePair(Of String, Object)()) As DbDataReader
    Using loCmd As DbCommand = CreateProcedureWithParameters(procedureName, parameters)
      Return loCmd.ExecuteReader()
    End Using
  End Function

  ''' <summary>
  ''' Returns a SqlDataAdapter for SQL Server and Nothing for other platforms; LoadDataSet uses the
  ''' result directly.
  ''' </summary>
  Public Function GetDataAdapter() As DbDataAdapter
    Dim factoryAdapter As DbDataAdapter = Nothing

    Select Case _DBPlatform
      Case PTGDBPlatform.dbPlatformMSSQL
        factoryAdapter = New SqlDataAdapter()
      Case PTGDBPlatform.dbPlatformOracle
    End Select

    'default
    Return factoryAdapter
  End Function
  ''' <summary>
  ''' Fills dataSet from command, one result set per entry in tableNames, after checking that the
  ''' list exists, is not empty and has no blank entry. The work runs inside a PushLoad/PopLoad pair
  ''' named after the command text. On success, the connection is closed when no transaction is open
  ''' and the command is disposed. On failure, the whole load stack is cleared, an open transaction
  ''' is rolled back and cleared, and the error is rethrown with the SQL and parameters.
  ''' </summary>
  Public Sub LoadDataSet(ByVal command As DbCommand,
                         ByVal dataSet As DataSet,
                         ByVal tableNames As String(),
                         Optional ByVal pbGetSchema As Boolean = False)
    ' validate command against dataset and tableNames mapping list
    If tableNames Is Nothing Then
      Throw New ArgumentNullException("tableNames")
    End If
    If tableNames.Length = 0 Then
      Throw New ArgumentException("The Table Name Array is Empty", "tableNames")
    End If
    If command.Connection Is Nothing Then
      command.Connection = Me.GetConnection
    End If

    For index As Integer = 0 To tableNames.Length - 1
      If String.IsNullOrEmpty(tableNames(index)) Then
        Throw New ArgumentException("Table Name Null or Blank", "tableNames[" & index & "]")
      End If
      ' The net effect leaves index unchanged. Interlocked.Increment raises index by one and
      ' returns the new value, then index - 1 is read after that raise, so Min picks the old
      ' value. Example: at index 0, Increment gives 1, index - 1 gives 0, and 0 is stored back
      ' before the For moves on to 1.
      index = Math.Min(System.Threading.Interlocked.Increment(index), index - 1)
    Next

    ' Create the DataAdapter & DataReader
    Dim adapter As DbDataAdapter = GetDataAdapter()

    Using adapter
      'Create Load Stack
      Dim lsLoadName As String = "GetDataSet - " & ElvaRo.StringUtils.GetString(command.CommandText, "")
      PushLoad(lsLoadName)
      adapter.SelectCommand = command
      Try

        Dim defaultTableName As String = "Table"

        ' The adapter names result sets Table, Table1, Table2 and so on, and each is mapped to the
        ' caller's name at the same position. Example: tableNames {"Orders", "Lines"} maps Table
        ' to Orders and Table1 to Lines.
        For index As Integer = 0 To tableNames.Length - 1
          Dim tablename As String = CStr(IIf(index = 0, defaultTableName, defaultTableName & index.ToString()))
          ' Add table maps
          adapter.TableMappings.Add(tablename, tableNames(index))
          ' This is the same self-cancelling step as in the validation loop above, so each mapping
          ' is added once.
          index = Math.Min(System.Threading.Interlocked.Increment(index), index - 1)
        Next
        _LastCommandText = command.CommandText

        ' AddWithKey makes Fill also load primary-key and column constraint information into the
        ' tables it creates.
        If pbGetSchema = True Then
          adapter.MissingSchemaAction = MissingSchemaAction.AddWithKey
        End If
        ' Fill opens the connection itself if it is closed and restores that state afterwards;
        ' here the connection normally arrives already open from GetConnection.
        adapter.Fill(dataSet)
        'Callers supplied Transaction should have been committed
        'by the caller
        If _TransStack.Transaction Is Nothing Then
          command.Connection.Close()
        End If
        command.Dispose()
      Catch ex As Exception
        ' ClearLoadStack empties every level, including entries pushed by callers further out. The
        ' PopLoad after the Try is never reached on this path because the Catch rethrows.
        ClearLoadStack()
        'Rollback the Transaction
        If _TransStack.Transaction IsNot Nothing Then
          _TransStack.RollBackNow()
          _TransStack.Transaction = Nothing
        End If
        Throw New ApplicationException("Command Failed on Getting DataSet " & ex.Message & vbCrLf & "SQL:" & vbCrLf & command.CommandText & vbCrLf & "Parameters: " & Me.GetParamList(command), ex)
      End Try
      'End Load Stack
      PopLoad()
    End Using
  End Sub
  ''' <summary>
  ''' Formats the command's parameters as name="value" pairs joined by ", " for error messages. A
  ''' single Byte prints as (Binary Data), and any value whose text starts with &lt; prints as (XML
  ''' Data). Other values are quoted with inner quotes doubled, so a"b prints as "a""b".
  ''' </summary>
  Public Function GetParamList(ByVal ptCmd As DbCommand) As String
    Dim sParams As New Text.StringBuilder
    Dim p As DbParameter
    For Each p In ptCmd.Parameters
      If sParams.Length > 0 Then sParams.Append(", ")
      sParams.Append(p.ParameterName)
      sParams.Append("=")
      If TypeOf (p.Value) Is Byte Then ' Replace Bytes With a message
        sParams.Append("(Binary Data)")
      ElseIf p.Value.ToString.StartsWith("<") Then ' Replace XML
        sParams.Append("(XML Data)")
      Else
        sParams.Append(Chr(34))
        sParams.Append(ElvaRo.StringUtils.GetString(p.Value, "").Replace(Chr(34), Chr(34) & Chr(34)))
        sParams.Append(Chr(34))
      End If
    Next
    Return sParams.ToString
  End Function


  ''' <summary>
  ''' Adds an input parameter with no value; ConfigureParameter turns the Nothing into DBNull.
  ''' </summary>
  Public Sub AddInParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType)
    AddParameter(command, name, dbType, ParameterDirection.Input, [String].Empty, DataRowVersion.Default, Nothing)
  End Sub
  ' for backward compatibility
  Public Sub AddInParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal value As Object)
    AddParameter(command, name, dbType, ParameterDirection.Input, [String].Empty, DataRowVersion.Default, value)
  End Sub

  ' for backward compatibility
  Public Sub AddInParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion)
    ' This overload marks the parameter nullable and binds it to sourceColumn and sourceVersion,
    ' which a DataAdapter uses to read each row's value when the command is one of its update
    ' commands.
    AddParameter(command, name, dbType, 0, ParameterDirection.Input, True, 0, 0, sourceColumn, sourceVersion, Nothing)
  End Sub


  ''' <summary>
  ''' Every AddParameter and AddInParameter overload ends here: it builds a configured parameter
  ''' through CreateParameter and appends it to the command.
  ''' </summary>
  Public Overridable Sub AddParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal Nullable As Boolean, ByVal precision As Byte, ByVal scale As Byte, _
          ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion, ByVal value As Object)
    Dim parameter As DbParameter = CreateParameter(name, dbType, size, direction, Nullable, precision, scale, sourceColumn, sourceVersion, value)
    command.Parameters.Add(parameter)
  End Sub


  Public Sub AddParameter(ByVal command As DbCommand, ByVal name As String, ByVal dbType As DbType, ByVal direction As ParameterDirection, ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion, ByVal value As Object)
    AddParameter(command, name, dbType, 0, direction, False, 0, 0, sourceColumn, sourceVersion, value)
  End Sub


  ''' <summary>
  ''' Creates the parameter with its name passed through BuildParameterName, then sets every other
  ''' property through ConfigureParameter.
  ''' </summary>
  Protected Function CreateParameter(ByVal name As String, ByVal dbType As DbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal Nullable As Boolean, _
          ByVal precision As Byte, ByVal scale As Byte, ByVal sourceColumn As String, ByVal sourceVersion As DataRowVersion, ByVal value As Object) As DbParameter
    Dim loParam As DbParameter = CreateParameter(name)
    ConfigureParameter(loParam, name, dbType, size, direction, Nullable, precision, scale, sourceColumn, sourceVersion, value)
    Return loParam
  End Function


  Protected Function CreateParameter(ByVal name As String) As DbParameter
    Dim loParam As DbParameter = CreateParameter()
    loParam.ParameterName = BuildParameterName(name)
    Return loParam
  End Function


  ''' <summary>
  ''' Every platform falls into Case Else and keeps the name unchanged; because the method is
  ''' Overridable, a subclass can change the naming here.
  ''' </summary>
  Public Overridable Function BuildParameterName(ByVal name As String) As String
    Dim uniqueParameterName As String
    Select Case _DBPlatform
      Case Else
        uniqueParameterName = name
    End Select
    Return uniqueParameterName
  End Function


  ''' <summary>
  ''' Copies the arguments onto the parameter, mapping Nothing to DBNull so the provider sends NULL.
  ''' IIf evaluates both branches, which is harmless here because neither has side effects. A Size
  ''' of 0 lets the provider size variable-length values from the value itself.
  ''' </summary>
  Protected Overridable Sub ConfigureParameter(ByVal param As DbParameter, ByVal name As String, ByVal dbType As DbType, ByVal size As Integer, ByVal direction As ParameterDirection, ByVal Nullable As Boolean, _
          ByVal precision As Byte, ByVal scale As Byte, ByVal sourceColumn As String, _
          ByVal sourceVersion As DataRowVersion, _
          ByVal value As Object)
    param.DbType = dbType
    param.Size = size
    param.Value = IIf(value Is Nothing,
                      DBNull.Value,
                      value)
    param.Direction = direction
    param.IsNullable = Nullable
    param.SourceColumn = sourceColumn
    param.SourceVersion = sourceVersion
  End Sub


  ''' <summary>
  ''' Single-table convenience that maps the first result set to tableName, without schema loading.
  ''' </summary>
  Public Overridable Sub LoadDataSet(ByVal command As DbCommand,
                                     ByVal dataSet As DataSet,
                                     ByVal tableName As String)
    LoadDataSet(command, dataSet, New String() {tableName})
  End Sub


  ''' <summary>
  ''' Rejects a Nothing or empty name with ArgumentException, then builds a stored-procedure command
  ''' through CreateCommandByCommandType.
  ''' </summary>
  Public Overridable Function GetStoredProcCommand(ByVal storedProcedureName As String) As DbCommand
    If String.IsNullOrEmpty(storedProcedureName) Then Throw New ArgumentException("Stored Procedure Name passed is null or empty", "storedProcedureName")
    Return CreateCommandByCommandType(CommandType.StoredProcedure, storedProcedureName)
  End Function
  ''' <summary>
  ''' Prefixes SELECT text with "SET NOCOUNT ON;" and builds the command through GetCommand, so it
  ''' carries the timeout and any open transaction but no connection yet. LoadDataSet and the
  ''' Execute methods attach a connection when it is missing.
  ''' </summary>
  Private Function CreateCommandByCommandType(ByVal commandType As CommandType, ByVal commandText As String) As DbCommand
    If commandText.ToUpper.StartsWith("SELECT") Then
      commandText = "SET NOCOUNT ON;" & commandText
    End If
    Dim command As DbCommand = GetCommand()
    command.CommandType = commandType
    command.CommandText = commandText
    Return command
  End Function

  ''' <summary>
  ''' The prefix is added here and checked again in CreateCommandByCommandType, but the second check
  ''' sees text starting with SET, so it is added only once: "SELECT 1" becomes "SET NOCOUNT
  ''' ON;SELECT 1".
  ''' </summary>
  Public Function GetSqlStringCommand(ByVal query As String) As DbCommand
    If String.IsNullOrEmpty(query) Then Throw New ArgumentException("SQL Query passed is null or empty", "query")
    If query.ToUpper.StartsWith("SELECT") Then
      query = "SET NOCOUNT ON;" & query
    End If
    Return CreateCommandByCommandType(CommandType.Text, query)
  End Function


  ''' <summary>
  ''' The prefix is added only once, as in GetSqlStringCommand. The Using disposes the command after
  ''' LoadDataSet returns, and LoadDataSet has already disposed it on success.
  ''' </summary>
  Public Overridable Sub LoadDataSet(ByVal commandType As CommandType, ByVal commandText As String, ByVal dataSet As DataSet, ByVal tableNames As String(), Optional ByVal pbGetSchema As Boolean = False)
    If commandText.ToUpper.StartsWith("SELECT") Then
      commandText = "SET NOCOUNT ON;" & commandText
    End If
    Using command As DbCommand = CreateCommandByCommandType(commandType, commandText)
      LoadDataSet(command, dataSet, tableNames, pbGetSchema)
    End Using
  End Sub


  ''' <summary>
  ''' Loads the command's first result into a table named Table in a new DataSet whose Locale is
  ''' InvariantCulture, so culture-sensitive sorting and comparisons on it do not depend on the
  ''' machine's culture.
  ''' </summary>
  Public Overridable Function ExecuteDataSet(ByVal command As DbCommand) As System.Data.DataSet
    Dim dataSet As New DataSet()
    dataSet.Locale = System.Globalization.CultureInfo.InvariantCulture
    LoadDataSet(command, dataSet, "Table")
    Return dataSet
  End Function
  Public Function GetDataSetFromProcedure(ByVal storedProcedureName As String, ByVal parameterName As String, ByVal parameterValue As Object) As DataSet
    Dim params As New List(Of KeyValuePair(Of String, Object))
    params.Add(New KeyValuePair(Of String, Object)(parameterName, parameterValue))
    Return GetDataSetFromProcedure(storedProcedureName, params)
  End Function
  ''' <summary>
  ''' Uses the same @-prefixing of parameter names as the other procedure helpers, and the result
  ''' set lands in a table named Table. LoadDataSet closes the connection when no transaction is
  ''' open.
  ''' </summary>
  Public Function GetDataSetFromProcedure(ByVal storedProcedureName As String, ByVal parameters As List(Of KeyValuePair(Of String, Object))) As DataSet
    Dim loCmd As DbCommand = Me.GetCommand
    With loCmd
      .Connection = Me.GetConnection
      .CommandText = storedProcedureName
      .CommandType = CommandType.StoredProcedure

      If parameters IsNot Nothing AndAlso parameters.Count > 0 Then
        Dim lParamName As String = String.Empty
        For Each item In parameters
          If Not item.Key.StartsWith("@") Then
            lParamName = String.Format("@{0}", item.Key)
          Else
            lParamName = item.Key
          End If
          loCmd.Parameters.Add(New SqlParameter(lParamName, item.Value))
        Next
      End If


      If _TransStack.Transaction IsNot Nothing Then
        .Transaction = _TransStack.Transaction
      End If

    End With

    Dim ds As New DataSet
    LoadDataSet(loCmd, ds, New String() {"Table"}, False)
    loCmd.Dispose()

    Return ds
  End Function
  ''' <summary>
  ''' Runs the text as given, without the "SET NOCOUNT ON;" prefix the command helpers add, and
  ''' loads the first result as table Table.
  ''' </summary>
  Public Function GetDataSet(ByVal SqlCommand As String, Optional ByVal pbGetSchema As Boolean = False) As DataSet
    Dim loCmd As DbCommand = Me.GetCommand
    With loCmd
      .Connection = Me.GetConnection
      .CommandText = SqlCommand
      .CommandType = CommandType.Text
      If _TransStack.Transaction IsNot Nothing Then
        .Transaction = _TransStack.Transaction
      End If

    End With

    Dim ds As New DataSet
    LoadDataSet(loCmd, ds, New String() {"Table"}, pbGetSchema)
    loCmd.Dispose()

    Return ds
  End Function

  ''' <summary>
  ''' How a named parameter is written in the SQL text of this platform (SQL Server: @Name). A name
  ''' that already carries the marker is returned as it is.
  ''' </summary>
  Public Function pWrite_Variable_String(ByVal psName As String) As String
    If psName.StartsWith("@") Then Return psName
    Return "@" & psName
  End Function

  ''' <summary>The first result set of the command, as a DataTable.</summary>
  Public Function GetDataTable(ByVal pCmd As DbCommand) As DataTable
    ' LoadDataSet maps the first result set to "Table", and that is the first table added to the
    ' new DataSet, so Tables(0) is that result.
    Return GetDataSet(pCmd).Tables(0)
  End Function

  Public Function GetDataSet(ByVal pCmd As DbCommand, Optional ByVal pbGetSchema As Boolean = False) As DataSet
    Dim ds As New DataSet

    LoadDataSet(pCmd, ds, New String() {"Table"}, pbGetSchema)

    Return ds
  End Function
#End Region

#Region " Date and Id Functions "
  ''' <summary>
  ''' Reads the server clock with SELECT GETUTCDATE(). Any failure falls back to this machine's
  ''' UtcNow, and a failure while a transaction is open has already rolled that transaction back
  ''' inside ExecuteScalar.
  ''' </summary>
  Public Function GetCurrentUTCDateTime() As Date
    Select Case _DBPlatform
      Case PTGDBPlatform.dbPlatformMSSQL
        Try
          Return CDate(ExecuteScalar("SELECT " & GetDateCommand()))
        Catch
          Return DateTime.UtcNow
        End Try
      Case Else
        Return DateTime.UtcNow
    End Select
  End Function
  ''' <summary>
  ''' Gets the Current database datetime in local time
  ''' </summary>
  ''' <remarks>
  ''' Non Stored PRocedure to bypass UTC Auto Conversion
  ''' </remarks>
  Public Function GetCurrentDateTime() As DateTime
    ' Opens its own SqlConnection from the full connection string, outside the transaction stack,
    ' the StateChange counter and SQL timing, and calls win_CurrentDateTime_2_4. The timeout is
    ' three times SqlCommand's default plus 5000: with the default of 30 seconds that is 30 * 3 +
    ' 5000 = 5090 seconds. The result is parsed from its string form, and any exception returns
    ' this machine's local time.
    Dim dtReturn As DateTime = DateTime.Now
    Try
      Using spCN As New SqlConnection(Me.GetConnectionStringFull)
        spCN.Open()
        Using spCmd As New SqlCommand("win_CurrentDateTime_2_4", spCN)
          spCmd.CommandType = CommandType.StoredProcedure
          spCmd.CommandTimeout = spCmd.CommandTimeout * 3 + 5000
          Dim oReturn As Object = spCmd.ExecuteScalar
          If oReturn IsNot Nothing Then
            DateTime.TryParse(Convert.ToString(oReturn), dtReturn)
          End If
        End Using
        spCN.Close()
      End Using
    Catch
      dtReturn = DateTime.Now
      'If win_CurrentDateTime does not exist in an older database, fall back to the local time
    End Try
    Return dtReturn
  End Function
  ''' <summary>
  ''' The default Date value (DateTime.MinValue) is returned unchanged. Otherwise TimeZoneOffset
  ''' hours are added, then one more hour if this machine's time zone reports daylight saving for
  ''' the shifted time. Example: 15:00 with offset -5 gives 10:00, or 11:00 when that time falls in
  ''' daylight saving.
  ''' </summary>
  Public Function UTCToLocal(ByVal dtUTCDate As Date) As Date
    Dim dtLocalTime As Date = dtUTCDate
    If dtLocalTime <> Nothing Then 'If picked then change to user local time
      dtLocalTime = dtLocalTime.AddHours(TimeZoneOffset)

      If TimeZone.CurrentTimeZone _
      .IsDaylightSavingTime(dtLocalTime) Then
        dtLocalTime = dtLocalTime.AddHours(1)
      End If
    End If
    Return dtLocalTime
  End Function
  ''' <summary>
  ''' Reverses UTCToLocal. The daylight-saving test uses the local input and removes an hour first,
  ''' then TimeZoneOffset is subtracted. Example: 11:00 in daylight saving with offset -5 becomes
  ''' 10:00, then 15:00.
  ''' </summary>
  Public Function LocalToUTC(ByVal dtLocalDate As Date) As Date
    Dim dtUTCDate As Date = dtLocalDate
    If dtUTCDate <> Nothing Then
      If TimeZone.CurrentTimeZone _
      .IsDaylightSavingTime(dtUTCDate) Then
        dtUTCDate = dtUTCDate.AddHours(-1)
      End If
      dtUTCDate = dtUTCDate.AddHours(TimeZoneOffset * -1)
    End If
    Return dtUTCDate
  End Function
  Public Property TimeZoneOffset() As Integer
    Get
      Return _TimeZoneOffset
    End Get
    Set(ByVal Value As Integer)
      _TimeZoneOffset = Value
    End Set
  End Property
  ''' <summary>
  ''' Returns the SQL expression for the current time: GETUTCDATE() on SQL Server and GETDATE()
  ''' otherwise. GetCurrentUTCDateTime splices it into a SELECT.
  ''' </summary>
  Public Function GetDateCommand() As String
    Dim sdt As String = String.Empty
    Select Case _DBPlatform
      Case PTGDBPlatform.dbPlatformMSSQL
        sdt = "GETUTCDATE()"
      Case Else
        sdt = "GETDATE()"
    End Select
    Return sdt
  End Function
  Public Function GetForeignID(ByVal psSourceTableName As String, ByVal psIdValue As Integer, ByVal psForeignKeyfield As String) As Integer
    Dim oCmd As DbCommand = GetCommand()
    oCmd.CommandText = "SELECT " & psForeignKeyfield _
        & " From tbl" & psSourceTableName _
        & " WHERE " & psSourceTableName & "ID = @IDValue"
    oCmd.Parameters.Add(Param("IDValue", psIdValue))
    Return ElvaRo.Conversion.CIntFromObj(ExecuteScalar(oCmd))
  End Function

#End Region

#Region " Utility Functions "
  ''' <summary>
  ''' Does internal E pool pool on SQL client side - this
  '''  ''' does not clear server connections pools
  ''' </summary>
  ''' <remarks></remarks>
  Public Sub ClearConnectionPools()
    ' SqlConnection.ClearAllPools empties every SqlClient pool in this process, so later opens
    ' create new physical connections; it also affects other instances of this class in the same
    ' process.
    Select Case DBPlatform
      Case PTGDBPlatform.dbPlatformMSSQL
        SqlConnection.ClearAllPools()
    End Select
  End Sub
  ''' <summary>
  ''' Returns the Primary Key for the Table specified, 
  ''' only the first primary key will be returned.
  ''' </summary>
  ''' <param name="psTableName"></param>
  ''' <returns></returns>
  Public Function GetTablePrimaryKeyFieldName(ByVal psTableName As String) As String
    ' sp_pkeys lists the table's key columns; the first row's COLUMN_NAME is returned, or an empty
    ' string when no rows come back. Non-SQL-Server platforms throw NotImplementedException before
    ' any query runs.
    If DBPlatform <> PTGDBPlatform.dbPlatformMSSQL Then
      Throw New NotImplementedException("DB Platform " & System.Enum.GetName(GetType(PTGDBPlatform), DBPlatform) & " Not Supported for GetTablePrimaryKeyFieldName")
    End If
    Dim lCmd As DbCommand = GetCommand()

    lCmd.CommandType = CommandType.StoredProcedure
    lCmd.CommandText = "sp_PKeys"
    lCmd.Parameters.Add(Param("table_name", psTableName))

    Dim lsReturn As String = ""
    Dim loTable As DataTable = ExecuteDataSet(lCmd).Tables(0)
    If loTable.Rows.Count > 0 Then
      lsReturn = ElvaRo.StringUtils.GetString(loTable.Rows(0).Item("COLUMN_NAME"), "")
    End If
    loTable.Dispose()
    lCmd.Dispose()
    Return lsReturn
  End Function
  ''' <summary>
  '''         Sets the Identity to the Value Specified by piNewSeed
  ''' </summary>
  ''' <param name="psTableName">Actual name of the table</param>
  ''' <param name="piNewSeed">Number Identity should be set to</param>
  Public Sub Reseed(ByVal psTableName As String, ByVal piNewSeed As Integer)
    ' The table name goes into single quotes with embedded quotes doubled, so x'y is sent as
    ' 'x''y', and piNewSeed is written as a number. DBCC CHECKIDENT with RESEED sets the table's
    ' current identity value. Other platforms do nothing.
    If DBPlatform = PTGDBPlatform.dbPlatformMSSQL Then
      Dim command As String = "DBCC CHECKIDENT('" & psTableName.Replace("'", "''") & "', RESEED, " & piNewSeed & ");"
      Dim loCmd As DbCommand = Me.GetCommand(command)
      Me.ExecuteNonQuery(loCmd)
    End If
  End Sub

  ''' <summary>
  ''' Parses the stored string with ConnectionString.CreateNewConnectionString and returns it
  ''' through ToStringNoCredentials, for use in error messages.
  ''' </summary>
  Public Function GetConnectionStringSafe() As String
    Return FENRIZA.SharedRemoting.ConnectionString.CreateNewConnectionString(_ConnectionString).ToStringNoCredentials()
  End Function

  ''' <summary>
  ''' Returns the decrypted string including credentials; GetCurrentDateTime opens its own
  ''' connection with it.
  ''' </summary>
  Public Function GetConnectionStringFull() As String
    Return _ConnectionString
  End Function

  ''' <summary>
  ''' Finds "initial catalog=" case-insensitively and returns the text up to the next semicolon; 16
  ''' is the length of that key. Example: "Data Source=s;Initial Catalog=Sales;User ID=u" gives
  ''' Sales. If the catalog is the last entry with no trailing semicolon, or the string uses
  ''' Database= instead, the result is empty.
  ''' </summary>
  Public Function DatabaseName() As String
    Dim lsDatabasename As String = String.Empty
    Dim liFind As Integer = _ConnectionString.ToLower.IndexOf("initial catalog=")
    If liFind >= 0 Then
      Dim liEndFind As Integer = _ConnectionString.ToLower.IndexOf(";", liFind)
      If liEndFind > liFind Then
        lsDatabasename = _ConnectionString.Substring(liFind + 16, liEndFind - (liFind + 16))
      End If
    End If
    Return lsDatabasename
  End Function

  Public ReadOnly Property DBVersion As ElvaRo.fenrizaVersion
    Get
      Return _DBVersion
    End Get
  End Property

  ''' <summary>
  ''' These overloads default to no header line, a comma separator and a double-quote quoting
  ''' character.
  ''' </summary>
  Public Shared Function DataTableToCSV(pDataTable As DataTable) As String
    Return DataTableToCSV(pDataTable, False, ",", Chr(34))
  End Function
  Public Shared Function DataTableToCSV(pDataTable As DataTable, pbFirstColumnContainsFieldNames As Boolean) As String
    Return DataTableToCSV(pDataTable, pbFirstColumnContainsFieldNames, ",", Chr(34))
  End Function
  Public Shared Function DataTableToCSV(pDataTable As DataTable, pbFirstColumnContainsFieldNames As Boolean, psSeparatorChar As String) As String
    Return DataTableToCSV(pDataTable, pbFirstColumnContainsFieldNames, psSeparatorChar, Chr(34))
  End Function
  ''' <summary>
  ''' Writes an optional header line and then one line per row, and every line, including the last,
  ''' ends with Environment.NewLine. A field is quoted when it starts or ends with a space or
  ''' contains the quote character, the separator, CR or LF, and quote characters inside it are
  ''' doubled. Example with defaults: a,b becomes "a,b" and say "hi" becomes "say ""hi""".
  ''' </summary>
  Public Shared Function DataTableToCSV(pDataTable As DataTable, pbFirstColumnContainsFieldNames As Boolean, psSeparatorChar As String, psQuoteChar As String) As String

    Dim loSB As New System.Text.StringBuilder
    Dim loString As String = ""
    Dim loData As String = ""
    Dim lbUseQuotes As Boolean = False

    ' When pbFirstColumnContainsFieldNames is True, a header line of column names is written
    ' first, quoted by the same rule as the data.
    If pbFirstColumnContainsFieldNames Then
      For Each loCol As DataColumn In pDataTable.Columns
        lbUseQuotes = False
        loData = loCol.ColumnName
        If loData.StartsWith(" ") _
          OrElse loData.Contains(psQuoteChar) _
          OrElse loData.EndsWith(" ") _
          OrElse loData.Contains(psSeparatorChar) _
          OrElse loData.Contains(vbLf) _
          OrElse loData.Contains(vbCr) Then
          lbUseQuotes = True
        End If
        loSB.Append(loString)
        If lbUseQuotes Then
          loSB.Append(psQuoteChar)
          loSB.Append(loData.Replace(psQuoteChar, psQuoteChar & psQuoteChar))
          loSB.Append(psQuoteChar)
        Else
          loSB.Append(loData)
        End If
        loString = psSeparatorChar
      Next
      loSB.Append(System.Environment.NewLine)
    End If

    For Each loRow As DataRow In pDataTable.Rows
      ' loString holds what goes before the next field: empty for the first field of a line and
      ' psSeparatorChar after that, which is why it is reset at the start of each row.
      loString = ""
      For Each loCol As DataColumn In pDataTable.Columns
        lbUseQuotes = False
        loData = ElvaRo.StringUtils.GetString(loRow(loCol), "")
        If loData.StartsWith(" ") _
          OrElse loData.Contains(psQuoteChar) _
          OrElse loData.EndsWith(" ") _
          OrElse loData.Contains(psSeparatorChar) _
          OrElse loData.Contains(vbLf) _
          OrElse loData.Contains(vbCr) Then
          lbUseQuotes = True
        End If
        loSB.Append(loString)
        If lbUseQuotes Then
          loSB.Append(psQuoteChar)
          loSB.Append(loData.Replace(psQuoteChar, psQuoteChar & psQuoteChar))
          loSB.Append(psQuoteChar)
        Else
          loSB.Append(loData)
        End If
        loString = psSeparatorChar
      Next
      loSB.Append(System.Environment.NewLine)
    Next

    Return loSB.ToString

  End Function
  Public Shared Function DataTableToHTML(ByVal targetTable As DataTable) As String
    Return DataTableToHTML(targetTable, "", True)
  End Function

  ''' <summary>
  ''' Prepends the clipboard HTML Format header to the output of DataTableToHTML, whose header tags
  ''' supply the &lt;html and &lt;/html&gt; markers the offsets are measured from. The selection
  ''' bounds reuse the fragment placeholders 3 and 4.
  ''' </summary>
  Public Shared Function DataTableToClipboardHTML(ByVal targetTable As DataTable) As String
    'Special Headers required as per the MS KB article
    '  http://support.microsoft.com/kb/153815

    Dim sb As New Text.StringBuilder
    sb.Append("Format:HTML Format" & vbCrLf)
    sb.Append("Version:1.0" & vbCrLf)
    sb.Append("StartHTML:<<<<<<<1" & vbCrLf)
    sb.Append("EndHTML:<<<<<<<2" & vbCrLf)
    sb.Append("StartFragment:<<<<<<<3" & vbCrLf)
    sb.Append("EndFragment:<<<<<<<4" & vbCrLf)
    sb.Append("StartSelection:<<<<<<<3" & vbCrLf)
    sb.Append("EndSelection:<<<<<<<4" & vbCrLf)

    sb.Append(DataTableToHTML(targetTable))

    Dim content As String = sb.ToString
    ' Each placeholder is eight characters and is replaced by an eight-digit zero-padded number,
    ' so offsets measured on the text before replacement stay correct afterwards. Example: if
    ' "<table" starts at character 250, StartFragment becomes 00000250. End offsets add the
    ' closing tag's length, 7 for </html> and 8 for </table>, so they point just past it.
    sb.Replace("<<<<<<<1", content.IndexOf("<html").ToString("00000000"))
    sb.Replace("<<<<<<<2", (content.IndexOf("</html>") + 7).ToString("00000000"))
    sb.Replace("<<<<<<<3", content.IndexOf("<table").ToString("00000000"))
    sb.Replace("<<<<<<<4", (content.IndexOf("</table>") + 8).ToString("00000000"))

    Return sb.ToString
  End Function

  ''' <summary>
  ''' Writes a header row of column names, then one table row per DataRow. Cell values pass through
  ''' StringUtils.EscapeHTML, while column names are written as they are. With pbIncludeHeader, the
  ''' table is wrapped in html/head/body and titled with the escaped psTitle or, when psTitle is
  ''' empty or Nothing (VB's = treats Nothing as ""), "Page-" plus a new GUID.
  ''' </summary>
  Public Shared Function DataTableToHTML(ByVal targetTable As DataTable, ByVal psTitle As String, ByVal pbIncludeHeader As Boolean) As String
    If targetTable Is Nothing Then
      Throw New ArgumentNullException("targetTable")
    End If

    Dim tableHTML As New Text.StringBuilder

    If pbIncludeHeader = True Then
      tableHTML.Append("<html xmlns='http://www.w3.org/1999/xhtml'>")
      tableHTML.Append("<head>")
      tableHTML.Append("<title>")
      If psTitle = "" Then
        tableHTML.Append("Page-")
        tableHTML.Append(System.Guid.NewGuid.ToString)
      Else
        tableHTML.Append(ElvaRo.StringUtils.EscapeHTML(psTitle))
      End If
      tableHTML.Append("</title>")
      tableHTML.Append("</head>")
      tableHTML.Append("<body>")
    End If

    tableHTML.Append("<table border='1px' cellpadding='5' cellspacing='0' ")
    tableHTML.Append("style='border: solid 1px Silver; font-size: x-small;'>")

    tableHTML.Append("<tr align='left' valign='top'>")
    For Each dc As DataColumn In targetTable.Columns
      tableHTML.Append("<td align='left' valign='top'>")
      tableHTML.Append(dc.ColumnName)
      tableHTML.Append("</td>")
    Next
    tableHTML.Append("</tr>")

    For Each dr As DataRow In targetTable.Rows
      tableHTML.Append("<tr align='left' valign='top'>")

      For Each dc As DataColumn In targetTable.Columns
        tableHTML.Append("<td align='left' valign='top'>")
        tableHTML.Append(ElvaRo.StringUtils.EscapeHTML(dr(dc.ColumnName).ToString()))
        tableHTML.Append("</td>")
      Next
      tableHTML.Append("</tr>")
    Next
    tableHTML.Append("</table>")

    If pbIncludeHeader = True Then
      tableHTML.Append("</body>")
      tableHTML.Append("</html>")
    End If
    Return tableHTML.ToString()
  End Function

  ''' <summary>
  ''' One-row version of DataTableToCSV: an optional header line from the row's table, then the
  ''' row's fields with the same quoting rule, ending in Environment.NewLine.
  ''' </summary>
  Public Shared Function DataRowToCSV(pDataRow As DataRow, pbFirstColumnContainsFieldNames As Boolean, psSeparatorChar As String, psQuoteChar As String) As String
    Dim loSB As New System.Text.StringBuilder
    Dim loString As String = ""
    Dim loData As String = ""
    Dim lbUseQuotes As Boolean = False

    If pbFirstColumnContainsFieldNames Then
      For Each loCol As DataColumn In pDataRow.Table.Columns
        lbUseQuotes = False
        loData = loCol.ColumnName
        If loData.StartsWith(" ") _
          OrElse loData.Contains(psQuoteChar) _
          OrElse loData.EndsWith(" ") _
          OrElse loData.Contains(psSeparatorChar) _
          OrElse loData.Contains(vbLf) _
          OrElse loData.Contains(vbCr) Then
          lbUseQuotes = True
        End If
        loSB.Append(loString)
        If lbUseQuotes Then
          loSB.Append(psQuoteChar)
          loSB.Append(loData.Replace(psQuoteChar, psQuoteChar & psQuoteChar))
          loSB.Append(psQuoteChar)
        Else
          loSB.Append(loData)
        End If
        loString = psSeparatorChar
      Next
      loSB.Append(System.Environment.NewLine)
    End If

    loString = ""
    For Each loCol As DataColumn In pDataRow.Table.Columns
      lbUseQuotes = False
      loData = ElvaRo.StringUtils.GetString(pDataRow.Item(loCol), "")
      If loData.StartsWith(" ") _
        OrElse loData.Contains(psQuoteChar) _
        OrElse loData.EndsWith(" ") _
        OrElse loData.Contains(psSeparatorChar) _
        OrElse loData.Contains(vbLf) _
        OrElse loData.Contains(vbCr) Then
        lbUseQuotes = True
      End If
      loSB.Append(loString)
      If lbUseQuotes Then
        loSB.Append(psQuoteChar)
        loSB.Append(loData.Replace(psQuoteChar, psQuoteChar & psQuoteChar))
        loSB.Append(psQuoteChar)
      Else
        loSB.Append(loData)
      End If
      loString = psSeparatorChar
    Next
    loSB.Append(System.Environment.NewLine)

    Return loSB.ToString
  End Function

  ''' <summary>
  ''' Does nothing when no delRollBack handler has been assigned.
  ''' </summary>
  Public Sub SendRollBackMessage(pException As cRollBackException)
    If Me.delRollBack IsNot Nothing Then
      Me.delRollBack.Invoke(pException)
    End If
  End Sub

#Region "IDisposable Support"
  Private disposedValue As Boolean ' To detect redundant calls

  ''' <summary>
  ''' Disposes and drops the current user, including one the caller passed in, clears and disposes
  ''' the three stacks, and drops the stats and version object, so members that read them fail
  ''' afterwards. disposedValue makes repeat calls do nothing. The disposing argument is not read,
  ''' so the same cleanup runs either way.
  ''' </summary>
  Protected Overridable Sub Dispose(disposing As Boolean)
    If Not Me.disposedValue Then

      If Me._CurrentUser IsNot Nothing Then

        Me._CurrentUser.Dispose()
      End If
      Me._CurrentUser = Nothing
      If Me._TransStack IsNot Nothing Then
        Me._TransStack.Clear()
        Me._TransStack.Dispose()
      End If
      Me._TransStack = Nothing
      If Me._SaveStack IsNot Nothing Then
        Me._SaveStack.Clear()
        Me._SaveStack.Dispose()
      End If
      Me._SaveStack = Nothing
      If Me._LoadStack IsNot Nothing Then
        Me._LoadStack.Clear()
        Me._LoadStack.Dispose()
      End If
      Me._LoadStack = Nothing
      Me._LoadStats = Nothing
      Me._SQLStats = Nothing
      Me._DBVersion = Nothing
    End If
    Me.disposedValue = True
  End Sub

  ' This code added by Visual Basic to correctly implement the disposable pattern.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

#End Region
#End Region

End Class

Imports System.Data.SqlClient

' Test helpers: a connection and command that answer every ExecuteReader with the rows of a DataTable, so the
' data-access code can be run without a server. Parameters are kept by a SqlCommand.
Friend Class TableConnection
    Implements IDbConnection

    ''' <summary>
    ''' Every command this connection creates answers from this one table, whatever its text.
    ''' </summary>
    Private ReadOnly _table As DataTable
    ''' <summary>
    ''' Only Open, Close and Dispose change the state, so tests can check whether the code under
    ''' test opened the connection itself.
    ''' </summary>
    Private _state As ConnectionState = ConnectionState.Closed

    Public Sub New(table As DataTable)
        _table = table
    End Sub

    Public Property ConnectionString As String = "" Implements IDbConnection.ConnectionString
    Public ReadOnly Property ConnectionTimeout As Integer Implements IDbConnection.ConnectionTimeout
        Get
            Return 0
        End Get
    End Property
    Public ReadOnly Property Database As String Implements IDbConnection.Database
        Get
            Return "Test"
        End Get
    End Property
    Public ReadOnly Property State As ConnectionState Implements IDbConnection.State
        Get
            Return _state
        End Get
    End Property
    Public Sub ChangeDatabase(databaseName As String) Implements IDbConnection.ChangeDatabase
    End Sub
    Public Sub Open() Implements IDbConnection.Open
        _state = ConnectionState.Open
    End Sub
    Public Sub Close() Implements IDbConnection.Close
        _state = ConnectionState.Closed
    End Sub
    ''' <summary>
    ''' Any code under test that begins a transaction fails here with NotSupportedException, which
    ''' limits these helpers to paths that run without one.
    ''' </summary>
    Public Function BeginTransaction() As IDbTransaction Implements IDbConnection.BeginTransaction
        Throw New NotSupportedException()
    End Function
    Public Function BeginTransaction(il As IsolationLevel) As IDbTransaction Implements IDbConnection.BeginTransaction
        Throw New NotSupportedException()
    End Function
    ''' <summary>
    ''' Each new command is bound back to this connection, so a command's Connection is always the
    ''' object that created it.
    ''' </summary>
    Public Function CreateCommand() As IDbCommand Implements IDbConnection.CreateCommand
        Return New TableCommand(Me, _table)
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        _state = ConnectionState.Closed
    End Sub
End Class

Friend Class TableCommand
    Implements IDbCommand

    Private ReadOnly _table As DataTable
    ''' <summary>
    ''' A real SqlCommand holds the parameter collection, so CreateParameter and Parameters hand out
    ''' SqlParameter objects and support lookup by name.
    ''' </summary>
    Private ReadOnly _holder As New SqlCommand()

    Public Sub New(connection As IDbConnection, table As DataTable)
        Me.Connection = connection
        _table = table
    End Sub

    ''' <summary>
    ''' CommandText and CommandType are stored, but neither affects what any Execute method returns.
    ''' </summary>
    Public Property CommandText As String Implements IDbCommand.CommandText
    Public Property CommandTimeout As Integer = 30 Implements IDbCommand.CommandTimeout
    Public Property CommandType As CommandType Implements IDbCommand.CommandType
    Public Property Connection As IDbConnection Implements IDbCommand.Connection
    Public Property Transaction As IDbTransaction Implements IDbCommand.Transaction
    Public Property UpdatedRowSource As UpdateRowSource Implements IDbCommand.UpdatedRowSource
    Public ReadOnly Property Parameters As IDataParameterCollection Implements IDbCommand.Parameters
        Get
            Return _holder.Parameters
        End Get
    End Property
    Public Sub Cancel() Implements IDbCommand.Cancel
    End Sub
    Public Sub Prepare() Implements IDbCommand.Prepare
    End Sub
    Public Function CreateParameter() As IDbDataParameter Implements IDbCommand.CreateParameter
        Return _holder.CreateParameter()
    End Function
    Public Function ExecuteNonQuery() As Integer Implements IDbCommand.ExecuteNonQuery
        ' Reports the table's row count as the rows affected, for example 2 for the case table.
        Return _table.Rows.Count
    End Function
    ''' <summary>
    ''' Each call builds a new reader positioned before the first row, and the behavior flags are
    ''' ignored.
    ''' </summary>
    Public Function ExecuteReader() As IDataReader Implements IDbCommand.ExecuteReader
        Return _table.CreateDataReader()
    End Function
    Public Function ExecuteReader(behavior As CommandBehavior) As IDataReader Implements IDbCommand.ExecuteReader
        Return _table.CreateDataReader()
    End Function
    Public Function ExecuteScalar() As Object Implements IDbCommand.ExecuteScalar
        ' An empty table gives Nothing; otherwise the result is the first column of the first row,
        ' whatever the query.
        If _table.Rows.Count = 0 Then Return Nothing
        Return _table.Rows(0)(0)
    End Function
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Only the parameter holder is disposed here; the connection is left untouched.
        _holder.Dispose()
    End Sub
End Class

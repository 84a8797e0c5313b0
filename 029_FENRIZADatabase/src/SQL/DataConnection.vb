Option Explicit On

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient

Namespace SQL
    ''' <summary>
    ''' Creates a connection
    ''' </summary>
    Public Class DataConnection
        Implements IDisposable

#Region "Member Variables"

        Private m_disposed As Boolean = False
        Private m_connectionString As String = String.Empty
        Private m_connection As IDbConnection = Nothing
        Private m_transaction As IDbTransaction = Nothing
#End Region

#Region "Properties"

        ''' <summary>
        ''' The underlying connection
        ''' </summary>
        Public ReadOnly Property Connection As IDbConnection
            Get
                Return m_connection
            End Get
        End Property

        ''' <summary>
        ''' The current transaction
        ''' </summary>
        Public ReadOnly Property Transaction As IDbTransaction
            Get
                Return m_transaction
            End Get
        End Property

#End Region

#Region "Constructors"
        ''' <param name="connectionString"></param>
        Public Sub New(ByVal connectionString As String, Optional ByVal connectStart As Integer = 1)
            ' Only connectStart = 1 opens the connection; any other value, such as 0, leaves it
            ' closed.
            Me.New(connectionString, False, connectStart)
        End Sub

        ''' <param name="connectionString"></param>
        Public Sub New(ByVal connectionString As String, ByVal _beginTransaction As Boolean, Optional ByVal connectStart As Integer = 1)

            Me.m_connectionString = connectionString

            ' Connect stores the string it is given in m_connectionString.
            Call Connect(m_connectionString, connectStart = 1)

            'Start transaction (default)
            If _beginTransaction Then
                ' Beginning a transaction needs an open connection, so pass True here only
                ' together with connectStart = 1.
                BeginTransaction()
            End If
        End Sub

        ''' <summary>
        ''' Wraps a provider connection the caller already has, as it is (open or not).
        ''' </summary>
        Friend Sub New(ByVal connection As IDbConnection)
            Me.m_connectionString = connection.ConnectionString
            Me.m_connection = connection
        End Sub

        Protected Overrides Sub Finalize()
            Call Dispose(False)
        End Sub

#End Region

#Region "Abstract Methods"

        ''' <param name="connection"></param>
        Public Sub Connect(ByVal connection As String, Optional ByVal connectStart As Boolean = True)

            ' Always ends with a SqlConnection built from m_connectionString. If Open or anything
            ' else fails, the error is traced and rethrown, and m_connection keeps the unopened
            ' connection.
            Try

                If Me.m_connection IsNot Nothing Then
                    Me.m_connection.Dispose()
                End If
                Me.m_connectionString = connection
                Me.m_connection = New SqlConnection(Me.m_connectionString)

                Dim index As Integer = -1
                Dim idx As Integer = -1

                Dim connectionStr As String = "SQLDIRECT"

                Select Case connectionStr
                    Case "SQLOLEDB", "ORAOLEDB"
                        Me.m_connection = New OleDbConnection(Me.m_connectionString)
                    Case "SQLDIRECT"
                        If index > -1 Then '' starts 'provider' i.e. there was a provider as part of the connection line
                            Me.m_connectionString = connection.Substring(idx)
                        End If
                        Me.m_connection = New SqlClient.SqlConnection(Me.m_connectionString)
                    Case Else
                        Throw New ApplicationException("Provider not recognized in connection string. Example would be 'provider=SQLOLEDB'")
                End Select

                If connectStart Then
                    Me.m_connection.Open()

                End If

            Catch ex As Exception
                Trace.WriteLine(ex.ToString())
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' State of the connection
        ''' </summary>
        Public ReadOnly Property State As ConnectionState
            Get
                ' After Dispose, m_connection is Nothing and this throws.
                Return Me.m_connection.State
            End Get
        End Property

        ''' <summary>
        ''' Closes the connection
        ''' </summary>
        Public Sub Disconnect()

            If (Me.m_connection IsNot Nothing) Then
                Me.m_connection.Close()
            End If
        End Sub

        ''' <summary>
        ''' Starts a transaction
        ''' </summary>
        Public Sub BeginTransaction()

            If (Me.m_connection Is Nothing) Then
                Throw New ApplicationException("There is no valid connection on which to transact")
            End If

            ' Stored so that Commit, Rollback and the DataCommand(DataConnection) constructor pick
            ' it up. It stays set after Commit or Rollback until Dispose.
            Me.m_transaction = Me.m_connection.BeginTransaction()
        End Sub

        ''' <summary>
        ''' Ends a transaction by committing changes
        ''' </summary>
        Public Sub Commit()

            If (Me.m_connection Is Nothing) Then
                Throw New ApplicationException("No valid connection exists")
            End If

            If (Me.m_transaction Is Nothing) Then
                Throw New ApplicationException("No valid transaction exists")
            End If

            Me.m_transaction.Commit()
        End Sub

        ''' <summary>
        ''' Ends a transaction by rolling back changes
        ''' </summary>
        Public Sub Rollback()

            If (Me.m_connection Is Nothing) Then
                Throw New ApplicationException("No valid connection exists")
            End If

            If (Me.m_transaction Is Nothing) Then
                Throw New ApplicationException("No valid transaction exists")
            End If
            Me.m_transaction.Rollback()
        End Sub

        ''' <param name="query"></param>
        ''' <param name="type"></param>
        Public Function GetList(ByVal query As String, ByVal type As Type) As Object()

            ' Runs as plain SQL text inside the connection's current transaction, if any.
            Dim cmd As DataCommand = New DataCommand(query, Me.Connection, Me.Transaction, System.Data.CommandType.Text)

            Return cmd.GetList(type)
        End Function

#End Region

#Region "IDisposable Members"

        ''' <summary>
        ''' Public Dispose() function
        ''' </summary>
        Public Overloads Sub Dispose() Implements IDisposable.Dispose

            Call Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Protected Dispose function.  Release resources.
        ''' </summary>
        ''' <param name="disposeManagedResources"></param>
        ''' <remarks>
        ''' If disposeManagedResources=true, dispose managed resources.
        ''' Always release unmanaged resources.
        ''' This function is only called by the dispose() and the destructors.
        ''' </remarks>
        Protected Overridable Overloads Sub Dispose(ByVal disposeManagedResources As Boolean)

            If (Not Me.m_disposed) Then

                'Performed in a separate flow?
                If (disposeManagedResources) Then

                    'Dispose the transaction
                    If (Me.m_transaction IsNot Nothing) Then

                        ' Disposing an uncommitted transaction rolls it back, so this is done
                        ' while the connection is still open.
                        Me.m_transaction.Dispose()
                        Me.m_transaction = Nothing
                    End If

                    'Release the connection
                    If (Me.m_connection IsNot Nothing) Then
                        'Close the connection
                        If (Me.m_connection.State <> ConnectionState.Closed) Then

                            Try
                                ' Close errors are ignored so the connection is still disposed.
                                Me.m_connection.Close()
                            Catch
                                'don't care
                            End Try
                        End If

                        '  Release the connection.
                        Me.m_connection.Dispose()
                        Me.m_connection = Nothing
                    End If
                End If
            End If

            'Flag cleanup as completed.
            Me.m_disposed = True
        End Sub
#End Region

    End Class
End Namespace

Option Strict On

Namespace SQL
    ''' <summary>
    ''' The main command object
    ''' </summary>
    Public Class DataModuleCore
        Implements IDisposable, IDataModuleCore

#Region " Privates "

        Private m_disposed As Boolean = False
        ''' <summary>
        ''' True only when this object built the connection; only then does Dispose close and
        ''' dispose it.
        ''' </summary>
        Private m_internallyCreated As Boolean = False
        Private m_connection As DataConnection = Nothing

#End Region

#Region " Protected "

        '/// <summary>
        '/// Returns handle to database object
        '/// </summary>
        Protected Property Connection As IDbConnection
            Get
                Return (Me.m_connection.Connection)
            End Get
            Set(value As IDbConnection)
                Me.m_connection = New DataConnection(value)
            End Set
        End Property
#End Region

#Region " Creation "

        ''' <summary>
        '''  the common implementations
        ''' </summary>
        ''' <param name="connectionString"></param>
        ''' <param name="connectStart"></param>
        Public Sub New(ByVal connectionString As String, Optional ByVal connectStart As Boolean = True)

            ' connectStart True maps to 1, which opens the connection at once. False maps to 0 and
            ' leaves it closed.
            Me.m_connection = New DataConnection(connectionString, If(connectStart, 1, 0))
            Me.m_internallyCreated = True
        End Sub

        ''' <summary>
        '''  the common constructor with connection object
        ''' </summary>
        ''' <param name="connection"></param>
        Public Sub New(ByVal connection As DataConnection)

            ' The caller keeps ownership, and Dispose leaves this connection open and undisposed.
            Me.m_connection = connection
        End Sub

        ''' <summary>
        '''  mandatory destructor
        '''  the common implementations
        ''' </summary>
        Protected Overrides Sub Finalize()

            Call Dispose(False)
        End Sub

#End Region

#Region " Required Interface Implementations "

        Public ReadOnly Property ConnectionState As ConnectionState Implements IDataModuleCore.ConnectionState
            Get
                ' Reads through to the DataConnection. It throws once an owned connection has been
                ' disposed, because m_connection is then Nothing.
                Return (Me.m_connection.State)
            End Get
        End Property
#End Region

#Region " Enhanced Base Class Functionality "

        ''' <summary>
        '''  new functionality
        ''' </summary>
        ''' <param name="procedureName"></param>
        Protected Function NewCommand(ByVal procedureName As String) As Global.FENRIZA.Database.DataCommand Implements IDataModuleCore.NewCommand

            ' Passes no transaction, whereas NewSqlCommand passes the DataConnection's current
            ' one.
            Return ApplyTimeout(New Global.FENRIZA.Database.DataCommand(procedureName, Me.m_connection.Connection, Enums.DatabaseType.SqlServer))
        End Function

        ''' <summary>
        '''  new functionality
        ''' </summary>
        ''' <param name="sql"></param>
        Protected Function NewSqlCommand(sql As String) As Global.FENRIZA.Database.DataCommand Implements IDataModuleCore.NewSqlCommand

            ' Uses the transaction the DataConnection holds at the moment of this call.
            Return ApplyTimeout(New Global.FENRIZA.Database.DataCommand(sql, Me.m_connection.Connection, Me.m_connection.Transaction, System.Data.CommandType.Text, Enums.DatabaseType.SqlServer))
        End Function

#End Region

#Region " IDisposable Implementation "

        ''' <summary>
        '''  Public Dispose() function
        ''' </summary>
        Public Overloads Sub Dispose()

            Call Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        '''  IDisposable.Dispose() so Access as IDisposable for generic objects
        ''' </summary>
        Private Sub Iidisposable_Dispose() Implements IDisposable.Dispose

            Call Dispose()
        End Sub

        Sub Dispose_IDataModuleCore() Implements IDataModuleCore.Dispose

            Call Dispose()
        End Sub

        ''' <summary>
        '''  Protected Dispose function.  Release resources.
        ''' </summary>
        ''' <param name="disposeManagedResources"></param>
        ''' <remarks>
        ''' If disposeManagedResources=true, dispose managed resources.
        ''' Always release unmanaged resources.
        ''' This function is only called by the dispose() and the destructors.
        ''' </remarks>
        Public Overloads Sub Dispose(ByVal disposeManagedResources As Boolean)

            ' The finalizer path touches nothing but the disposed flag.
            If (Not Me.m_disposed) Then

                'Performed in a sepearte flow? (not the destructor)
                If (disposeManagedResources) Then

                    'Release the connection that was created by this object 
                    If (Me.m_internallyCreated) Then

                        If (Me.m_connection IsNot Nothing) Then

                            'close the connection( don't dispose)
                            If Me.m_connection.State <> ConnectionState.Closed Then
                                Try
                                    ' Close failures are ignored so the DataConnection is still
                                    ' disposed, which also disposes any transaction it holds.
                                    Me.m_connection.Connection.Close()
                                Catch
                                    'don't care
                                End Try
                            End If

                            Me.m_connection.Dispose()
                            Me.m_connection = Nothing
                        End If
                    End If
                End If
            End If

            'flag cleanup as completed
            Me.m_disposed = True
        End Sub

#End Region

    End Class

End Namespace

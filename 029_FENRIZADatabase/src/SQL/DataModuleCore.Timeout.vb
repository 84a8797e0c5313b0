Option Strict On

Namespace SQL
    ' Adds to DataModuleCore: the constructor with a command timeout and the ConnectionString that modules
    ' built on it (047 RenreTia.Data) use.
    Partial Public Class DataModuleCore

        ''' <summary>Command timeout in seconds for the commands this module makes; 0 keeps the provider's default.</summary>
        Private m_commandTimeout As Integer = 0
        Private m_hasCommandTimeout As Boolean = False

        ''' <summary>
        ''' As New(connectionString, connectStart), and every command from NewCommand / NewSqlCommand gets
        ''' commandTimeout seconds (0 = no limit, as ADO.NET has it).
        ''' </summary>
        Public Sub New(ByVal connectionString As String, ByVal connectStart As Boolean, ByVal commandTimeout As Integer)
            Me.New(connectionString, connectStart)
            If commandTimeout < 0 Then Throw New ArgumentOutOfRangeException("commandTimeout", commandTimeout, "The timeout cannot be negative.")
            Me.m_commandTimeout = commandTimeout
            Me.m_hasCommandTimeout = True
        End Sub

        ''' <summary>The connection string this module connects with (as given, with its credentials).</summary>
        Protected ReadOnly Property ConnectionString As String
            Get
                Return Me.m_connection.ConnectionString
            End Get
        End Property

        ''' <summary>Gives the command this module's timeout, when one was set.</summary>
        Private Function ApplyTimeout(ByVal command As Global.FENRIZA.Database.DataCommand) As Global.FENRIZA.Database.DataCommand
            If Me.m_hasCommandTimeout Then command.CommandTimeout = Me.m_commandTimeout
            Return command
        End Function

    End Class
End Namespace

Option Strict On

Namespace SQL
    ' Adds to DataConnection: the connection string it was made with.
    Partial Public Class DataConnection

        ''' <summary>
        ''' The connection string as given to the constructor. (SqlConnection.ConnectionString drops the password
        ''' once the connection is open, so this is the one to make another connection from.)
        ''' </summary>
        Public ReadOnly Property ConnectionString As String
            Get
                Return Me.m_connectionString
            End Get
        End Property

    End Class
End Namespace

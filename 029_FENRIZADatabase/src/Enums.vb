''' <summary>
''' Enumerations of the data-access layer.
''' </summary>
Public NotInheritable Class Enums

    Private Sub New()
    End Sub

    ''' <summary>The database server a command is made for.</summary>
    Public Enum DatabaseType
        ''' <summary>Microsoft SQL Server, through System.Data.SqlClient.</summary>
        SqlServer
    End Enum

End Class

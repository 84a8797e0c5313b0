Imports FENRIZA.Database

Public Class DataConnectionTests

    <Fact>
    Public Sub Connect_UsesTheConnectionStringItIsGiven()
        Using conn As New SQL.DataConnection("Data Source=first;Initial Catalog=Court", 0)
            conn.Connect("Data Source=second;Initial Catalog=Archive", False)
            Assert.Equal("Data Source=second;Initial Catalog=Archive", conn.Connection.ConnectionString)
        End Using
    End Sub

End Class

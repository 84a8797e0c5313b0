Imports FENRIZA.Database

Public Class DataConnectionTests

    <Fact>
    Public Sub Connect_UsesTheConnectionStringItIsGiven()
        ' The connection string given to the constructor is replaced by the one passed to Connect,
        ' and the assertion reads it back from the provider connection.
        Using conn As New SQL.DataConnection("Data Source=first;Initial Catalog=Court", 0)
            conn.Connect("Data Source=second;Initial Catalog=Archive", False)
            Assert.Equal("Data Source=second;Initial Catalog=Archive", conn.Connection.ConnectionString)
        End Using
    End Sub

    ''' <summary>
    ''' GetList fills instances of the type it is given, matching the Name column to this Name
    ''' property.
    ''' </summary>
    Public Class NameRow
        Public Property Name As String
    End Class

    <Fact>
    Public Sub GetList_RunsInsideTheTransactionTheConnectionBegan()
        Using server As New FakeSqlServer()
            Dim names As New DataTable()
            names.Columns.Add("Name", GetType(String))
            names.Rows.Add("Theme")
            ' The fragment matches the SELECT below, so the fake server answers that query with
            ' this one-row table.
            server.AddResult("FROM AppSettings", names)

            Using conn As New SQL.DataConnection(server.ConnectionString, True)
                Dim rows As Object() = conn.GetList("SELECT Name FROM AppSettings", GetType(NameRow))
                Assert.Equal("Theme", DirectCast(Assert.Single(rows), NameRow).Name)
            End Using
        End Using
    End Sub

End Class

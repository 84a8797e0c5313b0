Imports FENRIZA.Database

Public Class UtilitiesTests

    Public Class NumberedRow
        Public Property CaseID As Integer
    End Class

    <Fact>
    Public Sub ReaderToCoreObjectCollection_PassesOnARowThatCannotBeBuilt()
        ' The column is String while NumberedRow.CaseID is Integer, so the first row's "1"
        ' converts but "2020-CF-1" cannot, and building fails partway through the list.
        Dim t As New DataTable("tblCase")
        t.Columns.Add("CaseID", GetType(String))
        t.Rows.Add("1")
        t.Rows.Add("2020-CF-1")
        Using cmd As New SQL.DataCommand("RenreTia_CaseDockets", New TableConnection(t))
            Dim reader As DataReader = cmd.ExecuteReader()
            Assert.ThrowsAny(Of Exception)(Function() Utilities.ReaderToCoreObjectCollection(Of List(Of NumberedRow), NumberedRow)(reader))
            ' The reader is expected to be closed even though building threw.
            Assert.True(reader.Reader.IsClosed)
        End Using
    End Sub

    <Fact>
    Public Sub ReaderToCoreObject_PassesOnARowThatCannotBeBuilt()
        Dim t As New DataTable("tblCase")
        t.Columns.Add("CaseID", GetType(String))
        ' A single row that cannot be converted, so ReaderToCoreObject fails on the only row it
        ' maps.
        t.Rows.Add("2020-CF-1")
        Using cmd As New SQL.DataCommand("RenreTia_CaseDetails", New TableConnection(t))
            Dim reader As DataReader = cmd.ExecuteReader()
            Assert.ThrowsAny(Of Exception)(Function() Utilities.ReaderToCoreObject(Of NumberedRow)(reader))
            Assert.True(reader.Reader.IsClosed)
        End Using
    End Sub

End Class

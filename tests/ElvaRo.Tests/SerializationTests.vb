Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports ElvaRo

Public Class SerializationTests

    <Fact>
    Public Sub DataSetRoundTrip_KeepsColumnTypesAndEmptyTables()
        Dim ds As New DataSet("Cases")
        Dim t As DataTable = ds.Tables.Add("tblCase")
        t.Columns.Add("CaseID", GetType(Integer))
        t.Rows.Add(7)
        ds.Tables.Add("tblCaseNote").Columns.Add("Note", GetType(String))
        ' The round trip goes through the library's own text form. The next checks show that the
        ' Integer column type survives and is not turned into strings.
        Dim copy As DataSet = Serialization.DeserializeDataset(Serialization.SerializeDataset(ds))
        Assert.Equal(GetType(Integer), copy.Tables("tblCase").Columns("CaseID").DataType)
        ' A table with no rows is still recreated.
        Assert.True(copy.Tables.Contains("tblCaseNote"))
    End Sub

    <Fact>
    Public Sub SerializeObject_CanBeReadBack()
        Dim text As String = Serialization.SerializeObject(New Date(2021, 3, 4))
        ' The text is read back by decoding Base64 and then using BinaryFormatter, which fixes the
        ' format SerializeObject must produce.
        Dim back As Object = New BinaryFormatter().Deserialize(New MemoryStream(Convert.FromBase64String(text)))
        Assert.Equal(New Date(2021, 3, 4), back)
    End Sub

End Class

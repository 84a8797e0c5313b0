Imports System.IO
Imports System.Text
Imports ElvaRo

Public Class ImportExportTests

    <Fact>
    Public Sub Csv2DataTable_HeaderLineNamesTheColumnsAndIsNoDataRow()
        Dim csv As String = "CaseNumber,County" & vbCrLf & "2021-TR-9,Dade" & vbCrLf
        ' The third argument is the quote text: empty here, a double quote in the UtilityTests
        ' call. True makes the first line give the column names instead of a data row.
        Dim table As DataTable = ImportExport.CSV2DataTable(New MemoryStream(Encoding.ASCII.GetBytes(csv)), ",", "", True)
        Assert.Equal("County", table.Columns(1).ColumnName)
        Assert.Equal(1, table.Rows.Count)
        Assert.Equal("2021-TR-9", table.Rows(0)("CaseNumber"))
    End Sub

End Class

Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Clearing the text fields of a DOR worksheet row that hold text (assigning Nothing, as a cleared
''' bound field does) on a row saved through the FakeSqlServer on 127.0.0.1: each field reads
''' empty and the row saves again with the columns set to an empty string.
''' </summary>
Public Class DORWorksheetTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
  End Sub

  <Fact>
  Public Sub TextFieldsHoldingTextClearedWithNothingReadEmptyAndAreSavedEmpty()
    Dim row As New cDORWorksheet(_db, Nothing)
    row.DORSection = "4A"
    row.DORLineItem = "12"
    row.StatuteNumber = "316.193"
    row.Description = "DUI"
    Assert.Equal(1, row.Save())
    _srv.ClearCalls()

    row.DORSection = Nothing
    row.DORLineItem = Nothing
    row.StatuteNumber = Nothing
    row.Description = Nothing
    Assert.Equal("", row.DORSection)
    Assert.Equal("", row.DORLineItem)
    Assert.Equal("", row.StatuteNumber)
    Assert.Equal("", row.Description)
    Assert.Equal(1, row.Save())

    Dim update = _srv.Calls.First(Function(c) c.Text.Contains("UPDATE tblDORWorksheet SET"))
    For Each field In {"DORSection", "DORLineItem", "StatuteNumber", "Description"}
      Assert.Equal("", update.Values("@" & field))
    Next
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class

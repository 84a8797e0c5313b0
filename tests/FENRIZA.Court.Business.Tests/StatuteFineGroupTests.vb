Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' A statute fine group (cStatuteFineGroup over tblStatuteFineGroup) saved against the
''' FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class StatuteFineGroupTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
  End Sub

  <Fact>
  Public Sub AFineGroupClearedWithNothingIsSavedEmpty()
    Dim group As New cStatuteFineGroup(_db, Nothing)
    group.FineGroup = "DUI"
    group.FineGroupDescription = "Driving under the influence"
    ' The first Save of the new group returns 1, and its calls are then cleared, so the UPDATE
    ' found below can only come from the second Save.
    Assert.Equal(1, group.Save())
    _srv.ClearCalls()

    ' Both text fields go from holding text to Nothing; the save that follows must send each of
    ' them as an empty string.
    group.FineGroup = Nothing
    group.FineGroupDescription = Nothing

    Assert.Equal(1, group.Save())
    ' First throws if the second Save sent no UPDATE for tblStatuteFineGroup.
    Dim update = _srv.Calls.First(Function(c) c.Text.Contains("UPDATE tblStatuteFineGroup SET"))
    Assert.Equal("", update.Values("@FineGroup"))
    Assert.Equal("", update.Values("@FineGroupDescription"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class

Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' A case note (cCaseNote over tblCaseNote) loaded, changed and saved against the FakeSqlServer
''' on 127.0.0.1.
''' </summary>
Public Class CaseNoteTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    ' Loading note 7 is answered with this single row.
    _srv.AddResult("FROM tblCaseNote", RowOf(GetType(cCaseNote), New Dictionary(Of String, Object) From {{"CaseNoteID", 7}, {"NoteText", "Call back Monday"}}))
  End Sub

  <Fact>
  Public Sub ANoteTextClearedToNothingIsSavedEmpty()
    Dim note As New cCaseNote(_db, Nothing)
    ' Load returns the number of rows it read: 1 for the single prepared row.
    Assert.Equal(1, note.Load(7))
    ' Clearing the text to Nothing is the case under test.
    note.NoteText = Nothing
    Assert.Equal(1, note.Save())
    ' The UPDATE sends an empty string for @NoteText, not a null.
    Assert.Equal("", _srv.Calls.First(Function(c) c.Text.Contains("UPDATE tblCaseNote SET")).Values("@NoteText"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class

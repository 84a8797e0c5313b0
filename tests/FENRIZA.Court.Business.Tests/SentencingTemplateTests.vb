Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' A sentencing template (cSentencingTemplate over tblSentencingTemplate) saved from a
''' cSentencingInfo and read back, against the FakeSqlServer on 127.0.0.1.
''' </summary>
Public Class SentencingTemplateTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    ' The map of prepared answers is empty; every other statement is left to
    ' RowTables.AnswerOthersEmpty.
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
  End Sub

  <Fact>
  Public Sub AccentedTextInATemplateIsReadBackAsWritten()
    Dim template As New cSentencingTemplate(_db, Nothing)
    Dim info As New cSentencingInfo()
    ' ñ and ó lie outside ASCII; the assertions below require both to come back unchanged through
    ' SaveTemplate and GetSentencingInfo.
    info.Commitment = "Peña County Jail"
    info.SentenceProvision1 = "Curso de educación vial"

    template.SaveTemplate(info)

    ' The read goes through GetSentencingInfo rather than reusing the info object that was saved,
    ' so each field is compared as it is read back.
    Dim readBack As cSentencingInfo = template.GetSentencingInfo()
    Assert.Equal("Peña County Jail", readBack.Commitment)
    Assert.Equal("Curso de educación vial", readBack.SentenceProvision1)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class

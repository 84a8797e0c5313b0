Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' Text fields cleared with Nothing, as a bound control or a null column does, on rows loaded from
''' the FakeSqlServer on 127.0.0.1: the field is emptied (and saved empty) instead of throwing.
''' </summary>
Public Class TextFieldClearedWithNothingTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
  End Sub

  <Fact>
  Public Sub AJailBookingDocketCodeClearedWithNothingIsSavedEmpty()
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM tblJailBookingDocument ", RowOf(GetType(cJailBookingDocument), New Dictionary(Of String, Object) From {{"JailBookingDocumentID", 7}, {"DocketCode", "BOOK"}})}})
    Dim d As New cJailBookingDocument(_db, Nothing)
    Assert.Equal(1, d.Load(7))
    d.DocketCode = Nothing
    Assert.Equal(1, d.Save())
    Assert.Equal("", _srv.Calls.First(Function(c) c.Text.Contains("UPDATE tblJailBookingDocument SET")).Values("@DocketCode"))
  End Sub

  <Fact>
  Public Sub ACitationNumberAndATemplateTitleClearedWithNothingAreEmpty()
    Dim citation As New cJALVEVIA(_db, Nothing)
    citation.CitationNumber = "1234567"
    citation.CitationNumber = Nothing
    Assert.Equal("", citation.CitationNumber)
    Dim version As New cDocumentTemplateVersion(_db, Nothing)
    version.Title = "Notice"
    version.Title = Nothing
    Assert.Equal("", version.Title)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class

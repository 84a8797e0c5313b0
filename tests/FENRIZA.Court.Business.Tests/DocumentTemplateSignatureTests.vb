Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' The signatures of a document template version (cDocumentTemplateVersion.LoadSignatures) are
''' read from the query save header that points at that version, on the FakeSqlServer.
''' </summary>
Public Class DocumentTemplateSignatureTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
    _srv.AddResult("FROM tblQuerySaveHeader", NoRowsOf(GetType(cQuerySaveHeader)))
  End Sub

  ''' <summary>
  ''' Every tblQuerySaveHeader read is answered with an empty table of cQuerySaveHeader columns, so
  ''' the test checks only what LoadSignatures asks for, not any signatures it finds.
  ''' </summary>
  <Fact>
  Public Sub TheHeaderIsLookedUpByTheVersionItWasSavedFor()
    Dim template As New cDocumentTemplate(_db, Nothing)
    template.ID = 3
    Dim version As New cDocumentTemplateVersion(_db, Nothing)
    version.ID = 7
    ' The version belongs to template 3, but the lookup below is expected to use the version's own
    ' ID 7, not the template's ID.
    version.Template = template
    Dim q As New cQuery(_db, Nothing)
    q.QueryID = 11

    version.LoadSignatures(q)

    ' Single fails if the header table is read more than once. The three parameters show that the
    ' header is keyed by the source table name, the version ID and the query ID.
    Dim read = _srv.Calls.Single(Function(c) c.Text.Contains("FROM tblQuerySaveHeader"))
    Assert.Equal("DocumentTemplateVersion", read.Values("@SourceTableName"))
    Assert.Equal(7, read.Values("@SourceTableID"))
    Assert.Equal(11, read.Values("@QueryID"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class

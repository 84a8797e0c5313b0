Imports FENRIZA.Court.Business

''' <summary>
''' The case of an eRecord (ceRecord.ParentCase), found through its documents' case docket on the
''' FakeSqlServer on 127.0.0.1: with no document on a case docket it has no case.
''' </summary>
Public Class ERecordTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub AnERecordWithNoDocumentOnACaseDocketHasNoCase()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Using er As New ceRecord(g.Database, g)
      er.eRecordID = 7

      Assert.Null(er.ParentCase)
    End Using
    Assert.Contains(_srv.Calls, Function(c) c.Text.Contains("from tbldocument with(nolock) where erecordid = 7"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

Imports FENRIZA.Court.Business

''' <summary>
''' Numbering a purge (cPurge.AssignPurgeDispositionNumber, run when its court type is chosen):
''' the number comes from the purge sequence of the court type; a court type without one is refused.
''' </summary>
Public Class PurgeRulesTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ACourtTypeWithoutAPurgeSequenceCannotNumberAPurge()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {{"FROM [tblCourtType]", CourtTypeRows({5, "CF"})}})
    Dim purge As New cPurge(g.Database, g)

    ' Choosing the court type numbers the purge at once.
    Dim ex = Assert.Throws(Of ArgumentNullException)(Sub() purge.CourtTypeID = 5)
    Assert.Contains("tblCourtType.PurgeSequenceID is 0 for the purge disposition number!", ex.Message)
    Assert.DoesNotContain(_srv.Calls, Function(c) c.Text.Contains("win_GetSequenceNumber"))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

Imports FENRIZA.Court.Business

''' <summary>
''' Finding a case event of a type (cCase.CaseEventByType): True for the disposed flag finds an
''' event that has a court result, False one that has none.
''' </summary>
Public Class CaseEventByTypeTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheDisposedFlagFindsTheEventWithACourtResult()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"FROM [tblEventType]", RowOf(GetType(cEventType), New Dictionary(Of String, Object) From {{"EventTypeID", 4}, {"EventTypeCode", "HEAR"}, {"Active", True}})}})
    Dim c As New cCase(g.Database, g)
    Dim pending As cCaseEvent = c.CaseEvents.CreateNew()
    pending.CaseEventTypeID = 4
    Dim held As cCaseEvent = c.CaseEvents.CreateNew()
    held.CaseEventTypeID = 4
    held.CourtResult = "HELD"

    Assert.Same(held, c.CaseEventByType("TRIAL,HEAR", True))
    Assert.Same(pending, c.CaseEventByType("TRIAL,HEAR", False))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

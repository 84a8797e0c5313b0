Imports FENRIZA.Court.Business

''' <summary>
''' Closing a case (cCase.CloseCase): a case with no reopens takes the close date on itself and
''' the status CLOS.
''' </summary>
Public Class CaseCloseTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ACaseWithoutReopensIsClosedOnTheGivenDate()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    ' The court type gives no closing court result to future events.
    _srv.AddResult("FROM tblCourtTypeEventType", NoRowsOf(GetType(cCourtTypeEventType)))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim c As New cCase(g.Database, g)
    c.CaseStatus = "OPEN"

    Assert.True(c.CloseCase(New Date(2024, 3, 15)))

    Assert.Equal(New Date(2024, 3, 15), c.CaseCloseDate)
    Assert.Equal("CLOS", c.CaseStatus)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

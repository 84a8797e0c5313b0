Imports FENRIZA.Court.Business

''' <summary>
''' The fee totals a case reports (cCase): the ICP-only waived total counts only the waived
''' amounts of fees that are ICP enabled.
''' </summary>
Public Class CaseTotalsTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub TheIcpOnlyWaivedTotalLeavesOutFeesThatAreNotIcp()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim c As New cCase(g.Database, g)
    For Each icp In {True, False}
      Dim fee As New cFee(g.Database, g)
      fee.ICPEnabled = icp
      Dim cf As New cCaseFee(g.Database, g)
      cf.Fee = fee
      cf.Assessed = True
      cf.WaivedAmount = If(icp, 30D, 50D)
      c.CaseFees.Add(cf)
    Next

    Assert.Equal(30D, c.TotalAssessedWaivedAmountForIcpOnly)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

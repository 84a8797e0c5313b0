Imports FENRIZA.Court.Business

''' <summary>
''' The disbursements a fee that adds by effective dates takes (cFeeCalc): one whose range ends
''' today still applies today, whatever the time of day.
''' </summary>
Public Class FeeCalcEffectiveDateTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ADisbursementAppliesOnTheLastDayOfItsRange()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim fee As New cFee(g.Database, g)
    fee.AddBasedOnEffectiveDates = True
    Dim disb As cFeeDisbursement = fee.FeeDisbursements.CreateNew()
    disb.FeeDisbursementID = 1
    disb.StartEffectiveDate = New Date(2024, 1, 1)
    disb.EndEffectiveDate = Date.Today

    Dim calc As New cFeeCalc(100D, fee, Nothing, Nothing, Nothing, Nothing)

    Assert.Equal(1, calc.Disbursements.Count)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

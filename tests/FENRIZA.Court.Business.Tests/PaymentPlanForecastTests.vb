Imports FENRIZA.Court.Business

''' <summary>
''' The forecast of a payment plan (cPaymentPlan.ForecastPayments), with the globals of a data
''' layer on the FakeSqlServer on 127.0.0.1: case 5 owes 1,000.00 on fee 7 at 5% simple interest,
''' accrued up to 1 January 2024.
''' </summary>
Public Class PaymentPlanForecastTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub EachMonthlyInstallmentAddsTheInterestSinceTheInstallmentBefore()
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"FROM [tblCourtType]", CourtTypeRows({1, "CR"})},
      {"FROM [tblInterestType]", RowOf(GetType(cInterestType), New Dictionary(Of String, Object) From {
        {"InterestTypeID", 1}, {"InterestType", CShort(cCaseFee.eInterestType.Simple)}, {"PercentageRateType", CShort(cCaseFee.ePercentageRateType.FixedUseTable)}})},
      {"FROM tblCaseFeeInterest WITH", RowOf(GetType(cCaseFeeInterest), New Dictionary(Of String, Object) From {
        {"CaseFeeInterestID", 70}, {"CaseFeeID", 7}, {"InterestTypeID", 1}, {"InterestStartDate", New Date(2023, 1, 1)}, {"PercentageRate", 0.05D}})},
      {"FROM tblCaseFee WITH", RowOf(GetType(cCaseFee), New Dictionary(Of String, Object) From {
        {"CaseFeeID", 7}, {"CaseID", 5}, {"FeeID", 3}, {"TotalFee", 1000D}, {"AmountOutstanding", 1000D}, {"Assessed", True}, {"InterestAccruedDate", New Date(2024, 1, 1)}})}})
    g.Load("Court")
    Dim c As New cCase(g.Database, g)
    c.SuppressDirty = True
    c.CaseID = 5
    c.CourtTypeID = 1
    c.SuppressDirty = False
    g.OpenGlobalCase(c)
    Dim plan As New cPaymentPlan(g.Database, g)
    plan.FakePaymentPlanCaseFees.AddCaseFee(5, 7)

    ' Two installments from Monday 1 January 2024: 500.00 then, and 500.00 on 1 February with
    ' the 31 days of interest on it since then, 2.12; spread evenly, 501.06 each.
    Dim forecast = plan.ForecastPayments(2, 0D, New Date(2024, 1, 1), New List(Of Integer) From {5})

    Assert.Equal({501.06D, 501.06D}, forecast.Select(Function(f) f.PaymentAmount).ToArray())
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

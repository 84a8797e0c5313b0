Imports FENRIZA.Court.Business

''' <summary>
''' The interest job on one source of interest (cCaseFeeInterest) of a 1,000.00 case fee at 5%
''' simple interest, against the FakeSqlServer on 127.0.0.1, whose clock reads 1 February 2024.
''' Each accrual row counts the days from its start date up to its end date; the first row of a
''' source counts its end day too, and a later run, starting on that end day, must not charge it
''' again.
''' </summary>
Public Class InterestAccrualRunTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _g As cGlobal

  Public Sub New()
    _g = SettingRows.DataLayer(_srv).Globals
    Dim today As New DataTable()
    today.Columns.Add("Now", GetType(String))
    today.Rows.Add("2024-02-01 09:00:00")
    ' Each row inserted takes the next identity, so saved accruals keep apart in their collection.
    AnswerNextIdentity(_srv, 100)
    AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable) From {
      {"win_CurrentDateTime_2_4", today},
      {"FROM [tblInterestType]", InterestTypes()},
      {"FROM tblCaseFeeDisbursement WITH", RowOf(GetType(cCaseFeeDisbursement), New Dictionary(Of String, Object) From {
        {"CaseFeeDisbursementID", 50}, {"CaseFeeID", 5}, {"DisburseAmount", 1000D}, {"CalculatedAmount", 1000D}})}})
  End Sub

  ''' <summary>Type 1: simple, rate from the source (FixedUseTable); type 2: simple, Fixed with a rate the user enters.</summary>
  Private Shared Function InterestTypes() As DataTable
    Dim t As DataTable = RowOf(GetType(cInterestType), New Dictionary(Of String, Object) From {
      {"InterestTypeID", 1}, {"InterestType", CShort(cCaseFee.eInterestType.Simple)}, {"PercentageRateType", CShort(cCaseFee.ePercentageRateType.FixedUseTable)}})
    t.ImportRow(RowOf(GetType(cInterestType), New Dictionary(Of String, Object) From {
      {"InterestTypeID", 2}, {"InterestType", CShort(cCaseFee.eInterestType.Simple)}, {"PercentageRateType", CShort(cCaseFee.ePercentageRateType.Fixed)}}).Rows(0))
    Return t
  End Function

  ''' <summary>A source, not yet saved, on a fee of 1,000.00 at 5% from the given start date, with the given accruals (start, end, amount) already made.</summary>
  Private Function Source(ByVal interestTypeID As Integer, ByVal start As Date, ParamArray ByVal accruals As Object()()) As cCaseFeeInterest
    ' Fee 5, whose one disbursement (a court cost of 1,000.00) the server holds.
    Dim cf As New cCaseFee(_g.Database, _g)
    cf.SuppressDirty = True
    cf.CaseFeeID = 5
    cf.SuppressDirty = False
    cf.SetTotalFee(1000D)
    Dim cfi As cCaseFeeInterest = cf.CaseFeeInterests.CreateNew()
    cfi.SuppressDirty = True
    cfi.InterestTypeID = interestTypeID
    cfi.InterestStartDate = start
    cfi.PercentageRate = 0.05D
    For Each a In accruals
      Dim cfia As cCaseFeeInterestAccrual = cfi.CaseFeeInterestAccruals.CreateNew()
      cfia.SuppressDirty = True
      cfia.StartDate = CDate(a(0)) : cfia.EndDate = CDate(a(1)) : cfia.AccrualAmount = CDec(a(2))
      cfia.Principal = 1000D : cfia.InterestRate = 0.05D
      cfia.SuppressDirty = False
    Next
    cfi.SuppressDirty = False
    Return cfi
  End Function

  Private Shared Function Active(ByVal cfi As cCaseFeeInterest) As List(Of cCaseFeeInterestAccrual)
    Return cfi.CaseFeeInterestAccruals.Cast(Of cCaseFeeInterestAccrual)().Where(Function(a) a.ReverseDate = Date.MinValue).ToList()
  End Function

  <Fact>
  Public Sub ARunAfterAnEarlierRunDoesNotChargeItsLastDayAgain()
    Dim cfi = Source(1, New Date(2024, 1, 1))
    Dim cf = cfi.ParentCaseFeeInterests.ParentCaseFee
    ' The first run accrues 1 to 10 January, both days counted: 10 days, 1.37.
    Assert.Equal(1.37D, cfi.AccrueInterest(cf, New Date(2024, 1, 10)))
    ' The next run owes 11 to 20 January: 10 days, 1.37 (not 11 days, 1.51).
    Assert.Equal(1.37D, cfi.AccrueInterest(cf, New Date(2024, 1, 20)))
    ' 1 to 20 January in all: 20 days, 2.74.
    Assert.Equal(2.74D, cfi.InterestAccrued)
  End Sub

  <Fact>
  Public Sub TheInterestAccruedByADateSumsTheAccrualsEndingByThen()
    Dim cfi = Source(1, New Date(2024, 1, 1), {New Date(2024, 1, 1), New Date(2024, 1, 10), 1.37D}, {New Date(2024, 1, 10), New Date(2024, 1, 20), 1.37D})
    Assert.Equal(1.37D, cfi.TotalInterestAccruedByDate(New Date(2024, 1, 15)))
    Assert.Equal(2.74D, cfi.TotalInterestAccruedByDate(New Date(2024, 1, 20)))
  End Sub

  <Fact>
  Public Sub AForecastPastTodayProjectsInterestWhenAccrualsReachToday()
    ' Accrued through 1 February, the server's today.
    Dim cfi = Source(1, New Date(2024, 1, 1), {New Date(2024, 1, 1), New Date(2024, 2, 1), 4.38D})
    ' 2 February to 2 March 2024: 30 days, 4.11.
    Assert.Equal(4.11D, cfi.ForecastAccruals(cfi.ParentCaseFeeInterests.ParentCaseFee, New Date(2024, 3, 2)))
  End Sub

  <Fact>
  Public Sub AnEarlierStartDateFillsTheGapWithoutTheFirstAccrualsStartDay()
    ' The first accrual, 10 to 20 January, counts 10 January itself.
    Dim cfi = Source(1, New Date(2024, 1, 10), {New Date(2024, 1, 10), New Date(2024, 1, 20), 1.51D})
    cfi.InterestStartDate = New Date(2024, 1, 1)
    ' The gap is 1 to 9 January: 9 days, 1.23 (not 10 days, 1.37).
    Dim gap = Active(cfi).Single(Function(a) a.StartDate = New Date(2024, 1, 1))
    Assert.Equal(New Date(2024, 1, 10), gap.EndDate)
    Assert.Equal(1.23D, gap.AccrualAmount)
  End Sub

  <Fact>
  Public Sub ANewFixedRateReplacesTheAccrualsItReverses()
    Dim cfi = Source(2, New Date(2024, 1, 1), {New Date(2024, 1, 1), New Date(2024, 1, 10), 1.37D})
    cfi.PercentageRate = 0.1D
    ' The accrual at 5% is reversed and 1 to 10 January accrued again at 10%: 10 days, 2.74.
    Dim redone = Assert.Single(Active(cfi))
    Assert.Equal(0.1D, redone.InterestRate)
    Assert.Equal(2.74D, redone.AccrualAmount)
    Assert.Equal(2.74D, cfi.InterestAccrued)
  End Sub

  <Fact>
  Public Sub ASourceWithoutAnInterestTypeHasNoPerDiemRate()
    Dim cfi = Source(0, New Date(2024, 1, 1))
    Assert.Equal(0D, cfi.CurrentPerDiemRate(1000D, 0D, 0D, 0D, 0D))
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

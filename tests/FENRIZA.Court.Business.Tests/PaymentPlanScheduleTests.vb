Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Business

''' <summary>
''' cPaymentPlanSchedules.AddAmount on a plan's schedule, saved through the FakeSqlServer on
''' 127.0.0.1, with the globals' own data layer there: the rows it adds are stored with the plan's
''' interest rate and per diem and the monthly term type.
''' </summary>
Public Class PaymentPlanScheduleTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()
  Private ReadOnly _db As FENRIZADataBase

  Public Sub New()
    _db = New FENRIZADataBase(_srv.ConnectionString, FENRIZADataBase.PTGDBPlatform.dbPlatformMSSQL)
    _db.CurrentUser.PartyID = 9
  End Sub

  <Fact>
  Public Sub AddedRowsAreStoredWithThePlansInterestRatePerDiemAndMonthlyTerm()
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    RowTables.AnswerOthersEmpty(_srv, New Dictionary(Of String, DataTable))
    Dim plan As New cPaymentPlan(_db, g)
    plan.InterestRate = 5.5D
    plan.PerDiem = 0.25D
    Dim schedules As New cPaymentPlanSchedules(_db, g)
    schedules.ParentPaymentPlan = plan
    With schedules.CreateNew()
      .PaymentPlanID = 7
      .AmountDue = 50D
      .BaseDueDate = New Date(2024, 1, 15)
    End With
    _srv.ClearCalls()

    ' 100 more at the usual 50 a month: two new rows, on 15 February and 15 March.
    schedules.AddAmount(100D, 7)

    Dim inserts = _srv.Calls.Where(Function(c) c.Text.StartsWith("INSERT INTO tblPaymentPlanSchedule", StringComparison.OrdinalIgnoreCase)).ToList()
    Assert.Equal(2, inserts.Count)
    For Each insert In inserts
      Assert.Equal(5.5D, insert.Values("@InterestRate"))
      Assert.Equal(0.25D, insert.Values("@PerDiem"))
      Assert.Equal("M", insert.Values("@TermType"))
    Next
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _db.Dispose()
    _srv.Dispose()
  End Sub

End Class

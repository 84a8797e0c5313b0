Imports System.Windows.Forms
Imports FENRIZA.Court.Business

''' <summary>
''' The check on a charge date being cleared (cCaseCharge.ChargeDateIsOK) and the carry of a
''' sentence length given in parts of a year or month (cCaseCharge.DetermineOBTSLengths).
''' </summary>
Public Class ChargeDateCheckTests
  Implements IDisposable

  Private ReadOnly _srv As New FakeSqlServer()

  <Fact>
  Public Sub ClearingADecisionDateNoSentenceDateHoldsAsksToClearNothing()
    ' The SettingRows object is built only for its effect on _srv. The variable is not read again.
    Dim rows As New SettingRows(_srv, "Court", New Dictionary(Of String, String))
    Dim g As cGlobal = SettingRows.DataLayer(_srv).Globals
    g.Load("Court")
    Dim charge As New cCaseCharge(g.Database, g)
    ' Only the decision date is set, so no sentence date depends on it.
    charge.CourtDecisionDate = New Date(2024, 2, 1)
    ' buttons is passed by reference and starts as OK, so reading YesNo afterwards shows that the
    ' check set it.
    Dim buttons As MessageBoxButtons = MessageBoxButtons.OK
    ' Passing DateTime.MinValue as the new value means the decision date is being cleared.
    Dim message = cCaseCharge.ChargeDateIsOK("CourtDecisionDate", charge, DateTime.MinValue, buttons)
    Assert.Equal(MessageBoxButtons.YesNo, buttons)
    ' With no sentence dates set, the message names neither of them.
    Assert.DoesNotContain("SentenceImposedDate", message)
    Assert.DoesNotContain("SentenceEffectiveDate", message)
  End Sub

  <Fact>
  Public Sub PartsOfAYearOrMonthCarryAsMonthsAndDays()
    ' 1.5 years carries to 1 year and 6 months (0.5 × 12 = 6), with no days.
    Dim lengths = cCaseCharge.DetermineOBTSLengths(1.5D, 0D, 0D)
    Assert.Equal(1, lengths.Years)
    Assert.Equal(6, lengths.Months)
    Assert.Equal(0, lengths.Days)
    ' 2.5 months carries to 2 months and 15 days, half a month counting as 15 days.
    lengths = cCaseCharge.DetermineOBTSLengths(0D, 2.5D, 0D)
    Assert.Equal(0, lengths.Years)
    Assert.Equal(2, lengths.Months)
    Assert.Equal(15, lengths.Days)
  End Sub

  Public Sub Dispose() Implements IDisposable.Dispose
    _srv.Dispose()
  End Sub

End Class

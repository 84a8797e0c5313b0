Imports FENRIZA.Court.Business

''' <summary>
''' Recurrence dates (payment plans, scheduled events) from tblRecurrence settings, computed in
''' memory by cRecurrence.GetRecurrenceDates and its month helpers.
''' </summary>
Public Class RecurrenceRulesTests

  Private Shared Function Weekly(ByVal start As Date, ByVal everyWeeks As Integer, ByVal count As Integer, ByVal ParamArray days As DayOfWeek()) As cRecurrence
    Dim r As New cRecurrence(Nothing, Nothing)
    Dim flags(6) As Boolean
    For Each d In days
      flags(CInt(d)) = True
    Next
    r.StartDate = start
    r.Weekdays = cRecurrence.IntegerFromWeekdays(flags)
    r.NumberWeeks = everyWeeks
    r.EndNumber = count
    r.enumRecurrenceType = cRecurrence.eRecurrenceType.Weekly
    r.enumRecurrenceEndType = cRecurrence.eRecurrenceEndType.FixedNumber
    Return r
  End Function

  <Fact>
  Public Sub WeeklyOnMondaysAndWednesdaysGivesTheFirstDatesInOrder()
    Dim r = Weekly(New Date(2024, 1, 1), 1, 4, DayOfWeek.Wednesday, DayOfWeek.Monday)
    Dim dates = cRecurrence.GetRecurrenceDates(r).Values.ToArray()
    Assert.Equal({New Date(2024, 1, 1), New Date(2024, 1, 3), New Date(2024, 1, 8), New Date(2024, 1, 10)}, dates)
  End Sub

  <Fact>
  Public Sub EveryOtherWeekSkipsTheWeeksBetween()
    ' Weeks run Sunday to Saturday; the starting week is kept, the next one skipped.
    Dim r = Weekly(New Date(2024, 1, 1), 2, 3, DayOfWeek.Friday)
    Dim dates = cRecurrence.GetRecurrenceDates(r).Values.ToArray()
    Assert.Equal({New Date(2024, 1, 5), New Date(2024, 1, 19), New Date(2024, 2, 2)}, dates)
  End Sub

  <Fact>
  Public Sub NthWeekdayOfTheMonthAndTheLastOne()
    Assert.Equal(New Date(2024, 1, 9), cRecurrence.GetNthDayOfNthWeek(2024, 1, DayOfWeek.Tuesday, 2))
    ' "Last" (5) past the month end steps back a week: January 2024 has four Fridays.
    Assert.Equal(New Date(2024, 1, 26), cRecurrence.GetNthDayOfNthWeek(2024, 1, DayOfWeek.Friday, 5))
    ' June 2024 starts on a Saturday, so its second weekend day is Sunday the 2nd.
    Assert.Equal(2, cRecurrence.GetNthDayOfTypeWeek({DayOfWeek.Saturday, DayOfWeek.Sunday}, 6, 2024, 2))
  End Sub

End Class

Imports FENRIZA.Court.Business

''' <summary>
''' Monthly recurrence dates (cRecurrence.GetRecurrenceDates): every NumberMonths months counted
''' from the start month, so an interval that does not divide 12 carries on into the next year.
''' </summary>
Public Class RecurrenceMonthlyTests

  ''' <summary>
  ''' Builds a monthly recurrence that ends after count dates; both constructor arguments are
  ''' Nothing.
  ''' </summary>
  Private Shared Function EveryMonths(ByVal start As Date, ByVal months As Integer, ByVal count As Integer, ByVal monthType As cRecurrence.eRecurrenceMonthType) As cRecurrence
    Dim r As New cRecurrence(Nothing, Nothing)
    r.StartDate = start
    r.NumberMonths = months
    r.EndNumber = count
    r.enumRecurrenceType = cRecurrence.eRecurrenceType.Monthly
    r.enumRecurrenceMonthType = monthType
    r.enumRecurrenceEndType = cRecurrence.eRecurrenceEndType.FixedNumber
    Return r
  End Function

  <Fact>
  Public Sub TheTenthEveryFiveMonthsFromNovemberGoesOnIntoTheNextYear()
    ' Months counted from November: 11 + 5 = 16 gives April 2025, then 4 + 5 gives September 2025,
    ' each on the 10th.
    Dim r = EveryMonths(New Date(2024, 11, 10), 5, 3, cRecurrence.eRecurrenceMonthType.SpecificDay)
    r.DayOfMonth = 10
    ' The expected array follows the order of the Values of the dictionary that GetRecurrenceDates
    ' returns.
    Dim dates = cRecurrence.GetRecurrenceDates(r).Values.ToArray()
    Assert.Equal({New Date(2024, 11, 10), New Date(2025, 4, 10), New Date(2025, 9, 10)}, dates)
  End Sub

  <Fact>
  Public Sub TheFirstDayEveryFiveMonthsFromNovemberGoesOnIntoTheNextYear()
    ' FormulaDay with the Day type and First picks the first day of each month, so the same
    ' five-month steps give 1 November, 1 April and 1 September.
    Dim r = EveryMonths(New Date(2024, 11, 1), 5, 3, cRecurrence.eRecurrenceMonthType.FormulaDay)
    r.enumRecurrenceMonthDayType = cRecurrence.eRecurrenceMonthDayType.Day
    r.enumRecurrenceMonthDay = cRecurrence.eRecurrenceMonthDay.First
    Dim dates = cRecurrence.GetRecurrenceDates(r).Values.ToArray()
    Assert.Equal({New Date(2024, 11, 1), New Date(2025, 4, 1), New Date(2025, 9, 1)}, dates)
  End Sub

End Class

' Holds one recurrence row and turns its settings into a schedule of dates. GetRecurrenceDates
' builds a run of consecutive candidate days from StartDate. It filters them by the daily, weekly
' or monthly rule, trims to EndNumber for fixed counts, and returns them keyed 0..n-1. AllDates
' caches that list and GetDate reads it. DaysOfWeek decodes the Weekdays bitmask that
' IntegerFromWeekdays builds. The PropertyChanged handler discards these caches when a field
' changes, so the next read recomputes them.
Imports System.ComponentModel
Imports System.Windows.Forms
Imports ElvaRo.Conversion
<Description("Stores recurrence data linked by tablename, fieldname. - Individual Row Class for the tblRecurrence Table")>
Public Class cRecurrence
    Inherits cBaseRecurrence

    ''' <summary>
    ''' Used only when AllDates is first built, to size the candidate range for the PaymentAmount
    ''' end type. Being an auto-property it raises no PropertyChanged, so set it before reading
    ''' AllDates, since changing it later leaves the cached dates as they are.
    ''' </summary>
    Public Property MemoryPaymentPlanTotalAmount As Decimal = 0
    Private _allDates As Generic.SortedList(Of Integer, Date) = Nothing
    Public ReadOnly Property AllDates As Generic.SortedList(Of Integer, Date)
        Get
            ' Built lazily on first read and kept until the PropertyChanged handler sets the field
            ' back to Nothing.
            If _allDates Is Nothing Then _allDates = GetRecurrenceDates(Me, MemoryPaymentPlanTotalAmount)
            Return _allDates
        End Get
    End Property
    ''' <summary>
    ''' Indexes are the 0-based keys of AllDates, so the first scheduled date is index 0; any
    ''' missing index yields Date.MinValue rather than throwing.
    ''' </summary>
    Public Function GetDate(ByVal index As Integer) As Date
        If AllDates.ContainsKey(index) Then
            Return AllDates.Item(index)
        Else
            Return Date.MinValue
        End If
    End Function
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub
    Public Property enumRecurrenceEndType() As eRecurrenceEndType
        Get
            ' The stored integer is parsed through its string form, so for example a
            ' RecurrenceType of 2 reads back as Weekly.
            Return [Enum].Parse(GetType(eRecurrenceEndType), Me.RecurrenceEndType.ToString)
        End Get
        Set(ByVal Value As eRecurrenceEndType)
            ' Stores the enum's integer value in the underlying field; the other enum wrappers
            ' below follow the same pattern.
            Me.RecurrenceEndType = CIntFromObj(Value)
        End Set
    End Property
    Public Property enumRecurrenceType() As eRecurrenceType
        Get
            Return [Enum].Parse(GetType(eRecurrenceType), Me.RecurrenceType.ToString)
        End Get
        Set(ByVal Value As eRecurrenceType)
            Me.RecurrenceType = CIntFromObj(Value)
        End Set
    End Property
    Public Property enumRecurrenceMonthType() As eRecurrenceMonthType
        Get
            Return [Enum].Parse(GetType(eRecurrenceMonthType), Me.RecurrenceMonthType.ToString)
        End Get
        Set(ByVal Value As eRecurrenceMonthType)
            Me.RecurrenceMonthType = CIntFromObj(Value)
        End Set
    End Property
    Public Property enumRecurrenceMonthDay() As eRecurrenceMonthDay
        Get
            Return [Enum].Parse(GetType(eRecurrenceMonthDay), Me.RecurrenceMonthDay.ToString)
        End Get
        Set(ByVal Value As eRecurrenceMonthDay)
            Me.RecurrenceMonthDay = CIntFromObj(Value)
        End Set
    End Property
    Public Property enumRecurrenceMonthDayType() As eRecurrenceMonthDayType
        Get
            Return [Enum].Parse(GetType(eRecurrenceMonthDayType), Me.RecurrenceMonthDayType.ToString)
        End Get
        Set(ByVal Value As eRecurrenceMonthDayType)
            Me.RecurrenceMonthDayType = CIntFromObj(Value)
        End Set
    End Property
    Private _daysOfWeek As Generic.List(Of DayOfWeek) = Nothing
    Public ReadOnly Property DaysOfWeek As Generic.List(Of DayOfWeek)
        Get
            If _daysOfWeek Is Nothing Then
                _daysOfWeek = New Generic.List(Of DayOfWeek)

                ' Weekdays is a bitmask with bit 0 for Sunday through bit 6 for Saturday. Peeling
                ' off powers from 64 down, 42 gives 32, 8 and 2, setting ints(5), ints(3) and
                ' ints(1), so the list becomes Monday, Wednesday, Friday.
                Dim val As Integer = Me.Weekdays
                Dim ints(6) As Integer
                For i As Integer = 6 To 0 Step -1
                    If val >= CIntFromObj(Math.Pow(2, i)) Then
                        ints(i) = 1
                        val -= CIntFromObj(Math.Pow(2, i))
                    End If
                Next
                If ints(0) = 1 Then _daysOfWeek.Add(DayOfWeek.Sunday)
                If ints(1) = 1 Then _daysOfWeek.Add(DayOfWeek.Monday)
                If ints(2) = 1 Then _daysOfWeek.Add(DayOfWeek.Tuesday)
                If ints(3) = 1 Then _daysOfWeek.Add(DayOfWeek.Wednesday)
                If ints(4) = 1 Then _daysOfWeek.Add(DayOfWeek.Thursday)
                If ints(5) = 1 Then _daysOfWeek.Add(DayOfWeek.Friday)
                If ints(6) = 1 Then _daysOfWeek.Add(DayOfWeek.Saturday)
            End If
            Return _daysOfWeek
        End Get
    End Property
    ''' <summary>
    ''' Inverse of the DaysOfWeek decoding: element i contributes bit i, so ary(0) is Sunday and
    ''' ary(6) Saturday. The array needs at least seven elements.
    ''' </summary>
    Public Shared Function IntegerFromWeekdays(ByVal ary As Boolean()) As Integer
        IntegerFromWeekdays = 0
        IntegerFromWeekdays += CIntFromObj(Math.Pow(2, 0) * CIntFromObj(ary(0)))
        IntegerFromWeekdays += CIntFromObj(Math.Pow(2, 1) * CIntFromObj(ary(1)))
        IntegerFromWeekdays += CIntFromObj(Math.Pow(2, 2) * CIntFromObj(ary(2)))
        IntegerFromWeekdays += CIntFromObj(Math.Pow(2, 3) * CIntFromObj(ary(3)))
        IntegerFromWeekdays += CIntFromObj(Math.Pow(2, 4) * CIntFromObj(ary(4)))
        IntegerFromWeekdays += CIntFromObj(Math.Pow(2, 5) * CIntFromObj(ary(5)))
        IntegerFromWeekdays += CIntFromObj(Math.Pow(2, 6) * CIntFromObj(ary(6)))
    End Function
    ''' <summary>
    ''' These values are the integers stored in the row's recurrence fields and read back through
    ''' the enum wrappers above.
    ''' </summary>
    Public Enum eRecurrenceEndType
        None = 0
        FixedNumber = 1
        [Date] = 2
        PaymentAmount = 3
    End Enum
    Public Enum eRecurrenceType
        None = 0
        Daily = 1
        Weekly = 2
        Monthly = 3
    End Enum
    Public Enum eRecurrenceMonthType
        None = 0
        SpecificDay = 1
        FormulaDay = 2
    End Enum
    Public Enum eRecurrenceMonthDay
        None = 0
        First = 1
        Second = 2
        Third = 3
        Fourth = 4
        Last = 5
    End Enum
    ''' <summary>
    ''' Members 4 to 10 share their names with System.DayOfWeek; the monthly formula branch converts
    ''' them by name with Enum.Parse.
    ''' </summary>
    Public Enum eRecurrenceMonthDayType
        None = 0
        Day = 1
        WeekDay = 2
        WeekendDay = 3
        Sunday = 4
        Monday = 5
        Tuesday = 6
        Wednesday = 7
        Thursday = 8
        Friday = 9
        Saturday = 10
    End Enum
    Public Sub LoadBySourceTableNameSourceTableID(ByVal tableName As String, ByVal tableID As Integer)
        ' Quotes in tableName are doubled and Nothing becomes an empty string before it is
        ' embedded in the SQL text.
        Dim sql As String = "SELECT " & GetCSVListofDBFields() & " FROM tblRecurrence WITH (NOLOCK) WHERE SourceTableName = '" & If(tableName, "").Replace("'", "''") & "' AND SourceTableID = " & tableID.ToString
        Load(sql)
    End Sub
    ''' <summary>
    ''' Generates a generous range of consecutive days, filters it by the recurrence rule, then
    ''' re-indexes the survivors in date order. The start date is itself a candidate, and an end
    ''' type of None gives zero candidates and an empty list.
    ''' </summary>
    Public Shared Function GetRecurrenceDates(ByVal r As cRecurrence, Optional paymentPlanTotalAmount As Decimal = 0) As Generic.SortedList(Of Integer, Date)
        Dim NumNeeded As Integer = 0
        Select Case r.enumRecurrenceEndType
            Case eRecurrenceEndType.Date
                ' Inclusive day count, with Ceiling so a partial day counts: StartDate Jan 1 and
                ' EndDate Jan 10 give 9 days, so 10 candidates.
                NumNeeded = Convert.ToInt32(Math.Ceiling(r.EndDate.Subtract(r.StartDate).TotalDays)) + 1
            Case eRecurrenceEndType.FixedNumber
                ' Over-generates 31 days per wanted occurrence plus 12 spare, times the month
                ' interval. EndNumber 6 with NumberMonths 2 gives 31 * 18 * 2 = 1116 days;
                ' Take(EndNumber) later cuts the result to 6.
                NumNeeded = (31 * (r.EndNumber + 12)) * If(r.NumberMonths > 0, r.NumberMonths, 1)
            Case eRecurrenceEndType.PaymentAmount
                ' Estimates the payment count as total / PaymentAmount, rounded by
                ' Convert.ToInt32, plus 12, or 72 when PaymentAmount is 0. A total of 1000 at 100
                ' gives 22, so 682 days per month interval. This end type is not trimmed
                ' afterwards.
                NumNeeded = (31 * If(r.PaymentAmount > 0, Convert.ToInt32(paymentPlanTotalAmount / r.PaymentAmount) + 12, 72)) * If(r.NumberMonths > 0, r.NumberMonths, 1)
        End Select
        Dim intdates As Generic.List(Of Date) = (From x As Integer In Enumerable.Range(0, NumNeeded) Select r.StartDate.AddDays(x)).ToList()

        Select Case r.enumRecurrenceType
            ' Daily keeps every candidate day unchanged.
            Case eRecurrenceType.Daily
            Case eRecurrenceType.Weekly
                If r.NumberWeeks = 1 Then
                    intdates = (From x In intdates Where r.DaysOfWeek.Contains(x.DayOfWeek)).ToList
                Else
                    ' there may be an easier way to do this but this works
                    Dim results As Generic.List(Of Date) = New Generic.List(Of Date)
                    ' Counts the Saturdays already passed, so weeks run Sunday to Saturday and the
                    ' week holding StartDate is week 0. With NumberWeeks 2, only weeks 0, 2, 4 and
                    ' so on keep their selected weekdays.
                    Dim cumWeekCheck As Integer = 0
                    For i As Integer = 0 To intdates.Count - 1
                        If ((cumWeekCheck Mod r.NumberWeeks) = 0) AndAlso r.DaysOfWeek.Contains(intdates(i).DayOfWeek) Then
                            results.Add(intdates(i))
                        End If
                        If intdates(i).DayOfWeek = DayOfWeek.Saturday Then
                            cumWeekCheck += 1
                        End If
                    Next
                    intdates = results
                End If
            Case eRecurrenceType.Monthly
                Select Case r.enumRecurrenceMonthType
                    Case eRecurrenceMonthType.SpecificDay
                        ' option 1 
                        'use specific day of the month  (might not exist)
                        Dim otherNeeded As Generic.List(Of Date) = New Generic.List(Of Date)
                        ' The lambda below reads previousdate, so it is set to the current day
                        ' before the check.
                        Dim previousdate As Date = Date.MinValue
                        For Each t As Date In intdates
                            previousdate = t
                            ' Records the last day of each month in the interval too short for
                            ' DayOfMonth, once per month; DayOfMonth 31 in April gives April 30.
                            If (Date.DaysInMonth(t.Year, t.Month) < r.DayOfMonth) AndAlso (((t.Year - r.StartDate.Year) * 12 + t.Month - r.StartDate.Month) Mod r.NumberMonths = 0) AndAlso (otherNeeded.Where(Function(x) x.Year = previousdate.Year AndAlso x.Month = previousdate.Month).ToList.Count = 0) Then
                                otherNeeded.Add(New Date(t.Year, t.Month, Date.DaysInMonth(t.Year, t.Month)))
                            End If
                        Next
                        ' Keeps only days equal to DayOfMonth whose month offset from StartDate's
                        ' month is a multiple of NumberMonths. NumberMonths must be nonzero here,
                        ' since integer Mod by zero throws.
                        intdates = (From x In intdates Where (x.Day = r.DayOfMonth) AndAlso (((x.Year - r.StartDate.Year) * 12 + x.Month - r.StartDate.Month) Mod r.NumberMonths = 0)).ToList
                        If otherNeeded.Count > 0 Then
                            ' The user decides through GlobalClass. Month-end dates added on Yes
                            ' are out of order until the sort that follows this Select.
                            If r.GlobalClass.ShowMessageBox("Some months have fewer days than " & r.DayOfMonth.ToString & ".  Would you like to choose the last day off the month instead?", "Day of Month Problem", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                                intdates.AddRange(otherNeeded)
                            End If
                        End If
                    Case eRecurrenceMonthType.FormulaDay
                        ' option 2
                        'use (first, second, third, fourth, last [and which day]) - special handling on last it seems
                        Dim myFunction As Func(Of Date, Boolean)
                        Dim daysOfTypeWeekdays As DayOfWeek() = {DayOfWeek.Monday, DayOfWeek.Tuesday, DayOfWeek.Wednesday, DayOfWeek.Thursday, DayOfWeek.Friday}
                        Dim daysOfTypeWeekend As DayOfWeek() = {DayOfWeek.Saturday, DayOfWeek.Sunday}
                        myFunction = Nothing
                        Select Case r.enumRecurrenceMonthDayType
                            Case eRecurrenceMonthDayType.Day
                                ' For First to Fourth this is simply day 1 to 4 of the month
                                ' (Third matches day 3); Last matches the month's final day.
                                myFunction = Function(x) x.Day = If(r.enumRecurrenceMonthDay <> eRecurrenceMonthDay.Last, New Date(x.Year, x.Month, 1).AddDays(CInt(r.enumRecurrenceMonthDay) - 1).Day, New Date(x.Year, x.Month, 1).AddMonths(1).AddDays(-1).Day)
                            Case eRecurrenceMonthDayType.WeekDay
                                ' Matches the Nth Monday-to-Friday day of the month, or the last
                                ' one when the choice is Last.
                                myFunction = Function(x) x.Day = GetNthDayOfTypeWeek(daysOfTypeWeekdays, x.Month, x.Year, r.enumRecurrenceMonthDay)
                            Case eRecurrenceMonthDayType.WeekendDay
                                myFunction = Function(x) x.Day = GetNthDayOfTypeWeek(daysOfTypeWeekend, x.Month, x.Year, r.enumRecurrenceMonthDay)
                            ' Handles the named weekdays: both the weekday and the exact day
                            ' GetNthDayOfNthWeek computes for that month must match.
                            Case Else
                                'option 3
                                myFunction = Function(x) x.DayOfWeek = CType([Enum].Parse(GetType(DayOfWeek), r.enumRecurrenceMonthDayType.ToString), DayOfWeek) _
                            AndAlso GetNthDayOfNthWeek(x.Year, x.Month, [Enum].Parse(GetType(DayOfWeek), r.enumRecurrenceMonthDayType.ToString), r.enumRecurrenceMonthDay).Day = x.Day
                        End Select
                        ' Applies the chosen day rule plus the same every-NumberMonths month
                        ' filter used for specific days.
                        intdates = (From x In intdates Where myFunction(x) AndAlso ((x.Year - r.StartDate.Year) * 12 + x.Month - r.StartDate.Month) Mod r.NumberMonths = 0).ToList
                End Select
        End Select
        ' ensure proper date ordering and proper total passes
        Dim orderedDates As Generic.List(Of Date) = intdates.OrderBy(Function(x) x).ToList
        ' Only FixedNumber is cut to EndNumber; the other end types rely on the size of the
        ' candidate range instead.
        Dim paymentsToMake As IEnumerable(Of Date) = If(r.RecurrenceEndType = eRecurrenceEndType.FixedNumber, orderedDates.Take(r.EndNumber), orderedDates)
        ' force to all be dates not datetimes
        Dim inCorrectDates As Generic.List(Of Date) = (From x In paymentsToMake Select CDate(x.ToShortDateString)).ToList
        Dim sl As Generic.SortedList(Of Integer, Date) = New Generic.SortedList(Of Integer, Date)
        Dim indexedDates As Generic.List(Of Date) = inCorrectDates.OrderBy(Function(x) x).ToList
        For q As Integer = 0 To indexedDates.Count - 1
            ' Keys run 0..Count-1 in ascending date order, which is what GetDate indexes by.
            sl.Add(q, indexedDates(q).Date)
        Next
        orderedDates.Clear()
        indexedDates.Clear()
        inCorrectDates.Clear()
        Return sl
    End Function
    ''' <summary>
    ''' Walks forward from the 1st, counting days whose weekday is in days until the week-th match.
    ''' For Last it walks back from the month's end to the first match. Second weekday in a month
    ''' starting on Saturday: Sat and Sun skip, Mon counts 1, Tue counts 2, so it returns 4. It
    ''' returns 0 if the walk leaves the month.
    ''' </summary>
    Public Shared Function GetNthDayOfTypeWeek(days() As DayOfWeek, month As Integer, year As Integer, week As Integer) As Integer
        Dim goBackwards As Boolean = (week = eRecurrenceMonthDay.Last)
        Dim currentDate As Date = If(goBackwards, New Date(year, month, 1).AddMonths(1).AddDays(-1), New Date(year, month, 1))
        week = If(goBackwards, 1, week)
        Dim basemonth As Integer = month
        While week <> 0
            If (currentDate.Month > basemonth AndAlso Not goBackwards) OrElse (goBackwards AndAlso currentDate.Month < basemonth) Then Return 0
            If days.Contains(currentDate.DayOfWeek) Then week -= 1
            If week <> 0 Then currentDate = currentDate.AddDays(If(goBackwards, -1, 1))
        End While
        Return currentDate.Day
    End Function
    Public Shared Function GetNthDayOfNthWeek(ByVal year As Integer, ByVal month As Integer, ByVal dayofWeek As DayOfWeek, ByVal WhichWeek As Integer) As Date
        Dim firstOfMonth As Date = New Date(year, month, 1)
        ' Moves to the first occurrence of dayofWeek on or after the 1st. If the 1st is Wednesday
        ' and dayofWeek is Monday, the helper date falls on Monday, so it adds 6 - 1 = 5 and gives
        ' the 6th.
        Dim startDate As Date = firstOfMonth.AddDays(6 - CInt(firstOfMonth.AddDays(-1 * (CInt(dayofWeek) + 1)).DayOfWeek))
        startDate = startDate.AddDays((WhichWeek - 1) * 7)
        ' Stepping back a week when the result spills into the next month makes Last give the
        ' fifth occurrence if one exists, otherwise the fourth.
        If startDate >= firstOfMonth.AddMonths(1) Then startDate = startDate.AddDays(-7)
        Return startDate
    End Function
    Public Overrides Function Save() As Integer
        ' A recurrence is only persisted once it is linked to a source row; otherwise nothing is
        ' saved and 0 is returned.
        If Me.SourceTableID > 0 Then
            Return MyBase.Save()
        Else
            Return 0
        End If
    End Function
    Private Sub cRecurrence_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles Me.PropertyChanged
        Select Case e.PropertyName
            ' Audit fields leave the computed schedule untouched.
            Case "CreateDate", "CreateByUserID", "ModifyDate", "ModifyByUserID"
                Exit Sub
            Case "Weekdays"
                ' A Weekdays change clears both the date cache and the decoded weekday list, since
                ' the weekly filter reads DaysOfWeek.
                If _allDates IsNot Nothing Then
                    _allDates.Clear()
                    _allDates = Nothing
                End If
                If _daysOfWeek IsNot Nothing Then
                    _daysOfWeek.Clear()
                    _daysOfWeek = Nothing
                End If
            Case Else
                ' Any other field change clears only the dates; the decoded weekdays depend on
                ' Weekdays alone.
                If _allDates IsNot Nothing Then
                    _allDates.Clear()
                    _allDates = Nothing
                End If
        End Select
    End Sub
End Class

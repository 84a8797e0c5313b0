' Manages a payment plan's installment rows. The collection finds the most common amount due and
' the latest base due date. AddAmount uses them to top up the last installment and append monthly
' rows, while RemoveAmount lowers amounts in the order the settings choose. Both then recompute
' the parent plan's total. Each row derives its payment due date from its base date and extension
' days, rolled past weekends and holidays.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("(tblPaymentPlanSchedule table has no MS_Description Extended Property) - Collection of cPaymentPlanSchedule objects for tblPaymentPlanSchedule Table")> _
Public Class cPaymentPlanSchedules
    Inherits cBasePaymentPlanSchedules

    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Counts each AmountDue and keeps the amount with the highest count. The SortedList runs in
    ''' ascending amount order and only a strictly higher count replaces the result, so ties go to
    ''' the smaller amount. For example 20, 50, 50, 75, 75 gives 50. An empty schedule gives 0. The
    ''' Sort call also reorders the collection itself.
    ''' </summary>
    Public ReadOnly Property ModePaymentAmount() As Decimal
        Get
            Dim amountgroups As New SortedList(Of Decimal, Integer)
            Dim Result As Decimal
            Dim highestcount As Integer
            Dim groupCount As Integer
            Dim da As Decimal
            Dim keypair As KeyValuePair(Of Decimal, Integer)

            Sort("PaymentDueDate ASC")

            'Generate an amount list of how many times they appear
            For Each item As cPaymentPlanSchedule In Me
                If Not amountgroups.ContainsKey(item.AmountDue) Then
                    amountgroups.Add(item.AmountDue, 1)
                Else
                    amountgroups(item.AmountDue) += 1
                End If
            Next

            'Find the largest grouping count and save the amout for it
            highestcount = 0
            Result = 0
            For Each keypair In amountgroups
                groupCount = keypair.Value
                da = keypair.Key
                If groupCount > highestcount Then
                    highestcount = groupCount
                    Result = da
                End If
            Next

            Return Result
        End Get
    End Property

    Public ReadOnly Property MaxBaseDueDate() As DateTime
        Get
            ' Starts from the default date, so an empty schedule, or one with no base dates set,
            ' falls back to the database's current date and time.
            Dim MaxDate As Date = Nothing
            For Each item As cPaymentPlanSchedule In Me
                If item.BaseDueDate > MaxDate Then
                    MaxDate = item.BaseDueDate
                End If
            Next

            If MaxDate = Nothing Then MaxDate = _DB.GetCurrentDateTime

            Return MaxDate
        End Get
    End Property

    Public Sub SetSuppressPaymentDueDateIfNoAmountDue(ByVal b As Boolean)
        For Each item As cPaymentPlanSchedule In Me
            item.SuppressPaymentDueDateChangeIfNoAmountDue = b
        Next
    End Sub

    Public Sub RemoveAmount(pamount As Decimal)
        Dim paidAmount As Decimal = 0
        Dim waiver As Decimal = 0
        Dim outstandingAmount As Decimal = 0
        Dim callOutstanding As Decimal = 0
        Dim nextRow As cPaymentPlanSchedule = Nothing

        ' MostRecent lowers the latest installments first and OldestFirst the earliest. Any other
        ' setting keeps the current order.
        Select Case GlobalClass.Settings.PaymentPlanWaiveOrder
            Case enumPaymentPlanWaiveOrder.MostRecent
                Sort("PaymentDueDate DESC")
            Case enumPaymentPlanWaiveOrder.OldestFirst
                Sort("PaymentDueDate ASC")
        End Select

        For x As Integer = 0 To Count() - 1
            nextRow = Item(x)
            ' Each row gives up the smaller of its outstanding amount and what is still left to
            ' remove. For example, removing 120 from rows with 50 and 100 outstanding takes 50,
            ' then 70, leaving 30 due on the second.
            outstandingAmount = nextRow.AmountDue - nextRow.PaidAmount
            callOutstanding = pamount - paidAmount
            If callOutstanding > 0 Then
                If callOutstanding > outstandingAmount Then
                    waiver = outstandingAmount
                Else
                    waiver = callOutstanding
                End If
                paidAmount += waiver
                nextRow.AmountDue -= waiver
                ' A row left with nothing due and nothing paid is deleted rather than kept as an
                ' empty installment.
                If nextRow.PaidAmount = 0 AndAlso nextRow.AmountDue = 0 Then
                    nextRow.Delete()
                End If

            End If
        Next
        Save()
        ' The parent total becomes the sum of AmountDue over the rows and is saved.
        If ParentPaymentPlan IsNot Nothing Then
            ParentPaymentPlan.TotalAmount = Me.Sum(Function(x) x.AmountDue)
            ParentPaymentPlan.Save()
        End If
    End Sub

    Public Sub AddAmount(ptotalamount As Decimal, ppaymentplanID As Integer)
        Dim currentRow As cPaymentPlanSchedule = Nothing
        Dim amount As Decimal = 0
        Dim monthCount As Integer = 1
        ' These are read before any row is added, so every new installment is spaced from the
        ' latest existing base due date.
        Dim mybasedate As DateTime = MaxBaseDueDate
        Dim modeAmount As Decimal = ModePaymentAmount

        currentRow = _
            (From x As cPaymentPlanSchedule In Me _
            Order By x.BaseDueDate Descending).FirstOrDefault()

        If currentRow IsNot Nothing AndAlso currentRow.AmountDue < modeAmount Then
            Dim remainingamount As Decimal = modeAmount - currentRow.AmountDue

            If remainingamount < ptotalamount Then
                currentRow.AmountDue = modeAmount
                ptotalamount -= remainingamount
            Else
                currentRow.AmountDue += ptotalamount
                ptotalamount = 0
            End If
        End If


        ' The latest installment is first raised toward the mode amount. The rest is then split
        ' into mode-sized rows with a smaller last one, each a month further out. For example,
        ' mode 100, last row 60 and 250 to add raise that row to 100, then add 100, 100 and 10 at
        ' one, two and three months. With a mode of 0, the remainder becomes one row.
        Do While ptotalamount > 0

            If modeAmount > 0 AndAlso ptotalamount >= modeAmount Then
                amount = modeAmount
            Else
                amount = ptotalamount
            End If
            ptotalamount -= amount

            If amount > 0 Then
                'Enter a row for the amount they owe at one month increments
                currentRow = CreateNew()
                With currentRow
                    .PaymentPlanID = ppaymentplanID
                    .AmountDue = amount
                    .BaseDueDate = DateAdd(DateInterval.Month, monthCount, mybasedate)
                    If ParentPaymentPlan IsNot Nothing Then
                        .InterestRate = ParentPaymentPlan.InterestRate
                        .PerDiem = ParentPaymentPlan.PerDiem
                    End If
                    .TermType = "M"
                    .Save()
                End With
            End If

            monthCount += 1

        Loop

        If ParentPaymentPlan IsNot Nothing Then
            ParentPaymentPlan.TotalAmount = Me.Sum(Function(x) x.AmountDue)
            ParentPaymentPlan.Save()
        End If
    End Sub



End Class

<System.ComponentModel.Description("(tblPaymentPlanSchedule table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanSchedule Table")> _
Public Class cPaymentPlanSchedule
    Inherits cBasePaymentPlanSchedule


    Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    Private _suppressPaymentDueDateChangeIfNoAmountDue As Boolean = False

    Public Property SuppressPaymentDueDateChangeIfNoAmountDue() As Boolean
        Get
            Return _suppressPaymentDueDateChangeIfNoAmountDue
        End Get
        Set(ByVal value As Boolean)
            _suppressPaymentDueDateChangeIfNoAmountDue = value
        End Set
    End Property


    Public ReadOnly Property AmountOutstanding As Decimal
        Get
            Return AmountDue - PaidAmount
        End Get
    End Property

    ''' <summary>
    ''' Skips rows with nothing outstanding while suppression is on, and rows with no base date.
    ''' Otherwise ExtendDays are added and the date moves forward a day at a time past weekends and
    ''' listed holidays. For example, a Friday base with 1 extension day lands on Saturday and rolls
    ''' to Monday.
    ''' </summary>
    Private Sub SetPaymentDueDate()
        If SuppressPaymentDueDateChangeIfNoAmountDue AndAlso (AmountDue - PaidAmount) <= 0 Then Exit Sub
        Dim d As DateTime
        If BaseDueDate > Nothing Then
            d = DateAdd(DateInterval.Day, ExtendDays, BaseDueDate)
            Do While (d.DayOfWeek = DayOfWeek.Saturday OrElse d.DayOfWeek = DayOfWeek.Sunday OrElse GlobalClass.Holidays.GetByHolidayDate(d) IsNot Nothing)
                d = DateAdd(DateInterval.Day, 1, d)
            Loop
            PaymentDueDate = d
        End If
    End Sub

    Public Overrides Property BaseDueDate() As Date
        Get
            Return MyBase.BaseDueDate
        End Get
        Set(value As Date)
            ' The value is stored first so SetPaymentDueDate sees it. While SuppressDirty is set,
            ' the due date is left unchanged.
            MyBase.BaseDueDate = value
            If SuppressDirty = False Then SetPaymentDueDate()
        End Set
    End Property


    Public Overrides Property ExtendDays() As Integer
        Get
            Return MyBase.ExtendDays
        End Get
        Set(value As Integer)
            MyBase.ExtendDays = value
            If SuppressDirty = False Then SetPaymentDueDate()
        End Set
    End Property

    ''' <summary>
    ''' Without a recurrence, an unset date is returned as passed and any other date rolls past
    ''' weekends and holidays. With one, only the exclusions it turns on apply.
    ''' </summary>
    Public Shared Function DetermineDueDate(ddate As DateTime, globals As cGlobal, Optional rec As cRecurrence = Nothing) As DateTime
        If rec Is Nothing Then
            If ddate > Nothing Then
                Do While ddate.DayOfWeek = DayOfWeek.Saturday OrElse ddate.DayOfWeek = DayOfWeek.Sunday OrElse _
                        globals.Holidays.GetByHolidayDate(ddate) IsNot Nothing
                    ddate = DateAdd(DateInterval.Day, 1, ddate)
                Loop
            End If
        Else
            If rec.ExcludeHolidays = True AndAlso rec.ExcludeWeekends = True Then
                'exclude both
                Do While ddate.DayOfWeek = DayOfWeek.Saturday OrElse ddate.DayOfWeek = DayOfWeek.Sunday OrElse _
                    globals.Holidays.GetByHolidayDate(ddate) IsNot Nothing
                    ddate = DateAdd(DateInterval.Day, 1, ddate)
                Loop
            ElseIf rec.ExcludeHolidays = True AndAlso rec.ExcludeWeekends = False Then
                'exclude holidays only
                Do While globals.Holidays.GetByHolidayDate(ddate) IsNot Nothing
                    ddate = DateAdd(DateInterval.Day, 1, ddate)
                Loop
            ElseIf rec.ExcludeWeekends = True AndAlso rec.ExcludeHolidays = False Then
                Do While ddate.DayOfWeek = DayOfWeek.Saturday OrElse ddate.DayOfWeek = DayOfWeek.Sunday
                    'exclude weekends only
                    ddate = DateAdd(DateInterval.Day, 1, ddate)
                Loop
            Else
                'exclude nothing, fall through and return ddate as doing nothing
            End If
        End If

        Return ddate
    End Function


End Class

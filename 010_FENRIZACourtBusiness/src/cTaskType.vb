Imports System
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.ObjectTracking
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.EventLogs
Imports CourtConstants


'''<Summary>Contains information for tasks in the benchmark system. - Collection of cTaskType objects for tblTaskType Table </Summary>
<ComponentModel.Description("Contains information for tasks in the benchmark system. - Collection of cTaskType objects for tblTaskType Table")> _
Public Class cTaskTypes
    Inherits cBaseTaskTypes
    ''' <summary> Default Constructor for a collection cTaskType </summary> 
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary> Default Constructor for a collection cTaskType, Uses the Default Global Class Pointer and the Default DB Connection </summary> 
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

End Class
'''<Summary>Contains information for tasks in the benchmark system. - Individual Row Class for the tblTaskType Table </Summary>
<ComponentModel.Description("Contains information for tasks in the benchmark system. - Individual Row Class for the tblTaskType Table")> _
Partial Public Class cTaskType
    Inherits cBaseTaskType

    ''' <summary> Default Constructor for a collection cTaskType </summary> 
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    ''' <summary> Default Constructor for a collection cTaskType, Uses the Default Global Class Pointer and the Default DB Connection </summary> 
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Created on first use and shared by GetDueDate and GetStartDate, so each call sets Text
    ''' and OwnerObject again before running it. Dispose releases it.
    ''' </summary>
    Private _parser As ElvaRo.FENRIZAParser = Nothing
    Private ReadOnly Property Parser() As ElvaRo.FENRIZAParser
        Get
            If _parser Is Nothing Then
                _parser = New ElvaRo.FENRIZAParser(False, False)
            End If
            Return _parser
        End Get
    End Property

    ''' <summary>
    ''' The due date is the resolved BaseDate plus the year, month and day offsets, then the
    ''' month-end snap and the weekend/holiday step. The task's own settings apply when either
    ''' exclusion is 1 or more; otherwise the global defaults decide.
    ''' </summary>
    Public Function GetDueDate(ByVal baseItem As FENRIZABaseClassItem, ByVal parentcase As cCase) As Date

        Dim rv As Date = Nothing

        Dim dtNow = _DB.GetCurrentDateTime()

        ' An empty BaseDate, a cancelled parse and any exception all fall back to the database
        ' clock, not the local machine clock.
        If Me.BaseDate.Length = 0 Then
            rv = dtNow
        Else
            Try
                'Use the Parser to Determine the Date. 
                Me.Parser.Text = Me.BaseDate
                ' A "ParentCase." expression runs against the parent case with the prefix
                ' removed; any other expression runs against baseItem.
                If Me.BaseDate.Contains("ParentCase.") Then
                    Me.Parser.OwnerObject = parentcase
                    Me.Parser.Text = Me.BaseDate.Replace("ParentCase.", "")
                Else
                    Me.Parser.OwnerObject = baseItem
                End If
                Dim parseCancel As Boolean = False
                Dim parseData As String = Me.Parser.Run(parseCancel, True)

                If parseCancel = False Then
                    rv = ElvaRo.Conversion.CDateFromObj(parseData)
                Else
                    rv = dtNow
                End If
            Catch
                rv = dtNow
            End Try

        End If
        If Me.ExcludeHolidays >= 1 OrElse Me.ExcludeWeekends >= 1 Then
            ' On this path the offsets are flattened to days, with 365-day years and 30-day
            ' months. For example, 1 year, 2 months and 3 days gives 365 + 60 + 3 = 428 days.
            If Me.ExcludeHolidays = 2 OrElse Me.ExcludeWeekends = 2 Then
                'Determine the duedate if ANY exclusion types are by "add 1 day"
                rv = cGlobal.GetDueDate2(rv, (365 * Me.DueDateModifier_Years + 30 * Me.DueDateModifier_Months + Me.DueDateModifier_Days), Me.ExcludeHolidays, Me.ExcludeWeekends, Me.GlobalClass)
            Else
                'Determine the Duedate and add the indicated amounts
                rv = DateAdd(DateInterval.Year, Me.DueDateModifier_Years, rv)
                ' The order is years, then months, then days. Month steps clamp to the month's
                ' last day, so January 31 plus one month lands on the last day of February
                ' before the days are added.
                rv = DateAdd(DateInterval.Month, Me.DueDateModifier_Months, rv)
                rv = DateAdd(DateInterval.Day, Me.DueDateModifier_Days, rv)
            End If
            If Me.EndOfMonth = True Then
                ' Adds the days left in the month, so the 10th of a 30-day month moves forward
                ' 20 days. This runs after the offsets, so it snaps the offset date.
                rv = DateAdd(DateInterval.Day, Date.DaysInMonth(rv.Year, rv.Month) - rv.Day, rv)
            End If
            ' The task's own exclusion settings are passed here; the branch below uses the
            ' overload without them.
            Return Me.GlobalClass.GetNextNonWeekendNonHolidayDate(rv, Me.ExcludeWeekends, Me.ExcludeHolidays)
        Else
            ' The task has no exclusions of its own, so the global default settings choose the
            ' day-count path.
            If Me.GlobalClass.Settings.DefaultExcludeWeekends = 2 OrElse Me.GlobalClass.Settings.DefaultExcludeHolidays = 2 Then
                rv = cGlobal.GetDueDate2(rv, (365 * Me.DueDateModifier_Years + 30 * Me.DueDateModifier_Months + Me.DueDateModifier_Days), Me.GlobalClass)
            Else
                'Determine the Duedate and add the indicated amounts
                rv = DateAdd(DateInterval.Year, Me.DueDateModifier_Years, rv)
                rv = DateAdd(DateInterval.Month, Me.DueDateModifier_Months, rv)
                rv = DateAdd(DateInterval.Day, Me.DueDateModifier_Days, rv)
            End If
            If Me.EndOfMonth = True Then
                rv = DateAdd(DateInterval.Day, Date.DaysInMonth(rv.Year, rv.Month) - rv.Day, rv)
            End If
            Return Me.GlobalClass.GetNextNonWeekendNonHolidayDate(rv)
        End If
    End Function

    ''' <summary>
    ''' Resolution and fallbacks match GetDueDate, but no offsets are applied: GetDueDate2 gets
    ''' 0 days, and the calendar DateAdd steps are absent.
    ''' </summary>
    Public Function GetStartDate(ByVal baseItem As FENRIZABaseClassItem, ByVal parentcase As cCase) As Date

        Dim rv As Date = Nothing

        Dim dtNow = _DB.GetCurrentDateTime()

        If Me.StartDate.Length = 0 Then
            rv = dtNow
        Else
            Try
                'Use the Parser to Determine the Date. 
                Me.Parser.Text = Me.StartDate
                If Me.StartDate.Contains("ParentCase.") Then
                    Me.Parser.OwnerObject = parentcase
                    Me.Parser.Text = Me.StartDate.Replace("ParentCase.", "")
                Else
                    Me.Parser.OwnerObject = baseItem
                End If
                Dim parseCancel As Boolean = False
                Dim parseData As String = Me.Parser.Run(parseCancel, True)

                If parseCancel = False Then
                    rv = ElvaRo.Conversion.CDateFromObj(parseData)
                Else
                    rv = dtNow
                End If
            Catch
                rv = dtNow
            End Try

        End If
        If Me.ExcludeHolidays >= 1 OrElse Me.ExcludeWeekends >= 1 Then
            If Me.ExcludeHolidays = 2 OrElse Me.ExcludeWeekends = 2 Then
                'Determine the duedate if ANY exclusion types are by "add 1 day"
                rv = cGlobal.GetDueDate2(rv, 0, Me.ExcludeHolidays, Me.ExcludeWeekends, Me.GlobalClass)
            End If
            If Me.EndOfMonth = True Then
                rv = DateAdd(DateInterval.Day, Date.DaysInMonth(rv.Year, rv.Month) - rv.Day, rv)
            End If
            Return Me.GlobalClass.GetNextNonWeekendNonHolidayDate(rv, Me.ExcludeWeekends, Me.ExcludeHolidays)
        Else
            If Me.GlobalClass.Settings.DefaultExcludeWeekends = 2 OrElse Me.GlobalClass.Settings.DefaultExcludeHolidays = 2 Then
                rv = cGlobal.GetDueDate2(rv, 0, Me.GlobalClass)
            End If
            If Me.EndOfMonth = True Then
                rv = DateAdd(DateInterval.Day, Date.DaysInMonth(rv.Year, rv.Month) - rv.Day, rv)
            End If
            Return Me.GlobalClass.GetNextNonWeekendNonHolidayDate(rv)
        End If
    End Function

    ''' <summary>
    ''' The field is cleared, so the Parser property would build a fresh instance if it were
    ''' used after this.
    ''' </summary>
    Public Overrides Sub Dispose()
        If Me._parser IsNot Nothing Then Me._parser.Dispose()
        Me._parser = Nothing
        MyBase.Dispose()
    End Sub
End Class

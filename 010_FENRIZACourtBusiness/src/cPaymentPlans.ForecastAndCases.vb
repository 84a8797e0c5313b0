#Region " Imports "
Imports System.Collections.ObjectModel
#End Region

#Region " Temp Payment Plan Classes "
''' <summary>
''' Map of case ID to the case fee IDs chosen for it, kept in memory only; nothing in this class
''' reads or writes the database.
''' </summary>
Public Class cFakePaymentPlanCaseFee
    Implements IDisposable

    ''' <summary>
    ''' Each list holds distinct fee IDs, because AddCaseFee skips any fee already present.
    ''' </summary>
    Private _colCasesAndFees As New Dictionary(Of Integer, List(Of Integer))

    Public ReadOnly Property CaseFees() As Dictionary(Of Integer, List(Of Integer))
        Get
            Return _colCasesAndFees
        End Get
    End Property

    ''' <summary>
    ''' Each inner list is emptied before the map is cleared, so a list a caller got from
    ''' GetCaseFees is empty afterwards too. After Dispose the map is Nothing and this does
    ''' nothing.
    ''' </summary>
    Public Sub Clear()

        If Not _colCasesAndFees Is Nothing Then

            For Each lngCaseID As Integer In _colCasesAndFees.Keys

                ' Emptying a value list does not change the key collection, so clearing inside
                ' this loop over Keys is allowed.
                _colCasesAndFees(lngCaseID).Clear()

            Next

            _colCasesAndFees.Clear()

        End If
    End Sub

    Public Sub AddCaseFee(ByVal pcaseID As Integer, ByVal pcaseFeeID As Integer)

        ' A case is added on first use, so callers need not call AddCase first.
        If Not CaseFees.ContainsKey(pcaseID) Then AddCase(pcaseID)

        If Not CaseFees(pcaseID).Contains(pcaseFeeID) Then CaseFees(pcaseID).Add(pcaseFeeID)

    End Sub

    ''' <summary>
    ''' An unknown case ID adds an empty entry as a side effect. The list returned is the stored
    ''' one, so a caller's changes to it change the map.
    ''' </summary>
    Public Function GetCaseFees(ByVal pcaseID As Integer) As List(Of Integer)

        If Not CaseFees.ContainsKey(pcaseID) Then AddCase(pcaseID)

        Return CaseFees(pcaseID)
    End Function

    ''' <summary>
    ''' Only a case with no fees left is removed. An unknown ID, or a case that still has fees,
    ''' is left as is.
    ''' </summary>
    Public Sub RemoveCase(ByVal pcaseid As Integer)

        If CaseFees.ContainsKey(pcaseid) Then
            If CaseFees(pcaseid).Count = 0 Then
                CaseFees.Remove(pcaseid)
            End If
        End If

    End Sub

    Public Sub AddCase(ByVal pcaseID As Integer)

        If Not CaseFees.ContainsKey(pcaseID) Then CaseFees.Add(pcaseID, New List(Of Integer))

    End Sub

    ''' <summary>
    ''' A plan ID of 0 or less registers the case only. A positive ID also copies in every fee
    ''' of the case on that plan. Adding the same case again keeps its existing fees and adds no
    ''' duplicates.
    ''' </summary>
    Public Sub AddCase(ByVal pcase As cCase, Optional ByVal ppaymentPlanID As Integer = 0)

        If Not CaseFees.ContainsKey(pcase.CaseID) Then
            CaseFees.Add(pcase.CaseID, New List(Of Integer))
        End If

        If ppaymentPlanID > 0 Then

            For Each fee As cCaseFee In pcase.CaseFees

                If fee.PaymentPlanID = ppaymentPlanID Then
                    AddCaseFee(pcase.CaseID, fee.CaseFeeID)
                End If

            Next

        End If


    End Sub

    ''' <summary>
    ''' An unknown case or fee is ignored. Removing the last fee leaves an empty list under the
    ''' case until RemoveCase is called.
    ''' </summary>
    Public Sub RemoveCaseFee(ByVal pcaseID As Integer, ByVal pCaseFeeID As Integer)

        If CaseFees.ContainsKey(pcaseID) Then
            If CaseFees(pcaseID).Contains(pCaseFeeID) Then
                CaseFees(pcaseID).Remove(pCaseFeeID)
            End If
        End If


    End Sub

#Region "IDisposable"

    ' To detect redundant calls
    Private disposedValue As Boolean = False

    ' Dispose(ByVal disposing As Boolean) executes in two distinct scenarios.
    ' If disposing equals true, the method has been called directly
    ' or indirectly by a user's code. Managed and unmanaged resources
    ' can be disposed.
    ' If disposing equals false, the method has been called by the 
    ' runtime from inside the finalizer and you should not reference 
    ' other objects. Only unmanaged resources can be disposed.
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then

                ' Clear runs before the reference is dropped so lists still held by callers
                ' are emptied as well.
                Me.Clear()

                _colCasesAndFees = Nothing

            End If


        End If
        ' This is set even when disposing is False, so any later call does nothing.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

Public Class cPaymentPlanForecast
    Inherits List(Of cPaymentPlanScheduleForecast)

    Public PaymentTooLowError As Boolean = False

    ''' <summary>
    ''' Recomputed on every read as the sum of payment, service fees and interest over all
    ''' entries. For example, entries of 100 + 5 + 1 and 50 + 5 + 0 give 161. An empty forecast
    ''' gives 0.
    ''' </summary>
    Public ReadOnly Property TotalAmountDue() As Decimal
        Get
            Dim lngTotalAmountDue As Decimal = 0
            Dim frcCurrentScheduleAmount As cPaymentPlanScheduleForecast = Nothing

            For i As Integer = 0 To Me.Count - 1
                frcCurrentScheduleAmount = Me.Item(i)

                lngTotalAmountDue += frcCurrentScheduleAmount.PaymentAmount + _
                    frcCurrentScheduleAmount.ServiceFees + frcCurrentScheduleAmount.Interest

            Next

            Return lngTotalAmountDue
        End Get
    End Property

End Class

Public Class cPaymentPlanScheduleForecast

    Public PaymentAmount As Decimal = 0
    Public BaseDueDate As Date = Nothing 'Due Date Before Statutory Interest Processing
    Public DueDate As Date = Nothing
    Public Interest As Decimal = 0
    Public ServiceFees As Decimal = 0
    ''' <summary>
    ''' Sorted by case ID. A list may hold the same service fee ID more than once, and those
    ''' repeats are what ShouldAddServiceFee counts against its limits.
    ''' </summary>
    Public ServiceFeePerCase As New SortedList(Of Integer, List(Of Integer))
    ''' <summary>
    ''' Holds the same keys as ServiceFeePerCase, in the order they were added. Both AddCase
    ''' overloads keep the two in step, and nothing else writes to it.
    ''' </summary>
    Private CaseIds As New List(Of Integer)

    ''' <summary>
    ''' Returns the stored list for the case, the same one on every call.
    ''' </summary>
    Public Function AddCase(ByVal pcase As cCase) As List(Of Integer)
        If Not ServiceFeePerCase.ContainsKey(pcase.CaseID) Then
            ServiceFeePerCase.Add(pcase.CaseID, New List(Of Integer))
            CaseIds.Add(pcase.CaseID)
        End If

        Return ServiceFeePerCase(pcase.CaseID)
    End Function

    Public Function AddCase(ByVal pcaseID As Integer) As List(Of Integer)
        If Not ServiceFeePerCase.ContainsKey(pcaseID) Then
            ServiceFeePerCase.Add(pcaseID, New List(Of Integer))
            CaseIds.Add(pcaseID)
        End If

        Return ServiceFeePerCase(pcaseID)
    End Function

    ''' <summary>
    ''' No duplicate check, because each call records one more use of the fee. Call
    ''' ShouldAddServiceFee first to respect the per-case and per-receipt limits.
    ''' </summary>
    Public Sub AddServiceFee(ByVal pcaseid As Integer, ByVal pservicefeeid As Integer)
        AddCase(pcaseid).Add(pservicefeeid)
    End Sub

    ''' <summary>
    ''' NumberPerCase limits a fee within one case, and NumberPerReceipt limits it across all
    ''' cases in this entry; 0 means no limit for that side. With 1 per case and 2 per receipt,
    ''' the first uses for case A and then case B are allowed, but a second use for A is
    ''' refused, and so is a first use for a third case. A negative limit matches no Case and
    ''' returns False. This only checks; nothing is recorded until AddServiceFee is called.
    ''' </summary>
    Public Function ShouldAddServiceFee(ByVal pcaseid As Integer, ByVal prelatedfee As cRelatedFee) As Boolean

        ShouldAddServiceFee = False

        Dim ServicePerCase As Integer = prelatedfee.NumberPerCase
        Dim ServicePerReceipt As Integer = prelatedfee.NumberPerReceipt

        Select Case True

            Case ServicePerCase > 0 AndAlso ServicePerReceipt > 0

                ShouldAddServiceFee = (ServicePerCase > Me.CountOfServiceFeePerCase(pcaseid, prelatedfee.ServiceFeeID) AndAlso ServicePerReceipt > Me.CountOfServiceFeetotal(prelatedfee.ServiceFeeID))

            Case ServicePerCase > 0 AndAlso ServicePerReceipt = 0

                ShouldAddServiceFee = (ServicePerCase > Me.CountOfServiceFeePerCase(pcaseid, prelatedfee.ServiceFeeID))

            Case ServicePerCase = 0 AndAlso ServicePerReceipt > 0

                ShouldAddServiceFee = (ServicePerReceipt > Me.CountOfServiceFeetotal(prelatedfee.ServiceFeeID))

            Case ServicePerCase = 0 AndAlso ServicePerReceipt = 0

                Return True

            Case Else

        End Select

    End Function

    Private Function CountOfServiceFeePerCase(ByVal pcaseid As Integer, ByVal pservicefeeid As Integer) As Integer

        CountOfServiceFeePerCase = 0
        If ServiceFeePerCase.ContainsKey(pcaseid) Then
            For Each fee As Integer In ServiceFeePerCase(pcaseid)
                If fee = pservicefeeid Then CountOfServiceFeePerCase += 1
            Next
        End If

    End Function

    ''' <summary>
    ''' Every ID in CaseIds is a key of ServiceFeePerCase, so the lookup below cannot miss.
    ''' </summary>
    Private Function CountOfServiceFeetotal(ByVal pservicefeeid As Integer) As Integer
        CountOfServiceFeetotal = 0
        For Each caseid As Integer In CaseIds
            For Each fee As Integer In ServiceFeePerCase(caseid)
                If fee = pservicefeeid Then CountOfServiceFeetotal += 1
            Next
        Next
    End Function

End Class

#End Region

#Region " Cases "

#Region " Case(s) "
<System.ComponentModel.Description("(tblPaymentPlanCase table has no MS_Description Extended Property) - Collection of cPaymentPlanCase objects for tblPaymentPlanCase Table")> _
Public Class cPaymentPlanCases
    Inherits cBasePaymentPlanCases

    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Linear search that returns the first row for the case, or Nothing.
    ''' </summary>
    Public Function GetByCaseID(ByVal pcaseID As Integer) As cPaymentPlanCase
        For Each item As cPaymentPlanCase In Me
            If item.CaseID = pcaseID Then Return item
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Cases that fail to open add nothing to the total.
    ''' </summary>
    Public Function GetTotalAmountOutstandingForCases() As Decimal

        Dim lngTotalAmountOwed As Decimal = 0
        Dim casThisCase As cCase = Nothing

        For Each item As cPaymentPlanCase In Me

            casThisCase = Nothing
            Try

                casThisCase = GlobalClass.OpenGlobalCase(item.CaseID)

                If Not casThisCase Is Nothing Then lngTotalAmountOwed += casThisCase.CaseFees.GetTotalAssessedAmountOutstanding

            Catch ex As Exception
                ' A case that fails to open or read adds nothing to the total.
            Finally
                ' Runs even if reading the fees throws, so the case opened above is closed.
                If Not casThisCase Is Nothing Then GlobalClass.CloseGlobalCase(casThisCase, False)
            End Try

        Next

        Return lngTotalAmountOwed

    End Function

End Class

<System.ComponentModel.Description("(tblPaymentPlanCase table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlanCase Table")> _
Public Class cPaymentPlanCase
    Inherits cBasePaymentPlanCase

#Region " Class Scoped Variables "
    ' The Parent Case (cCase object) for this instance
    Private _ParentCase As cCase = Nothing
#End Region

    ''' <summary>Standard sub-New with a couple arguments passed to it</summary>
    ''' <param name="pDB"> - And instance of the DataBase class</param>
    ''' <param name="pGlobal"> - An instance of cGlobal - a global-like class made by the developer</param>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary> ***- DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead</summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
    Public Sub New()
        MyBase.New()
        ' for Serialization, an empty default instance of the core class. This is called when
        ' on a WEB server and serialization has taken place
    End Sub

    ''' <summary>
    ''' With no parent plan available, this returns the current database time.
    ''' </summary>
    Public ReadOnly Property ParentPaymentPlanSentToCollectionsDate() As Date
        Get
            If Not ParentPaymentPlanCases Is Nothing Then
                If Not ParentPaymentPlanCases.ParentPaymentPlan Is Nothing Then
                    Return ParentPaymentPlanCases.ParentPaymentPlan.SentToCollectionsDate
                End If
            End If

            Return _DB.GetCurrentDateTime
        End Get
    End Property

    Public ReadOnly Property ParentPaymentPlan() As cPaymentPlan
        Get
            If Not ParentPaymentPlanCases Is Nothing AndAlso Not ParentPaymentPlanCases.ParentPaymentPlan Is Nothing Then
                Return ParentPaymentPlanCases.ParentPaymentPlan
            End If

            Return Nothing
        End Get
    End Property


    ''' <summary>
    ''' A case supplied by the parent collection is returned without being stored here. Only a
    ''' case this instance opens itself is kept in _ParentCase, and Dispose closes only that
    ''' one.
    ''' </summary>
    Public ReadOnly Property ParentCase() As cCase
        Get
            ' IF _ParentCase (Scoped Class Variable) has not yet been set,
            ' AND the ParentPaymentPlanCases collection isn't Nothing, AND
            ' the ParentPaymentPlanCases.ParentCase Property isn't Nothing,
            ' THEN
            ' return the ParentPaymentPlanCases.ParentCase Property
            If _ParentCase Is Nothing Then
                If Not ParentPaymentPlanCases Is Nothing AndAlso Not ParentPaymentPlanCases.ParentCase Is Nothing Then
                    Return ParentPaymentPlanCases.ParentCase
                End If
            End If

            ' IF _ParentCase (Scoped Class Variable) has not yet been set,
            ' AND my CaseID > 0, THEN
            ' set _ParentCase with GlobalClass.OpenGlobalCase, passing my CaseID
            If _ParentCase Is Nothing AndAlso CaseID > 0 Then
                ' Opened only once per instance. A CaseID of 0 or less leaves the result
                ' Nothing.
                _ParentCase = GlobalClass.OpenGlobalCase(CaseID)
            End If

            ' Return _ParentCase (Scoped Class Variable) to the caller
            Return _ParentCase
        End Get
    End Property

    Public Property MemoryAmountOwedOnPlan() As Decimal = -1

    ''' <summary>
    ''' A case borrowed from ParentPaymentPlanCases is never stored in _ParentCase, so it is not
    ''' closed here.
    ''' </summary>
    Public Overrides Sub Dispose()
        ' Dispose of the _ParentCase insteance of cCase
        If Not _ParentCase Is Nothing Then
            GlobalClass.CloseGlobalCase(_ParentCase, False)
        End If

        MyBase.Dispose()
    End Sub

End Class
#End Region

#End Region

#Region " Events "
Public Class cEvents
    Inherits cBaseEvents

    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
    Sub New()
        MyBase.New()
    End Sub

    Public Function LoadEventsBetweenDates(ByVal pdStart As Date, ByVal pdEnd As Date) As Integer
        ' Half-open range: events starting exactly at pdEnd are left out, so back-to-back
        ' ranges such as midnight to next midnight never load an event twice. WITH(NOLOCK)
        ' reads without shared locks, so rows from uncommitted transactions can appear.
        Dim cmd As Data.Common.DbCommand = _DB.GetCommand("SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH(NOLOCK) WHERE StartDateTime >= @StartDateTime AND StartDateTime < @EndDateTime")
        cmd.Parameters.Add(_DB.Param("StartDateTime", pdStart))
        cmd.Parameters.Add(_DB.Param("EndDateTime", pdEnd))
        Return Load(cmd)

    End Function


    ''' <summary>
    ''' Returns the first event in this collection for the same judge whose time overlaps, or
    ''' Nothing. Touching ends do not overlap: an event ending at 10:00 does not conflict with
    ''' one starting at 10:00. Equal start times always conflict, whatever the end times, so an
    ''' event already in this collection matches itself.
    ''' </summary>
    Public Function HasConflictingEvent(ByVal pcEvent As cEvent) As cEvent

        For Each evt As cEvent In Me
            If evt.JudgeID = pcEvent.JudgeID Then
                If evt.StartDateTime < pcEvent.StartDateTime Then
                    If evt.EndDateTime > pcEvent.StartDateTime Then
                        Return evt
                    End If
                ElseIf evt.StartDateTime > pcEvent.StartDateTime Then
                    If pcEvent.EndDateTime > evt.StartDateTime Then
                        Return evt
                    End If
                Else
                    Return evt
                End If
            End If
        Next

        Return Nothing

    End Function


    ''' <summary>Function to return the next available cEvent object of the given cEventType</summary>
    ''' <param name="eventTypeID">EventTypeID of the cEventType looking for an event for.</param>
    ''' <param name="begindate">Current date, should be the current date, so that if an event is completely full, and it's scheduled for today, it won't rollover to tomorrow, just cut off events at mid-night.</param>
    ''' <remarks>MUST Call cEvents.LoadAll before calling this procedure</remarks>
    ''' <returns>Next available cEvent</returns>
    Public Function GetNextEventByEventTypeID(ByVal eventTypeID As Integer, ByVal begindate As Date, ByVal ignoreEventCountMax As Boolean) As cEvent

        ' Describe variable for the SQL Statement
        Dim sql As String = String.Empty

        ' Begin writing SQL
        sql &= " Select top(1) " & vbCrLf
        sql &= "        e.EventID " & vbCrLf
        sql &= " " & vbCrLf
        sql &= " FROM            tblEvent     e  WITH(NOLOCK) " & vbCrLf
        sql &= " " & vbCrLf
        sql &= " Where e.eventtypeid = " & eventTypeID.ToString & " " & vbCrLf ' given cEventType (eventTypeID)
        sql &= "   and e.Active = 1 " & vbCrLf ' Active Events only
        ' Invariant ISO-style text, so the literal does not depend on the current culture's
        ' date format.
        sql &= "   and e.StartDateTime>= '" & begindate.ToString("yyyy-MM-ddTHH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "' " & vbCrLf ' Not in the past
        If Not ignoreEventCountMax Then
            sql &= "   and ( (e.EventCountScheduled < e.EventCountMax) OR (e.EventCountMax=0) )" & vbCrLf  ' Not Full (unless the event's max is unlimited 0)
        End If

        sql &= " " & vbCrLf
        ' Ordering by EventID as well gives a fixed choice when several events start at the
        ' same time.
        sql &= " order by e.StartDateTime, e.EventID " & vbCrLf
        ' End writing Sql

        Dim lngEventID As Integer = 0
        Dim oEventID As Object = Nothing

        ' return the Next countid on the Event (cEventType) Object provided
        oEventID = GlobalClass.Database.ExecuteScalar(sql)
        ' A value that CInt cannot convert, such as DBNull, is swallowed below and leaves the
        ' ID at 0, which returns Nothing.
        If Not oEventID Is Nothing Then
            Try
                lngEventID = CInt(oEventID)
            Catch ex As Exception
                ' Do nothing here
            End Try
        End If

        If lngEventID <= 0 Then Return Nothing
        Dim event1 As New cEvent(GlobalClass.Database, GlobalClass)
        event1.Load(lngEventID)
        ' An EventID of 0 or less after Load is treated as not found.
        If event1.EventID <= 0 Then Return Nothing
        Return event1

    End Function

    Public Shared Function GetEventsForJudge(Optional ByVal judgeID As Integer = 0) As cEvents
        Dim eves As New cEvents(Nothing, Nothing)
        eves.LoadProcedure("win_EventsByJudge_2_4", "@JudgeID", judgeID)
        Return eves
    End Function


    ''' <summary>
    ''' Ensures both the given year and the next year appear in the result. A missing year is
    ''' appended at the end of the table, with only the Year column set.
    ''' </summary>
    Public Shared Function GetYearsFromEvents(ByVal year As Integer) As DataTable
        Dim dtYear As DataTable = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_GetYearsForFromEvents_2_4", Nothing).Tables(0)
        Dim curYear As Boolean = False
        Dim nextYear As Boolean = False
        For Each row As DataRow In dtYear.Rows
            If ElvaRo.Conversion.CIntFromObj(row("Year")) = year Then
                curYear = True
            End If
            If ElvaRo.Conversion.CIntFromObj(row("Year")) = year + 1 Then
                nextYear = True
            End If
        Next

        If curYear = False Then
            Dim r As DataRow = dtYear.NewRow
            r("Year") = year
            dtYear.Rows.Add(r)
        End If
        If nextYear = False Then
            Dim r As DataRow = dtYear.NewRow
            r("Year") = year + 1
            dtYear.Rows.Add(r)
        End If

        Return dtYear
    End Function

    Public Shared Function GetEventsByParameters(ByVal db As SharedRemoting.FENRIZADataBase, ByVal startDate As Date, ByVal judgeId As Integer, ByVal eventTypeId As Integer) As DataTable
        Dim dstEvents As DataSet
        ' Only when all three filters are unset is the unfiltered procedure used.
        If startDate = Date.MinValue AndAlso judgeId = 0 AndAlso eventTypeId = 0 Then
            dstEvents = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_GetEvents_2_7", Nothing)
        Else
            Dim lstKey As New List(Of KeyValuePair(Of String, Object))
            ' Judge and event type are always sent, even when 0. The start date is sent only
            ' when set, as text: the current culture's short date followed by midnight.
            lstKey.Add(New KeyValuePair(Of String, Object)("@JudgeId", judgeId))
            lstKey.Add(New KeyValuePair(Of String, Object)("@EventTypeID", eventTypeId))
            If startDate > Date.MinValue Then lstKey.Add(New KeyValuePair(Of String, Object)("@StartDateTime", String.Format("{0} 00:00:00 AM", startDate.ToShortDateString())))
            dstEvents = CourtDataLayer.DataBaseShared.GetDataSetFromProcedure("win_GetEventsWithParameters_2_7", lstKey)
        End If
        Dim dtbEvents As DataTable
        ' Never returns Nothing; when the procedure returns no table, the caller gets an empty
        ' DataTable.
        If dstEvents.Tables.Count > 0 Then dtbEvents = dstEvents.Tables(0) Else dtbEvents = New DataTable
        Return dtbEvents
    End Function

End Class
#End Region

' Models one payment plan: it ties outstanding case fees from one or more cases to a schedule of
' installments, forecasts those installments with interest and related service fees, applies and
' reverses payments across them, and splits a payment among the plan's cases in the configured
' order. Fees reach a plan either through link records (when split plans are allowed) or through
' an in-memory map from case ID to case fee IDs, which every Load refills from a stored procedure.
' Forecasts become schedule rows, and payments move schedule paid amounts together with the plan's
' AmountPaid. Status actions run in three steps (pre-check and record, perform, set status and
' save) and may release or reinstate the plan's fees. Cases are opened through the shared global
' case cache and closed again in Finally blocks. Save writes the child collections before the plan
' row, and the recurrence after it.
Imports System.Windows.Forms
Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Shared
Imports ElvaRo.Conversion
Imports CourtDataLayer

''' <summary>
''' Row class for a payment plan, adding plan logic on top of the generated base row and exposing
''' its recurrence through IRecurrence.
''' </summary>
<System.ComponentModel.Description("(tblPaymentPlan table has no MS_Description Extended Property) - Individual Row Class for the tblPaymentPlan Table")>
Public Class cPaymentPlan
   Inherits cBasePaymentPlan
   Implements IRecurrence

   ''' <summary>
   ''' In-memory map from case ID to the case fee IDs on this plan. Load fills it, the edit and
   ''' forecast methods read and change it, and Dispose releases it.
   ''' </summary>
   Private _fakepaymentplancaseFees As New cFakePaymentPlanCaseFee
   ''' <summary>
   ''' Cached responsible party. ResponsibleParty reloads it whenever PartyID changes and disposes
   ''' it when PartyID drops to zero.
   ''' </summary>
   Private _responsibleParty As cParty = Nothing

   ''' <summary>
   ''' Use this constructor: it passes the database and global context the base row needs.
   ''' </summary>
   Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
      MyBase.New(pDB, pGlobal)
   End Sub

   <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Lazily loads the party for PartyID and reuses the same object. If PartyID changes, that
   ''' object is reloaded rather than replaced. If PartyID is zero or less, the cached party is
   ''' disposed and Nothing is returned.
   ''' </summary>
   Public ReadOnly Property ResponsibleParty As cParty
      Get
         If PartyID > 0 Then
            If _responsibleParty Is Nothing Then
               _responsibleParty = New cParty(_DB, GlobalClass)
               _responsibleParty.Load(PartyID)
            Else
               If _responsibleParty.PartyID <> PartyID Then
                  _responsibleParty.Load(PartyID)
               End If
            End If
         Else
            If _responsibleParty IsNot Nothing Then
               _responsibleParty.Dispose()
               _responsibleParty = Nothing
            End If
         End If
         Return (_responsibleParty)
      End Get
   End Property

   ''' <summary>
   ''' True when any schedule is more than five days past its due date and still has a balance.
   ''' Example: due on day 1 with 10 outstanding, so day 1 plus 5 is day 6, and the plan is
   ''' delinquent from day 7 of the server clock.
   ''' </summary>
   Public ReadOnly Property IsDelinquent5Days As Boolean
      Get

         ' Uses the database server's date, not the local clock, so every client judges
         ' delinquency the same way.
         Dim serverdate As Date = Me._DB.GetCurrentDateTime.Date

         For Each ps As cPaymentPlanSchedule In Me.PaymentPlanSchedules
            If DateAdd(DateInterval.Day, 5, ps.PaymentDueDate.Date) < serverdate Then
               If ps.AmountOutstanding > 0 Then
                  Return True
               End If
            End If
         Next

         Return False
      End Get
   End Property

   ''' <summary>
   ''' Same test as IsDelinquent5Days with a one-month grace period. DateAdd by month clamps to the
   ''' end of shorter months, so a due date on the 31st gets its grace period end on the 30th or on
   ''' the last day of February.
   ''' </summary>
   Public ReadOnly Property IsDelinquent1Month As Boolean
      Get

         Dim serverdate As Date = Me._DB.GetCurrentDateTime.Date

         For Each ps As cPaymentPlanSchedule In Me.PaymentPlanSchedules
            If DateAdd(DateInterval.Month, 1, ps.PaymentDueDate.Date) < serverdate Then
               If ps.AmountOutstanding > 0 Then
                  Return True
               End If
            End If
         Next

         Return False
      End Get
   End Property

   ''' <summary>
   ''' Returns the earliest-due schedule that still has an outstanding balance, or Nothing when all
   ''' are settled. Note that it re-sorts the shared schedule collection in place as a side effect.
   ''' </summary>
   Public Overloads ReadOnly Property GetFirstPaymentPlanSceduleToBePaid() As cPaymentPlanSchedule
      Get

         Me.PaymentPlanSchedules.Sort("PaymentDueDate ASC")

         For Sched As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
            If Me.PaymentPlanSchedules.Items(Sched).AmountOutstanding > 0 Then
               Return (Me.PaymentPlanSchedules.Items(Sched))
            End If
         Next

         Return Nothing
      End Get
   End Property

   ''' <summary>
   ''' Looks up the status object for the Status code in the global status list. The setter copies
   ''' only the status code from the given object.
   ''' </summary>
   Public Property CurrentStatus As cPaymentPlanStatus
      Get
         Return (GlobalClass.PaymentPlanStatuses.GetByStatus(Status))
      End Get
      Set(value As cPaymentPlanStatus)
         Me.Status = value.Status
      End Set
   End Property

   ''' <summary>
   ''' Never returns Nothing: the map is recreated if Dispose or other code cleared it, so callers
   ''' can use it without a null check.
   ''' </summary>
   Public ReadOnly Property FakePaymentPlanCaseFees As cFakePaymentPlanCaseFee
      Get
         If _fakepaymentplancaseFees Is Nothing Then
            _fakepaymentplancaseFees = New cFakePaymentPlanCaseFee
         End If
         Return (_fakepaymentplancaseFees)
      End Get
   End Property

   ''' <summary>
   ''' The base value is set first so IsDirty reflects the change. Only a real, unsuppressed change
   ''' stamps the server time and snapshots the plan's current outstanding amount. Clearing the flag
   ''' wipes the date and sets the amount to zero.
   ''' </summary>
   Overrides Property SentToCollections As Boolean
      Get
         Return (MyBase.SentToCollections)
      End Get
      Set(value As Boolean)
         MyBase.SentToCollections = value
         If Me.IsDirty AndAlso Not Me.SuppressDirty Then
            If Me.SentToCollections Then
               Me.SentToCollectionsDate = Me.GlobalClass.Database.GetCurrentDateTime
               Me.SentToCollectionsAmount = AmountOutstanding
            Else
               Me.SentToCollectionsDate = Nothing
               Me.SentToCollectionsAmount = 0
            End If
         End If
      End Set
   End Property

   ''' <summary>
   ''' Sums, across the plan's cases, each case's outstanding amount that belongs to this plan. Each
   ''' case is opened through the global case cache and released right after use, so reading this
   ''' property can be costly for plans with many cases.
   ''' </summary>
   Overloads ReadOnly Property AmountOutstanding() As Decimal
      Get
         Dim Amount As Decimal = 0
         Dim c As cCase = Nothing

         For Each pc As cPaymentPlanCase In Me.PaymentPlanCases
            If pc.CaseID > 0 Then
               c = Me.GlobalClass.OpenGlobalCase(pc.CaseID)
               If c IsNot Nothing Then
                  If c.CaseFees IsNot Nothing Then
                     Amount += c.CaseFees.PaymentPlanTotalAmountOutstanding(Me.PaymentPlanID)
                  End If
               End If
               Me.GlobalClass.CloseGlobalCase(c, False)
            End If
         Next

         Return (Amount)
      End Get
   End Property

   ''' <summary>
   ''' Counts how many times the given action was taken on this plan. By default, taken actions that
   ''' carry an UndoDate are skipped, so undone actions do not count.
   ''' </summary>
   Overloads Function ActionCount(ByVal ppaction As cPaymentPlanAction, Optional ByVal notundone As Boolean = True) As Integer
      Dim count As Integer = 0

      For Each pppaction As cPaymentPlanActionTaken In Me.PaymentPlanActionTakens
         If pppaction.PaymentPlanActionID = ppaction.PaymentPlanActionID Then
            If notundone Then
               If pppaction.UndoDate = Nothing Then
                  count += 1
               End If
            Else
               count += 1
            End If
         End If
      Next

      Return (count)
   End Function

   ''' <summary>
   ''' MaxNumberAllowed of zero means unlimited. Example: a maximum of 2, with one active and one
   ''' undone record, gives a count of 1, so the action is still allowed.
   ''' </summary>
   Overloads Function CanPerformAction(ByVal ppaction As cPaymentPlanAction) As Boolean
      Return (ppaction.MaxNumberAllowed = 0 OrElse Me.ActionCount(ppaction, True) < ppaction.MaxNumberAllowed)
   End Function

   ''' <summary>
   ''' Earliest BaseDueDate among the schedules. With no schedules it returns the default Date
   ''' value, and it re-sorts the schedule collection by BaseDueDate as a side effect.
   ''' </summary>
   Public Function StartDate() As Date
      Dim dtStartDate As Date = Nothing

      If Me.PaymentPlanSchedules.Count > 0 Then
         Me.PaymentPlanSchedules.Sort("BaseDueDate ASC")
         dtStartDate = Me.PaymentPlanSchedules.Items(0).BaseDueDate
      End If
      Return (dtStartDate)
   End Function

   ''' <summary>
   ''' Divides and keeps two decimals. It rounds to three places away from zero, pads the text to
   ''' three decimals, then drops the last digit. Examples: 100/3 gives 33.333, then 33.33; 66.67/2
   ''' gives 33.335, then 33.33; 10/4 gives 2.5, padded to 2.500, then 2.50.
   ''' </summary>
   Public Function DivideWithCommonSense(ByVal numerator As Decimal, ByVal divisor As Integer) As Decimal
      ' do your division
      Dim resultvalue As Decimal = Math.Round(numerator / divisor, 3, MidpointRounding.AwayFromZero)

      ' create a string 
      Dim resultstring As String = resultvalue.ToString

      ' if the result has no '.' add '.000'
      If Not resultstring.Contains(".") Then
         resultstring &= ".000"
      End If

      ' where the '.' is in the string
      Dim pointat As Integer = resultstring.LastIndexOf(".")

      ' how many numbers left to right from '.'
      Dim nums As Integer = resultstring.Length - 1 - pointat

      ' how many zero we need to append on the end
      Dim needed As Integer = 3 - nums

      For I As Integer = 1 To needed
         resultstring &= "0"
      Next

      ' Dropping the final character truncates the third decimal instead of rounding it, so shares
      ' never sum to more than the numerator.
      resultvalue = Convert.ToDecimal(resultstring.Substring(0, resultstring.Length - 1))

      Return (resultvalue)
   End Function

   ''' <summary>
   ''' Finds the smallest entry that is below splitAmount and below 100000, removes it from the
   ''' caller's list and returns it. If nothing qualifies, it returns the pair (0, 0) and leaves the
   ''' list unchanged.
   ''' </summary>
   Private Function PeelLowestAmountOutstanding(ByVal splitAmount As Decimal, ByRef local As SortedList(Of Integer, Decimal)) As KeyValuePair(Of Integer, Decimal)
      Dim lowid As Integer = 0
      Dim lowvalue As Decimal = 100000
      For I As Integer = 0 To local.Count - 1
         If local.ElementAt(I).Value < splitAmount Then
            If local.ElementAt(I).Value < lowvalue Then
               lowvalue = local.ElementAt(I).Value
               lowid = local.ElementAt(I).Key
            End If
         End If
      Next
      If lowid > 0 Then
         Dim kvp As KeyValuePair(Of Integer, Decimal) = New KeyValuePair(Of Integer, Decimal)(lowid, lowvalue)
         local.Remove(lowid)
         Return (kvp)
      End If
      Return (New KeyValuePair(Of Integer, Decimal)(0, 0))
   End Function

   ''' <summary>
   ''' Service fee amount from the resolved plan type, or zero when no type can be resolved.
   ''' </summary>
   Public ReadOnly Property ServiceFeeAmount As Decimal
      Get
         If Me.PaymentPlanTypeObject IsNot Nothing Then
            Return Me.PaymentPlanTypeObject.ServiceFeeAmount
         Else
            Return 0
         End If
      End Get
   End Property
   ''' <summary>
   ''' Cache for PaymentPlanTypeObject. HandlePropertyChanged clears it when the type ID or type
   ''' name changes.
   ''' </summary>
   Private Property _paymentPlanTypeObject As cPaymentPlanType
   ''' <summary>
   ''' Resolves the plan type in order: by PaymentPlanTypeID; then by a case-insensitive, trimmed
   ''' name match. If several types share the name, it narrows by the first plan case's court type
   ''' and case type, then by the court type with case type 0. An unresolved result stays Nothing,
   ''' so it is tried again on the next read.
   ''' </summary>
   Public ReadOnly Property PaymentPlanTypeObject As cPaymentPlanType
      Get
         If _paymentPlanTypeObject Is Nothing Then
            Dim cpaymentplantypeObject As cPaymentPlanType = Nothing

            If Me.PaymentPlanTypeID > 0 Then
               cpaymentplantypeObject = Me.GlobalClass.PaymentPlanTypes.GetByID(Me.PaymentPlanTypeID)
            End If

            If cpaymentplantypeObject Is Nothing Then
               ' Name matching ignores case and surrounding spaces on both sides, so ' Standard'
               ' and 'standard' match.
               Dim ppts As List(Of cPaymentPlanType) = (From x As cPaymentPlanType In Me.GlobalClass.PaymentPlanTypes Where x.PaymentPlanType.ToLower.Trim = Me.PaymentPlanType.ToLower.Trim).ToList
               If ppts IsNot Nothing Then
                  If ppts.Count = 1 Then
                     cpaymentplantypeObject = ppts.First
                  ElseIf ppts.Count > 1 Then
                     ' more than one type
                     ' use the first case and court in the payment plan as it should include all in the case plan record
                     ' if more than one case and court on the ppl then we cannot do anything about this here
                     ' the correct box will frame the search for us on the winForm
                     If Me.PaymentPlanCases IsNot Nothing AndAlso Me.PaymentPlanCases.Count > 0 Then
                        Dim casetypeid As Integer = 0
                        Dim courttypeid As Integer = 0
                        ' Only the first plan case guides the choice. Plans that span courts can
                        ' still resolve to a type that fits only that first case.
                        Dim ppCase As cPaymentPlanCase = Me.PaymentPlanCases.FirstOrDefault()
                        'ppcase gets the first one
                        courttypeid = cCase.CourtTypeIDByCaseID(ppCase.CaseID)
                        casetypeid = cCase.CaseTypeIDByCaseID(ppCase.CaseID)

                        If casetypeid > 0 AndAlso courttypeid > 0 Then
                           cpaymentplantypeObject = (From x As cPaymentPlanType In ppts Where x.CourtTypeID = courttypeid AndAlso x.CaseTypeID = casetypeid).FirstOrDefault()
                        End If

                        If cpaymentplantypeObject Is Nothing Then
                           If courttypeid > 0 Then
                              ' Falls back to a court-wide type, where a case type ID of 0 acts as
                              ' 'any case type' for that court.
                              cpaymentplantypeObject = (From x As cPaymentPlanType In ppts Where x.CourtTypeID = courttypeid AndAlso x.CaseTypeID = 0).FirstOrDefault()
                           End If
                        End If

                     End If

                  End If

               End If

            End If

            _paymentPlanTypeObject = cpaymentplantypeObject
         End If

         Return _paymentPlanTypeObject
      End Get
   End Property

   ''' <summary>
   ''' Used when split plans are allowed. Adding creates a link record per fee not already linked,
   ''' set to the fee's full effective outstanding at 100 percent, and adds a plan case for the
   ''' fee's case if missing. Removing deletes the existing link. Either way it totals the forecast
   ''' amount of each changed fee and saves the plan.
   ''' </summary>
   Private Function EditPaymentPlanCaseFees(ByVal pcasefees As cCaseFees, ByVal add As Boolean) As Decimal
      Dim amount As Decimal = 0
      For Each cf As cCaseFee In pcasefees
         Dim pcf As cPaymentPlanCaseFee = (From x As cPaymentPlanCaseFee In Me.PaymentPlanCaseFees Where x.CaseFeeID = cf.CaseFeeID Select x).FirstOrDefault
         If add Then
            If pcf Is Nothing Then
               pcf = Me.PaymentPlanCaseFees.CreateNew
               pcf.CaseFeeID = cf.CaseFeeID
               pcf.AmountOutstanding = cf.EffectiveAmountOutstanding
               pcf.TotalAmount = cf.EffectiveAmountOutstanding
               pcf.Percentage = 100
               'make sure that the ppl case is on the plan 
               Dim ppc As cPaymentPlanCase = (From x As cPaymentPlanCase In Me.PaymentPlanCases Where x.CaseID = cf.CaseID).FirstOrDefault
               If ppc Is Nothing Then
                  ppc = Me.PaymentPlanCases.CreateNew
                  ppc.CaseID = cf.CaseID
               End If
               Dim amount1 As Decimal = GetPaymentPlanAmount(cf)
               ' Only fees whose link state actually changed add to the total, so passing a fee
               ' that is already linked does not inflate the schedule adjustment.
               amount += amount1

            End If
         Else
            If pcf IsNot Nothing Then
               Me.PaymentPlanCaseFees.Remove(pcf.PaymentPlanCaseFeeID)
               ' The link is removed from the collection before Delete(True), so the collection's
               ' later save does not write it back.
               pcf.Delete(True)
               Dim amount1 As Decimal = GetPaymentPlanAmount(cf)
               amount += amount1

            End If
         End If
      Next
      Me.Save()

      Return amount
   End Function

   ''' <summary>
   ''' Used when split plans are not allowed. It tracks membership in the in-memory map and stamps
   ''' or clears PaymentPlanID on the case fee itself, then saves the given fee collection. As in
   ''' the linked version, only changed fees contribute their forecast amount.
   ''' </summary>
   Private Function EditFakePaymentPlanCaseFees(ByVal pcasefees As cCaseFees, ByVal add As Boolean) As Decimal
      Dim amount As Decimal = 0
      For Each cf As cCaseFee In pcasefees
         If add Then
            If Not Me.FakePaymentPlanCaseFees.GetCaseFees(cf.CaseID).Contains(cf.CaseFeeID) Then
               Me.FakePaymentPlanCaseFees.AddCaseFee(cf.CaseID, cf.CaseFeeID)
               cf.PaymentPlanID = Me.PaymentPlanID
               Dim amount1 As Decimal = GetPaymentPlanAmount(cf)
               amount += amount1
            End If
         Else
            If Me.FakePaymentPlanCaseFees.GetCaseFees(cf.CaseID).Contains(cf.CaseFeeID) Then
               Me.FakePaymentPlanCaseFees.RemoveCaseFee(cf.CaseID, cf.CaseFeeID)
               cf.PaymentPlanID = 0
               Dim amount1 As Decimal = GetPaymentPlanAmount(cf)
               amount += amount1
            End If
         End If
      Next
      pcasefees.Save()

      Return (amount)
   End Function

   ''' <summary>
   ''' Adds or removes fees on the plan through whichever tracking the AllowSplitPaymentPlans
   ''' setting selects. It then grows or shrinks the schedule amounts by the forecast total of the
   ''' changed fees, which includes the interest each fee would accrue.
   ''' </summary>
   Public Sub EditCaseFees(ByVal pcasefees As cCaseFees, ByVal add As Boolean)
      Dim casefeeamount As Decimal = 0

      If Me.GlobalClass.Settings.AllowSplitPaymentPlans Then
         casefeeamount = EditPaymentPlanCaseFees(pcasefees, add)
      Else
         casefeeamount = EditFakePaymentPlanCaseFees(pcasefees, add)
      End If

      If add Then
         ' increase the appropriate paymentplanschedules due amount
         Me.PaymentPlanSchedules.AddAmount(casefeeamount, Me.PaymentPlanID)
      Else
         ' decrease the appropriate paymentplanschedules due amount
         Me.PaymentPlanSchedules.RemoveAmount(casefeeamount)
      End If
   End Sub

   ''' <summary>
   ''' Estimates what one fee adds to the plan. It builds a throwaway plan holding only that fee,
   ''' and forecasts it at this plan's most common installment amount, starting one month after this
   ''' plan's latest base due date (or one month from the server time when there are no schedules).
   ''' It takes the forecast total, then deletes, saves and disposes the temporary plan.
   ''' </summary>
   Private Function GetPaymentPlanAmount(ByVal cf As cCaseFee) As Decimal
      Dim borderamount As Decimal = 0
      'get the amount of the additional interest from the existing plan to the last duedate or 30 days out that hits the new casefee. 
      Dim ppnewschedule As New cPaymentPlan(Me.GlobalClass.Database, Me.GlobalClass)

      ' Keeps changes on the temporary plan from being treated as dirty, for example by the
      ' SentToCollections setter.
      ppnewschedule.SuppressDirty = True
      ppnewschedule.FakePaymentPlanCaseFees.AddCaseFee(cf.CaseID, cf.CaseFeeID)

      Dim dtlastduedate As Date = Nothing

      If Me.PaymentPlanSchedules.Count > 0 Then
         ' get the latest due date on the payment plan
         dtlastduedate = Me.PaymentPlanSchedules.OrderByDescending(Function(x) x.BaseDueDate).FirstOrDefault.BaseDueDate
      End If

      If dtlastduedate = Nothing Then
         dtlastduedate = Me.GlobalClass.Database.GetCurrentDateTime()
      End If

      dtlastduedate = dtlastduedate.AddMonths(1)
      ' forecast to the next month after the last scheduled 
      Dim cs As List(Of Integer) = New List(Of Integer)
      cs.Add(cf.CaseID)
      Dim pforecast As cPaymentPlanForecast = Nothing

      ' Passes zero months and the mode payment amount, so the forecast runs in payment-amount
      ' mode unless a recurrence on the temporary plan overrides it.
      pforecast = ppnewschedule.ForecastPayments(0, Me.PaymentPlanSchedules.ModePaymentAmount, dtlastduedate, cs)

      borderamount = pforecast.TotalAmountDue()
      pforecast.Clear()
      pforecast = Nothing

      ppnewschedule.Delete()
      ppnewschedule.Save()
      ppnewschedule.Dispose()
      ppnewschedule = Nothing

      Return borderamount
   End Function

   Enum enumCreationMode
      Months
      Payment
   End Enum

   ''' <summary>
   ''' Months when any schedule is due more than the most common installment, otherwise Payment.
   ''' Example: 33.33, 33.33, 33.34 with mode 33.33 gives Months, because month-based forecasts put
   ''' the remainder on the last row. Payments of 50, 50, 20 with mode 50 give Payment.
   ''' </summary>
   Public ReadOnly Property CreationMode As enumCreationMode
      Get
         Dim modepmtamount As Decimal = Me.PaymentPlanSchedules.ModePaymentAmount

         Dim pps As cPaymentPlanSchedule = (From x As cPaymentPlanSchedule In Me.PaymentPlanSchedules Where x.AmountDue > modepmtamount).FirstOrDefault

         If pps IsNot Nothing Then
            Return (enumCreationMode.Months)
         Else
            Return (enumCreationMode.Payment)
         End If
      End Get
   End Property

   ''' <summary>
   ''' Removes a fee that is tracked in the in-memory map, saves the fee with no plan, and takes its
   ''' outstanding amount off the schedules and the plan total before saving the plan.
   ''' </summary>
   Public Sub RemoveCaseFee(ByVal caseFee As cCaseFee)
      Me.FakePaymentPlanCaseFees.RemoveCaseFee(caseFee.CaseID, caseFee.CaseFeeID)
      caseFee.PaymentPlanID = 0
      caseFee.Save()

      Me.PaymentPlanSchedules.RemoveAmount(caseFee.AmountOutstanding)
      Me.TotalAmount -= caseFee.AmountOutstanding
      Me.Save()
   End Sub

   ''' <summary>
   ''' Runs an action only if the plan's current status lists it (or its undo action) among the
   ''' allowed status actions. Otherwise the call does nothing and gives no message.
   ''' </summary>
   Public Sub PerformAction(ByVal ppaction As cPaymentPlanAction, ByVal undo As Boolean, ByVal actiondate As Date, Optional ByVal extenddays As Integer = 0)
      If undo Then
         If Me.CurrentStatus.PaymentPlanStatusActions.GetByAction(ppaction.UndoAction) IsNot Nothing Then
            PerformUndoAction(ppaction, actiondate)
         End If
      Else
         If Me.CurrentStatus.PaymentPlanStatusActions.GetByAction(ppaction.Action) IsNot Nothing Then
            PerformForwardAction(ppaction, actiondate, extenddays)
         End If
      End If
   End Sub

   ''' <summary>
   ''' Forward pipeline: the pre-check records the action taken, the process step deletes, extends
   ''' or runs the linked action, and the post step sets the new status and saves. Because the
   ''' action-taken record is saved during the pre-check, it exists even if a later step throws.
   ''' </summary>
   Public Sub PerformForwardAction(ByVal ppaction As cPaymentPlanAction, ByVal actiondate As Date, Optional ByVal extenddays As Integer = 0)

      If Not Me.PreProcessForward(ppaction, actiondate, extenddays) Then
         Exit Sub
      End If

      Me.ProcessForward(ppaction, extenddays)

      Me.PostProcessForward(ppaction)

   End Sub

   ''' <summary>
   ''' Returns whether the forward action may continue. For delete it requires the DeletePaymentPlan
   ''' right and asks for confirmation. When the target status reinstates fees, the result is set
   ''' from CanReinstateCaseFees. When the result is true, it creates and saves the action-taken
   ''' record.
   ''' </summary>
   Private Function PreProcessForward(ByVal ppaction As cPaymentPlanAction, ByVal actiondate As Date, Optional ByVal extenddays As Integer = 0) As Boolean
      Dim bOkToProceed As Boolean = True

      Select Case ppaction.Action.ToLower
         Case "delete"
            ' The warning suffix is added only when the status action has no result status
            ' configured, meaning nothing is left to undo back to.
            Dim cmessage As String = IIf(Me.CurrentStatus.PaymentPlanStatusActions.GetByAction(ppaction.Action).ResultPaymentPlanStatusID > 0, "", " (this cannot be undone)").ToString

            If Not Me._DB.CurrentUser.Rights.CanAccess("DeletePaymentPlan") Then
               Me.GlobalClass.ShowMessageBox("You are not allowed to delete payment plans", "Insufficient Permissions", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
               ' A missing right returns at once, so no action-taken record is written.
               Return (False)
            End If

            If Me.GlobalClass.ShowMessageBox(String.Format("Are you sure you wish to delete this payment plan{0}?", cmessage), "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then
               bOkToProceed = False
            End If
      End Select

      If ppaction.ResultStatusRequired Then
         ' The target status is read from the current status's action entry before Status changes,
         ' because PostProcessForward changes Status and re-reads the same entry.
         Dim newPaymentPlanStatus As cPaymentPlanStatus = Me.GlobalClass.PaymentPlanStatuses(Me.CurrentStatus.PaymentPlanStatusActions.GetByAction(ppaction.Action).ResultPaymentPlanStatusID)
         If newPaymentPlanStatus IsNot Nothing Then
            If newPaymentPlanStatus.ReinstateCaseFees Then
               bOkToProceed = Me.CanReinstateCaseFees
            End If
         End If

      End If

      If bOkToProceed Then
         ' create the action taken object and return it
         CreateActionTakenRecord(ppaction, actiondate, extenddays)
      End If

      Return (bOkToProceed)

   End Function

   ''' <summary>
   ''' Delete marks the plan and its children deleted without saving; the save happens in
   ''' PostProcessForward. Extension days are then added to unpaid schedules, and any linked general
   ''' action runs against this plan's base item.
   ''' </summary>
   Private Sub ProcessForward(ByVal ppaction As cPaymentPlanAction, Optional ByVal extenddays As Integer = 0)
      Select Case ppaction.Action.ToLower
         Case "delete"
            ' purge the record and subrecords. undo will create them all back
            Me.Delete()

      End Select

      If extenddays > 0 Then
         Me.ExtendPlan(extenddays)
      End If

      ' Perform the action for the plan's related party
      If ppaction.ActionID > 0 Then
         Me.GlobalClass.Actions(ppaction.ActionID).PerformAction(Me.ToBaseItem, True, True)
      End If

   End Sub

   ''' <summary>
   ''' Skipped for deleted plans. The new status is looked up through the current status before
   ''' Status is overwritten, and then fees are released or reinstated as that status requires. The
   ''' save goes through the parent collection when there is one, so a delete is saved with its
   ''' siblings.
   ''' </summary>
   Private Sub PostProcessForward(ByVal ppaction As cPaymentPlanAction)
      If Not Me.IsDeleted Then
         If ppaction.ResultStatusRequired Then
            Dim newPaymentPlanStatus As cPaymentPlanStatus = Me.GlobalClass.PaymentPlanStatuses(Me.CurrentStatus.PaymentPlanStatusActions.GetByAction(ppaction.Action).ResultPaymentPlanStatusID)
            If newPaymentPlanStatus IsNot Nothing Then
               Me.Status = newPaymentPlanStatus.Status
               If newPaymentPlanStatus.ReleaseCaseFees Then
                  ReleaseCaseFees()
               ElseIf newPaymentPlanStatus.ReinstateCaseFees Then
                  ReinstateCaseFees()
               End If
            End If
         End If
      End If
      If Me.ParentCollection IsNot Nothing Then
         Me.ParentCollection.Save()
      Else
         Me.Save()
      End If
   End Sub

   ''' <summary>
   ''' Saves the record at once, storing the extension days so an undo can reverse exactly that
   ''' extension.
   ''' </summary>
   Private Function CreateActionTakenRecord(ByVal ppaction As cPaymentPlanAction, ByVal actiondate As Date, Optional ByVal extenddays As Integer = 0) As cPaymentPlanActionTaken

      Dim paymentPlanActionTaken As cPaymentPlanActionTaken = Me.PaymentPlanActionTakens.CreateNew
      With paymentPlanActionTaken
         .ActionDate = actiondate
         .PaymentPlanActionID = ppaction.PaymentPlanActionID
         .PaymentPlanID = Me.PaymentPlanID
         .ExtendDays = extenddays
         .Save()
      End With

      ' return the record
      Return paymentPlanActionTaken
   End Function

   ''' <summary>
   ''' Undo pipeline that mirrors PerformForwardAction: find and stamp the taken record, run the
   ''' linked undo action, then restore fees and status and save.
   ''' </summary>
   Public Sub PerformUndoAction(ByVal ppundoaction As cPaymentPlanAction, ByVal undodate As Date)
      If Not Me.PreProcessUNDO(ppundoaction, undodate) Then
         Exit Sub
      End If

      Me.ProcessUNDO(ppundoaction)

      Me.PostProcessUNDO(ppundoaction)

   End Sub


   ''' <summary>
   ''' If the current status released the fees, the undo may continue only if they can be
   ''' reinstated. It then finds the taken record to undo, reverses its day extension with negative
   ''' days, and stamps the undo date and the current user. If no record is found, it shows a
   ''' message and stops the undo.
   ''' </summary>
   Private Function PreProcessUNDO(ByVal ppundoaction As cPaymentPlanAction, ByVal undodate As Date) As Boolean
      Dim bOKtoProcess As Boolean = True

      If ppundoaction.ResultStatusRequired Then
         If Me.CurrentStatus IsNot Nothing Then
            If Me.CurrentStatus.ReleaseCaseFees Then
               bOKtoProcess = Me.CanReinstateCaseFees
            End If
         End If
      End If

      If bOKtoProcess Then
         ' make sure the action we want to UNDO was taken and has not been undone yet on this plan
         Dim pptaken As cPaymentPlanActionTaken = Me.PaymentPlanActionTakens.FindActionToUndo(ppundoaction)
         If pptaken IsNot Nothing Then
            If pptaken.ExtendDays > 0 Then
               'undo the extension
               Me.ExtendPlan(pptaken.ExtendDays * -1)
            End If
            pptaken.UndoDate = undodate
            pptaken.UndoByUserID = Me._DB.CurrentUser.PartyID
         Else
            bOKtoProcess = False
            Me.GlobalClass.ShowMessageBox("Could not find the action taken to UNDO.", "Cannot Process", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
         End If
      End If

      Return (bOKtoProcess)
   End Function

   ''' <summary>
   ''' Runs the linked general undo action, if one is configured, against this plan's base item.
   ''' </summary>
   Private Sub ProcessUNDO(ByVal ppUNDOaction As cPaymentPlanAction)
      If ppUNDOaction.UndoActionID > 0 Then
         Me.GlobalClass.Actions(ppUNDOaction.UndoActionID).PerformAction(Me.ToBaseItem, True, True)
      End If
   End Sub

   ''' <summary>
   ''' Fees are reinstated before Status changes, because the check reads the current status's
   ''' ReleaseCaseFees flag. The status after undo comes from the ResultUndoPaymentPlanStatusID of
   ''' the current status's entry for the undo action.
   ''' </summary>
   Private Sub PostProcessUNDO(ByVal ppUNDOaction As cPaymentPlanAction)
      If ppUNDOaction.ResultStatusRequired Then
         If Me.CurrentStatus IsNot Nothing AndAlso Me.CurrentStatus.ReleaseCaseFees Then
            Me.ReinstateCaseFees()
         End If
      End If
      If Not Me.IsDeleted Then
         If ppUNDOaction.ResultStatusRequired Then
            Dim nps As cPaymentPlanStatus = Me.GlobalClass.PaymentPlanStatuses(Me.CurrentStatus.PaymentPlanStatusActions.GetByAction(ppUNDOaction.UndoAction).ResultUndoPaymentPlanStatusID)
            If nps IsNot Nothing Then
               Me.Status = nps.Status
            End If
         End If
      End If
      If Me.ParentCollection IsNot Nothing Then
         Me.ParentCollection.Save()
      Else
         Me.Save()
      End If
   End Sub

   ''' <summary>
   ''' Thin wrapper over the action-taken collection's lookup, kept so callers inside this class use
   ''' one entry point.
   ''' </summary>
   Private Function FindActionToUndo(ByVal ppUNDOaction As cPaymentPlanAction) As cPaymentPlanActionTaken
      Return (Me.PaymentPlanActionTakens.FindActionToUndo(ppUNDOaction))
   End Function

   ''' <summary>
   ''' Moves the unpaid part of one schedule onto every later schedule (by due date), then shrinks
   ''' that schedule to what was paid. Example: 100 unpaid spread over 3 later rows gives 33.33,
   ''' 33.33 and 33.34, with the last row taking the rounding remainder.
   ''' </summary>
   Public Sub TakeBalanceAndApplyToRemainingSchedules(ByVal pps As cPaymentPlanSchedule)
      If pps Is Nothing Then
         Exit Sub
      End If

      Me.PaymentPlanSchedules.Sort("PaymentDueDate ASC")
      Dim index As Integer = Me.PaymentPlanSchedules.IndexOf(pps)

      ' Returns without change when the schedule is not in this plan's collection.
      If index < 0 OrElse index > Me.PaymentPlanSchedules.Count - 1 Then
         Exit Sub
      End If

      Dim count As Integer = Me.PaymentPlanSchedules.Count - 1 - index

      If count = 0 Then
         ' nothing to do here this is the last one
         Exit Sub
      End If

      ' get the pps amountoutstanding and split that across the remaining items
      Dim amountoutstanding As Decimal = pps.AmountDue - pps.PaidAmount
      ' Math.Round with no mode uses banker's rounding, and the last row absorbs any difference,
      ' so the total moved always equals the unpaid amount.
      Dim baseamountdue As Decimal = Math.Round(amountoutstanding / count, 2)
      Dim remainderamountdue As Decimal = baseamountdue * (count - 1)
      Dim lastamountdue As Decimal = amountoutstanding - remainderamountdue
      Dim nextpps As cPaymentPlanSchedule = Nothing

      For I As Integer = index + 1 To Me.PaymentPlanSchedules.Count - 1
         nextpps = Me.PaymentPlanSchedules.Items(I)
         If I < Me.PaymentPlanSchedules.Count - 1 Then
            nextpps.AmountDue += baseamountdue
         Else
            nextpps.AmountDue += lastamountdue
         End If
      Next

      ' make the original smaller pps paid balanced to its amount paid
      pps.AmountDue = pps.PaidAmount

      nextpps = Nothing
      Me.PaymentPlanSchedules.Save()

   End Sub

   ''' <summary>
   ''' Adds (or, with a negative value for undo, subtracts) days on every schedule that still has an
   ''' amount due. The collection's suppression switch is on only while the loop runs, and Finally
   ''' turns it off even if an exception occurs.
   ''' </summary>
   Private Sub ExtendPlan(ByVal numberdays As Integer)
      ' inventory the number of days for all payment plan schedule not fully paid (AmountDue > 0)
      ' send this number of additional days to the payment plan
      ' set supress true, set due date, set back to false
      Try
         Me.PaymentPlanSchedules.SetSuppressPaymentDueDateIfNoAmountDue(True)

         For Each ps As cPaymentPlanSchedule In Me.PaymentPlanSchedules
            If ps.AmountDue > 0 Then
               ps.ExtendDays += numberdays
            End If
         Next
      Finally
         Me.PaymentPlanSchedules.SetSuppressPaymentDueDateIfNoAmountDue(False)
      End Try

   End Sub


   ''' <summary>
   ''' Applies a signed payment to the schedules in due-date order. Positive amounts fill balances
   ''' and negative amounts reverse paid amounts, and both keep the plan's AmountPaid in step. A
   ''' case fee ID also moves that fee's link record by the same signed amount.
   ''' </summary>
   Public Sub ApplyPayment(ByVal pAmount As Decimal, Optional ByVal pCaseFeeID As Integer = 0, Optional ByVal pTransactionID As Integer = 0)
      Dim pFeeID As Integer = pCaseFeeID

      If pAmount = 0 Then
         Exit Sub
      End If

      Me.PaymentPlanSchedules.Sort("PaymentDueDate")

      Dim priorDueDate As Date = Nothing
      Dim dueDate As Date = Nothing
      Dim serverDate As Date = Me._DB.GetCurrentDateTime.Date
      Dim index As Integer = -1

      ' search for the index with due date >= today
      For I As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
         dueDate = Me.PaymentPlanSchedules.Items(I).PaymentDueDate.Date
         ' Finds the schedule whose period holds today: the first row with today after the
         ' previous due date and on or before its own. priorDueDate starts at the minimum date, so
         ' the first row covers everything up to its due date.
         If serverDate > priorDueDate AndAlso serverDate <= dueDate Then
            index = I
            Exit For
         End If
         priorDueDate = dueDate
      Next

      ' index  = -1 if no due date in prior to serverdate
      If index = -1 Then
         ' retreieve the first PPS that has not been paid in full
         For I As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
            If Me.PaymentPlanSchedules.Items(I).AmountOutstanding > 0 Then
               index = I
               Exit For
            End If
         Next
         If index = -1 Then
            ' should not hit here if the if(me.amountoutstanding = 0) bit works
         End If
      End If

      Dim remaining As Decimal = Math.Abs(pAmount)
      Dim pps As cPaymentPlanSchedule = Nothing
      Dim amountdue As Decimal = 0

      If pAmount > 0 Then
         'ADD AMOUNT TO PPS

         ' first pass, apply as much of the remaining amount as possible ahead of the determined index for the date
         For I As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
            ' stop at the above index when overages go to the end
            If I > index AndAlso Me.GlobalClass.Settings.ApplyOverageToEnd Then
               Exit For
            End If
            pps = Me.PaymentPlanSchedules.Items(I)
            amountdue = pps.AmountDue - pps.PaidAmount
            If amountdue >= remaining Then
               pps.PaidAmount += remaining
               Me.AmountPaid += remaining
               remaining = 0
            Else
               pps.PaidAmount += amountdue
               Me.AmountPaid += amountdue
               remaining -= amountdue
            End If
            If remaining = 0 Then
               ' The schedule that absorbs the last of the payment records the transaction ID.
               Me.PaymentPlanSchedules.Items(I).TransactionID = pTransactionID
               Exit For
            End If
         Next

         ' second pass apply the remaining amount starting with the last schedule
         If remaining > 0 Then
            For I As Integer = Me.PaymentPlanSchedules.Count - 1 To 0 Step -1
               pps = Me.PaymentPlanSchedules.Items(I)
               amountdue = pps.AmountDue - pps.PaidAmount
               If amountdue >= remaining Then
                  pps.PaidAmount += remaining
                  Me.AmountPaid += remaining
                  remaining = 0
               Else
                  pps.PaidAmount += amountdue
                  Me.AmountPaid += amountdue
                  remaining -= amountdue
               End If
               If remaining = 0 Then
                  Me.PaymentPlanSchedules.Items(I).TransactionID = pTransactionID
                  Exit For
               End If
            Next

         End If
      Else
         'TAKE AWAY AMOUNT FROM PPS

         ' start at the last schedule with nothing paid and remove from there first
         ' if there is no such starting point, start from the newest
         Dim start As Integer = -1
         ' Keeps the last row with nothing paid. The reversal starts there and moves forward, then
         ' sweeps back from the end for any amount still to remove.
         For I As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
            If Me.PaymentPlanSchedules.Items(I).PaidAmount = 0 Then
               start = I
            End If
         Next

         If Not start < 0 Then
            For I As Integer = start To Me.PaymentPlanSchedules.Count - 1
               pps = Me.PaymentPlanSchedules.Items(I)
               If pps.PaidAmount >= remaining Then
                  pps.PaidAmount -= remaining
                  Me.AmountPaid -= remaining
                  remaining = 0
               Else
                  remaining -= pps.PaidAmount
                  Me.AmountPaid -= pps.PaidAmount
                  pps.PaidAmount = 0
               End If
               If remaining = 0 Then
                  Exit For
               End If
            Next
            ' if amount still to be removed went to the end, move back from the end.
            For I As Integer = Me.PaymentPlanSchedules.Count - 1 To 0 Step -1
               pps = Me.PaymentPlanSchedules.Items(I)
               If pps.PaidAmount >= remaining Then
                  pps.PaidAmount -= remaining
                  Me.AmountPaid -= remaining
                  remaining = 0
               Else
                  remaining -= pps.PaidAmount
                  Me.AmountPaid -= pps.PaidAmount
                  pps.PaidAmount = 0
               End If
               If remaining = 0 Then
                  Exit For
               End If
            Next
         Else
            ' removing starting with the newest
            For I As Integer = Me.PaymentPlanSchedules.Count - 1 To 0 Step -1
               pps = Me.PaymentPlanSchedules.Items(I)
               If pps.PaidAmount >= remaining Then
                  pps.PaidAmount -= remaining
                  Me.AmountPaid -= remaining
                  remaining = 0
               Else
                  remaining -= pps.PaidAmount
                  Me.AmountPaid -= pps.PaidAmount
                  pps.PaidAmount = 0
               End If
               If remaining = 0 Then
                  Exit For
               End If
            Next
         End If

         ' Only the reversal branch saves the schedule collection here.
         Me.PaymentPlanSchedules.Save()
      End If

      amountdue = Me.TotalAmount - Me.AmountPaid
      pps = Nothing

      ' The signed amount also moves the named fee's link record: a reversal lowers AmountPaid and
      ' raises AmountOutstanding.
      If pFeeID > 0 AndAlso Me.PaymentPlanCaseFees IsNot Nothing Then
         Dim ppcasefee As cPaymentPlanCaseFee = (From x As cPaymentPlanCaseFee In Me.PaymentPlanCaseFees Where x.CaseFeeID = pFeeID Select x).FirstOrDefault
         If ppcasefee IsNot Nothing Then
            With ppcasefee
               .AmountPaid += pAmount
               .AmountOutstanding -= pAmount
            End With
         End If
      End If

   End Sub

   ''' <summary>
   ''' Returns the share of a payment that goes to one case. If a payment amount and user-set
   ''' amounts are both given, it uses the cached portion calculation. Otherwise it picks the next
   ''' schedule (the first with nothing paid, else the first partly paid) and splits that schedule's
   ''' amount, or the given payment amount, by the configured order.
   ''' </summary>
   Public Function AmountToPay(ByVal pCaseID As Integer, Optional ByVal paymentamount As Decimal = 0, Optional ByVal userSetAmounts As SortedList(Of Integer, Decimal) = Nothing) As Decimal
      Dim amountToPayResult As Decimal = 0

      Dim servicefee As Decimal = 0

      Dim ppt As cPaymentPlanType = Me.PaymentPlanTypeObject
      If ppt IsNot Nothing Then
         'get the service fee for the ppltype
         If ppt.ServiceFeeID > 0 Then
            ' get the servicefee amount
            Dim sf As cFee = Me.GlobalClass.Fees.GetByFeeID(ppt.ServiceFeeID)
            If sf IsNot Nothing Then
               servicefee = sf.FeeBaseAmount
            End If
         End If
      End If

      ' Uses And rather than AndAlso, so both sides are evaluated; the second side has its own
      ' null check.
      If paymentamount > 0 And (userSetAmounts IsNot Nothing AndAlso userSetAmounts.Count > 0) Then
         ' Any failure here, including a Nothing result from the portion calculation, leaves the
         ' share at zero.
         Try
            Dim amtstoapply As SortedList(Of Integer, Decimal) = Me.PaymentPlanCasePortionsApplied(paymentamount, userSetAmounts)
            If amtstoapply.IndexOfKey(pCaseID) >= 0 Then
               amountToPayResult = amtstoapply(pCaseID)
            Else
               amountToPayResult = 0
            End If
         Catch ex As Exception

         End Try
      Else

         'There is no split amount. 
         'Default split will be used

         ' this means that this is not a resplit and we are using default split. If the last schedule was paid in full
         ' we just look at the next schedule record not paid in full yet.
         Dim pps As cPaymentPlanSchedule = Nothing
         Dim amtSplitFromUi As Decimal = 0.00
         Me.PaymentPlanSchedules.Sort("PaymentDueDate")

         For Sched As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
            If Me.PaymentPlanSchedules.Items(Sched).PaidAmount = 0 Then
               pps = Me.PaymentPlanSchedules.Items(Sched)
               Exit For
            End If
         Next
         If pps Is Nothing Then
            For Sched As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
               If Me.PaymentPlanSchedules.Items(Sched).PaidAmount < Me.PaymentPlanSchedules.Items(Sched).AmountDue Then
                  pps = Me.PaymentPlanSchedules.Items(Sched)
                  Exit For
               End If
            Next
         End If

         ' check if the paymentamount given is a changed amount compared to the same pps as the same precessing session.

         If paymentamount > 0.00 Then
            amtSplitFromUi = paymentamount
         End If

         amountToPayResult = Me.GetAmountToPayForSetPaymentMethod(pCaseID, pps, amtSplitFromUi)

      End If
      Return amountToPayResult

   End Function

   ''' <summary>
   ''' Splits one schedule's amount, or the override when it is positive, among the plan's cases
   ''' using the PaymentPlanPaymentOrder setting. It returns zero when there is no schedule or the
   ''' plan has no cases.
   ''' </summary>
   Private Function GetAmountToPayForSetPaymentMethod(ByVal pCaseID As Integer, ByVal pPaymentPlanSchedule As cPaymentPlanSchedule, Optional ByVal paymentAmountOverride As Decimal = 0.00) As Decimal

      Dim amountToPay As Decimal = 0

      Dim numberofcases As Integer = Me.PaymentPlanCases.Count()

      ' if the paymentamountoverride is getting used to override schedule's dueamount
      ' ie when there is no schedules and when a payment is coming in to start a plan
      ' in this case, get the count of cases whose plans have not yet been paidinfull

      If Me.PaymentPlanCases.Where(Function(x) x.MemoryAmountOwedOnPlan > -1).Count > 0 Then
         numberofcases = Me.PaymentPlanCases.Where(Function(x) x.MemoryAmountOwedOnPlan > 0).Count
      End If

      If pPaymentPlanSchedule IsNot Nothing AndAlso Me.PaymentPlanCases.Count > 0 Then
         Dim schAmount As Decimal = If(paymentAmountOverride > 0.00, paymentAmountOverride, pPaymentPlanSchedule.AmountDue)

         Select Case Me.GlobalClass.Settings.PaymentPlanPaymentOrder
            Case Is = enumPaymentPlanPaymentOrders.CaseOpenDateAscending
               amountToPay = Me.AmountToPay_CaseOpenDateOrder(False, pCaseID, schAmount)
            Case Is = enumPaymentPlanPaymentOrders.CaseOpenDateDescending
               amountToPay = Me.AmountToPay_CaseOpenDateOrder(True, pCaseID, schAmount)
            Case Is = enumPaymentPlanPaymentOrders.CaseLowestBalanceFirst
               amountToPay = Me.AmountToPay_CaseLowestBalanceOrder(pCaseID, schAmount)
            Case Else
               amountToPay = Me.AmountToPay_DefaultSplit(numberofcases, pCaseID, schAmount)
         End Select

      End If

      Return (amountToPay)
   End Function

   ''' <summary>
   ''' Per-case outstanding totals. When link records exist they are the source; otherwise the
   ''' plan's case fees are used. Restitution mode sums RestitutionAmountOutstanding over all fees;
   ''' otherwise it sums AmountOutstanding of fees with RestitutionID 0.
   ''' </summary>
   Private Function GetDictionaryOutstandingAmountsPerCase(Optional ByVal GetRestitution As Boolean = False) As Dictionary(Of Integer, Decimal)
      Dim _dicoutstanding As Dictionary(Of Integer, Decimal) = Nothing

      If Me.PaymentPlanCaseFees IsNot Nothing AndAlso Me.PaymentPlanCaseFees.Count > 0 Then

         If GetRestitution Then

            _dicoutstanding = (From x As cPaymentPlanCaseFee In Me.PaymentPlanCaseFees Group By y = x.CaseFee.CaseID Into Group Select CaseID = y, cfsum = Group.Sum(Function(z) z.RestitutionAmountOutstanding)).ToDictionary(Function(k) k.CaseID, Function(v) v.cfsum)

         Else

            _dicoutstanding = (From x As cPaymentPlanCaseFee In Me.PaymentPlanCaseFees Where x.CaseFee.RestitutionID = 0 Group By y = x.CaseFee.CaseID Into Group Select CaseID = y, cfsum = Group.Sum(Function(z) z.AmountOutstanding)).ToDictionary(Function(k) k.CaseID, Function(v) v.cfsum)

         End If

      ElseIf Me.FakePaymentPlanCaseFees IsNot Nothing Then

         If GetRestitution Then
            _dicoutstanding = (From cf As cCaseFee In Me.CaseFees Group By cid = cf.CaseID Into Group Select cid, sumrest = Group.Sum(Function(x) x.RestitutionAmountOutstanding)).ToDictionary(Function(k) k.cid, Function(v) v.sumrest)
         Else
            _dicoutstanding = (From cf As cCaseFee In Me.CaseFees Where cf.RestitutionID = 0 Group By cid = cf.CaseID Into Group Select cid, sumbase = Group.Sum(Function(x) x.AmountOutstanding)).ToDictionary(Function(k) k.cid, Function(v) v.sumbase)
         End If

      End If

      Return (_dicoutstanding)
   End Function

   ''' <summary>
   ''' Same totals as GetDictionaryOutstandingAmountsPerCase, but taken only from the plan's case
   ''' fees. It returns Nothing when the plan has none.
   ''' </summary>
   Private Function GetDictionaryOutstandingPaymentPlanAmountsPerCase(Optional ByVal GetRestitution As Boolean = False) As Dictionary(Of Integer, Decimal)
      Dim _dicoutstanding As Dictionary(Of Integer, Decimal) = Nothing

      If Me.CaseFees IsNot Nothing AndAlso Me.CaseFees.Count > 0 Then

         If GetRestitution Then
            _dicoutstanding = (From cf As cCaseFee In Me.CaseFees Group By cid = cf.CaseID Into Group Select cid, sumrest = Group.Sum(Function(x) x.RestitutionAmountOutstanding)).ToDictionary(Function(k) k.cid, Function(v) v.sumrest)
         Else
            _dicoutstanding = (From cf As cCaseFee In Me.CaseFees Where cf.RestitutionID = 0 Group By cid = cf.CaseID Into Group Select cid, sumbase = Group.Sum(Function(x) x.AmountOutstanding)).ToDictionary(Function(k) k.cid, Function(v) v.sumbase)
         End If

      End If

      Return (_dicoutstanding)
   End Function

   ''' <summary>
   ''' Fills cases in the given order, up to each case's balance, until the amount is used up.
   ''' Restitution balances are filled for all cases first, then the rest. Example: 100 over A
   ''' (restitution 30, other 50) and B (other 80) gives A 30, then A 50, then B 20, so A gets 80
   ''' and B gets 20.
   ''' </summary>
   Private Function GetDictionaryAmountToApplyPerCase(ByVal pListCaseIDs As List(Of Integer), ByVal pScheduledAmountdue As Decimal) As Dictionary(Of Integer, Decimal)
      Dim outstanding As New Dictionary(Of Integer, Decimal)
      Dim dicoutstandingrestitution As Dictionary(Of Integer, Decimal) = Nothing
      Dim dicoutstandingnonrestitution As Dictionary(Of Integer, Decimal) = Nothing
      Dim amountLeftOver As Decimal = 0

      If pListCaseIDs IsNot Nothing AndAlso pListCaseIDs.Count > 0 Then
         dicoutstandingrestitution = Me.GetDictionaryOutstandingAmountsPerCase(True)
         dicoutstandingnonrestitution = Me.GetDictionaryOutstandingAmountsPerCase(False)

         amountLeftOver = pScheduledAmountdue

         'starting with restitution then loop around to non restitution
         For I As Integer = 0 To 1

            Dim _dicoutstanding As Dictionary(Of Integer, Decimal)

            If I = 0 Then
               _dicoutstanding = dicoutstandingrestitution
            Else
               _dicoutstanding = dicoutstandingnonrestitution
            End If

            'remember the passed in ID orders in the list correlate to the passed in datas
            For Each caseid As Integer In pListCaseIDs
               ' reset for each caseid applied
               Dim SplitAmount As Decimal = 0

               ' Cases with no balance in the current pass, or missing from it, are skipped and
               ' keep the remaining amount for later cases.
               If amountLeftOver > 0 AndAlso caseid > 0 AndAlso _dicoutstanding.ContainsKey(caseid) AndAlso _dicoutstanding(caseid) > 0 Then

                  Dim CaseAmountOutstanding As Decimal = 0
                  CaseAmountOutstanding = _dicoutstanding(caseid)

                  If CaseAmountOutstanding >= amountLeftOver Then
                     SplitAmount = amountLeftOver
                     amountLeftOver = 0
                  Else
                     SplitAmount = CaseAmountOutstanding
                     amountLeftOver -= CaseAmountOutstanding
                  End If

                  If outstanding.ContainsKey(caseid) Then
                     outstanding(caseid) += SplitAmount
                  Else
                     ' if the Data is coming back in the order it was givent, the caseid would not already be in the list.
                     outstanding.Add(caseid, SplitAmount)
                  End If
               End If

            Next

         Next

      End If

      Return (outstanding)
   End Function

   ''' <summary>
   ''' Splits an amount evenly across cases, from the lowest balance up unless an order is given.
   ''' Each case's share is what is left divided by the cases not yet handled, capped by its
   ''' balance, so amounts a small case cannot use flow to later ones. Example: 100 over A 10, B 50,
   ''' C 200 gives A 10, then B 45 (90/2), then C 45.
   ''' </summary>
   Private Function GetDictionaryAmountToApplyPerCaseSplitEvenly(ByVal amountAvailable As Decimal, Optional ByVal getRestitution As Boolean = False, Optional ByVal pListCaseIDs As List(Of Integer) = Nothing) As Dictionary(Of Integer, Decimal)

      Dim _dicoutstanding As Dictionary(Of Integer, Decimal) = Me.GetDictionaryOutstandingPaymentPlanAmountsPerCase(getRestitution)

      Dim listCaseIDs As List(Of Integer) = pListCaseIDs
      If listCaseIDs Is Nothing Then
         ' order the list of cases by the outstanding amount on the plan
         listCaseIDs = (From x In _dicoutstanding Order By x.Value Select x.Key).ToList
      End If

      Dim outstanding As New Dictionary(Of Integer, Decimal)

      For idx As Integer = 0 To listCaseIDs.Count - 1
         Dim caseid As Integer = listCaseIDs(idx)

         Dim SplitAmount As Decimal = 0
         Dim caseAmountOutstanding As Decimal = 0

         If amountAvailable > 0 AndAlso caseid > 0 AndAlso _dicoutstanding.ContainsKey(caseid) AndAlso _dicoutstanding(caseid) > 0 Then

            ' pick the overage value
            Dim splitamt As Decimal = DivideWithCommonSense(amountAvailable, listCaseIDs.Count - idx)
            Dim remaining As Decimal = amountAvailable - (listCaseIDs.Count * splitamt)

            caseAmountOutstanding = _dicoutstanding(caseid)

            If caseAmountOutstanding <= splitamt Then
               If caseAmountOutstanding <= amountAvailable Then
                  SplitAmount = caseAmountOutstanding
                  amountAvailable -= SplitAmount
               Else
                  SplitAmount = amountAvailable
                  amountAvailable -= SplitAmount
               End If
            Else
               If splitamt <= amountAvailable Then
                  SplitAmount = splitamt
                  amountAvailable -= SplitAmount
               Else
                  SplitAmount = amountAvailable
                  amountAvailable -= SplitAmount
               End If
            End If

            If outstanding.ContainsKey(caseid) Then
               outstanding(caseid) += SplitAmount
            Else
               ' if the Data is coming back in the order it was givent, the caseid would not already be in the list.
               outstanding.Add(caseid, SplitAmount)
            End If
         End If
      Next

      Return (outstanding)

   End Function

   ''' <summary>
   ''' Looks up one case's share from the lowest-balance waterfall. It returns zero when the case
   ''' gets nothing or no balances exist.
   ''' </summary>
   Private Function AmountToPay_CaseLowestBalanceOrder(ByVal pCaseID As Integer, ByVal pScheduledAmountDue As Decimal) As Decimal
      Dim amount As Decimal = 0

      Dim _dic As Dictionary(Of Integer, Decimal) = Me.GetDictAmountsPerCaseOrderLowestBalance(pScheduledAmountDue)
      If _dic IsNot Nothing AndAlso _dic.ContainsKey(pCaseID) Then
         amount = _dic(pCaseID)
      End If
      Return (amount)
   End Function

   ''' <summary>
   ''' Orders cases by their non-restitution balance, lowest first, then runs the waterfall, which
   ''' still fills restitution before other fees.
   ''' </summary>
   Private Function GetDictAmountsPerCaseOrderLowestBalance(ByVal pPaymentAmount As Decimal) As Dictionary(Of Integer, Decimal)

      Dim _dicoutstanding As Dictionary(Of Integer, Decimal) = Me.GetDictionaryOutstandingAmountsPerCase(False)

      Dim _dicIndividualPayments As Dictionary(Of Integer, Decimal) = Nothing

      If _dicoutstanding IsNot Nothing Then
         ' order the cases by lowest balance
         Dim CasesByLowestBalance As List(Of KeyValuePair(Of Integer, Decimal)) = (From x In _dicoutstanding Order By x.Value).ToList
         Dim listCaseIDs As List(Of Integer) = (From CaseBalancePair In CasesByLowestBalance Select CaseBalancePair.Key).ToList()
         _dicIndividualPayments = Me.GetDictionaryAmountToApplyPerCase(listCaseIDs, pPaymentAmount)
      End If


      Return (_dicIndividualPayments)
   End Function

   Private Function AmountToPay_CaseOpenDateOrder(ByVal pDescending As Boolean, ByVal pCaseID As Integer, ByVal pScheduledAmountDue As Decimal) As Decimal
      Dim amount As Decimal = 0
      Dim _dic As Dictionary(Of Integer, Decimal) = Me.GetDictAmountsPerCaseOpenDateOrder(pDescending, pScheduledAmountDue)
      If _dic IsNot Nothing AndAlso _dic.ContainsKey(pCaseID) Then
         amount = _dic(pCaseID)
      End If
      Return (amount)
   End Function

   ''' <summary>
   ''' Orders cases by open date, with ties broken by case number, then runs the waterfall in that
   ''' order.
   ''' </summary>
   Private Function GetDictAmountsPerCaseOpenDateOrder(ByVal pDescending As Boolean, ByVal pPaymentAmount As Decimal) As Dictionary(Of Integer, Decimal)
      Dim _listppcases As List(Of cPaymentPlanCase) = Nothing

      If pDescending Then
         _listppcases = (From x As cPaymentPlanCase In Me.PaymentPlanCases Order By x.ParentCase.CaseOpenDate Descending, x.ParentCase.CaseNumber Descending).ToList
      Else
         _listppcases = (From x As cPaymentPlanCase In Me.PaymentPlanCases Order By x.ParentCase.CaseOpenDate, x.ParentCase.CaseNumber).ToList
      End If

      Dim listCaseIDs As List(Of Integer) = (From PPCase In _listppcases Select PPCase.CaseID).ToList()
      Dim _dicIndividualPayments As Dictionary(Of Integer, Decimal) = Me.GetDictionaryAmountToApplyPerCase(listCaseIDs, pPaymentAmount)

      Return (_dicIndividualPayments)
   End Function

   ''' <summary>
   ''' Returns the case's even-split share. When user-set amounts are already held, they are
   ''' replaced with the full even split so later cache comparisons see it.
   ''' </summary>
   Private Function AmountToPay_DefaultSplit(ByVal pNumberOfCases As Integer, ByVal pCaseID As Integer, ByVal pScheduledAmountDue As Decimal) As Decimal
      Dim amount As Decimal = 0
      Dim _dicamount As Dictionary(Of Integer, Decimal) = Me.GetDictionaryAmountToApplyPerCaseSplitEvenly(pScheduledAmountDue, False, Nothing)
      If _dicamount IsNot Nothing AndAlso _dicamount.ContainsKey(pCaseID) Then
         amount = _dicamount(pCaseID)
         If Me._userSetAmounts IsNot Nothing Then
            Me._userSetAmounts = New SortedList(Of Integer, Decimal)(_dicamount)
         End If
      End If
      Return (amount)
   End Function

   ''' <summary>
   ''' Installment amount of the next schedule, chosen the same way as in AmountToPay: the first
   ''' with nothing paid, else the first partly paid. It returns the row's AmountDue, not its
   ''' outstanding balance, and zero when every row is settled.
   ''' </summary>
   Public Function NextPaymentPlanScheduleAmount() As Decimal
      Dim pps As cPaymentPlanSchedule = Nothing
      Me.PaymentPlanSchedules.Sort("PaymentDueDate")

      For Sched As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
         If Me.PaymentPlanSchedules.Items(Sched).PaidAmount = 0 Then
            pps = Me.PaymentPlanSchedules.Items(Sched)
            Exit For
         End If
      Next
      If pps Is Nothing Then
         For Sched As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
            If Me.PaymentPlanSchedules.Items(Sched).PaidAmount < Me.PaymentPlanSchedules.Items(Sched).AmountDue Then
               pps = Me.PaymentPlanSchedules.Items(Sched)
               Exit For
            End If
         Next
      End If
      If pps IsNot Nothing Then
         Return pps.AmountDue
      Else
         Return 0
      End If
   End Function

   ''' <summary>
   ''' Cache key and result for PaymentPlanCasePortionsApplied: the last user-set amounts per case,
   ''' the last payment amount, and the split computed for them.
   ''' </summary>
   Private _userSetAmounts As SortedList(Of Integer, Decimal)
   Private _portionsPaymentAmount As Decimal = 0
   Private _portionsToApply As SortedList(Of Integer, Decimal) = Nothing

   ''' <summary>
   ''' Returns the per-case split of a payment, recomputed only when the payment amount or the
   ''' user-set amounts change. The split follows the PaymentPlanPaymentOrder setting; with the
   ''' Default order the returned list stays empty. It returns Nothing if computing fails, and the
   ''' cases it opened are always closed.
   ''' </summary>
   Public Function PaymentPlanCasePortionsApplied(ByVal paymentAmount As Decimal, ByVal userSetAmounts As SortedList(Of Integer, Decimal)) As SortedList(Of Integer, Decimal)

      Dim amountsToApply As New SortedList(Of Integer, Decimal)

      ' The cache key is updated before computing, so after a failure the cached result is
      ' Nothing, and the next call computes again.
      If _portionsPaymentAmount <> paymentAmount OrElse _portionsToApply Is Nothing OrElse Not UserSetAmountsAreTheSame(userSetAmounts) Then
         'need to re-process
         If _portionsToApply IsNot Nothing Then
            _portionsToApply.Clear()
            _portionsToApply = Nothing
         End If
         Me._portionsPaymentAmount = paymentAmount

         If Me._userSetAmounts IsNot Nothing Then
            Me._userSetAmounts.Clear()
            Me._userSetAmounts = Nothing
         End If
         Me._userSetAmounts = New SortedList(Of Integer, Decimal)
         ' Copies the caller's amounts, so later changes to the caller's list do not affect the
         ' cache comparison.
         For Each cid As Integer In userSetAmounts.Keys
            Me._userSetAmounts.Add(cid, userSetAmounts(cid))
         Next

         Dim listUserCases As List(Of cCase) = New List(Of cCase)

         Try

            ' determine the amountoutstanding for each of the cases
            ' get the new split based on the amount due and the new amount outstanding

            Dim sl As New SortedList(Of Integer, Decimal)

            Dim splitamount As Decimal = 0
            Dim amountOutstanding As Decimal = 0

            ' determine the split
            Dim c As cCase = Nothing

            For Each pc As cPaymentPlanCase In Me.PaymentPlanCases
               c = Me.GlobalClass.OpenGlobalCase(pc.CaseID)

               listUserCases.Add(c)

               amountOutstanding = c.CaseFees.PaymentPlanTotalAmountOutstanding(Me.PaymentPlanID)

               ' A user-set amount only lowers a case's outstanding figure, never raises it.
               If _userSetAmounts IsNot Nothing AndAlso _userSetAmounts.ContainsKey(pc.CaseID) Then
                  If amountOutstanding > _userSetAmounts(pc.CaseID) Then
                     amountOutstanding = _userSetAmounts(pc.CaseID)
                  End If
               End If

               sl.Add(c.ID, amountOutstanding)

               splitamount += amountOutstanding
            Next

            Dim amts As Dictionary(Of Integer, Decimal) = Nothing

            Select Case Me.GlobalClass.Settings.PaymentPlanPaymentOrder
               Case Is = enumPaymentPlanPaymentOrders.CaseOpenDateAscending
                  amts = Me.GetDictAmountsPerCaseOpenDateOrder(False, paymentAmount)
               Case Is = enumPaymentPlanPaymentOrders.CaseOpenDateDescending
                  amts = Me.GetDictAmountsPerCaseOpenDateOrder(True, paymentAmount)
               Case Is = enumPaymentPlanPaymentOrders.CaseLowestBalanceFirst
                  amts = Me.GetDictAmountsPerCaseOrderLowestBalance(paymentAmount)
               Case Else
                  amts = Me.GetDictionaryAmountToApplyPerCaseSplitEvenly(paymentAmount)
            End Select
            If Not (Me.GlobalClass.Settings.PaymentPlanPaymentOrder = enumPaymentPlanPaymentOrders.Default) Then
               If amts IsNot Nothing AndAlso amts.Count > 0 Then
                  For Each kvp As KeyValuePair(Of Integer, Decimal) In amts
                     amountsToApply.Add(kvp.Key, kvp.Value)
                  Next
               End If
            End If

         Catch ex As Exception
            Return Nothing
         Finally
            For Each c As cCase In listUserCases
               Me.GlobalClass.CloseGlobalCase(c, False)
            Next
            listUserCases.Clear()
         End Try
         _portionsToApply = amountsToApply
      Else
         amountsToApply = _portionsToApply
      End If

      Return (amountsToApply)
   End Function

   ''' <summary>
   ''' Both lists Nothing counts as the same; only one Nothing counts as different. Otherwise the
   ''' key counts must match and every key must exist in both with an equal amount.
   ''' </summary>
   Private Function UserSetAmountsAreTheSame(ByVal userSetAmounts As SortedList(Of Integer, Decimal)) As Boolean
      Dim amountsSame As Boolean = True

      If (_userSetAmounts Is Nothing AndAlso Not userSetAmounts Is Nothing) OrElse (Not _userSetAmounts Is Nothing AndAlso userSetAmounts Is Nothing) Then
         amountsSame = False
      ElseIf Not _userSetAmounts Is Nothing AndAlso Not userSetAmounts Is Nothing Then
         If _userSetAmounts.Keys.Count = userSetAmounts.Keys.Count Then
            For Each cid As Integer In _userSetAmounts.Keys
               If Not userSetAmounts.ContainsKey(cid) OrElse userSetAmounts(cid) <> _userSetAmounts(cid) Then
                  amountsSame = False
                  Exit For
               End If
            Next
         Else
            amountsSame = False
         End If
      End If

      Return amountsSame
   End Function

   ''' <summary>
   ''' Recomputes TotalAmount as the sum of every schedule's AmountDue.
   ''' </summary>
   Public Sub SetTotalAmountDue()
      Dim totalAmount As Decimal = 0

      For Cnt As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
         totalAmount += Me.PaymentPlanSchedules.Items(Cnt).AmountDue
      Next Cnt

      Me.TotalAmount = totalAmount
   End Sub

   ''' <summary>
   ''' Recomputes AmountPaid as the sum of every schedule's PaidAmount.
   ''' </summary>
   Public Sub SetTotalAmountPaid()
      Dim totalPaid As Decimal = 0

      For Cnt As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
         totalPaid += Me.PaymentPlanSchedules.Items(Cnt).PaidAmount
      Next Cnt

      Me.AmountPaid = totalPaid

   End Sub

   ''' <summary>
   ''' Keeps the agency ID that UndoSendToCollections cleared, so it can still be read afterwards.
   ''' </summary>
   Property OldSentToCollectionAgencyID As Integer

   ''' <summary>
   ''' Reverses a send to collections, all or nothing. If any case's collection fee already has
   ''' payments, nothing changes and the user gets the list of those case numbers. Otherwise the
   ''' agency, the amounts and the flag are cleared, the unpaid collection fees are deleted, and the
   ''' plan cases and the plan are saved.
   ''' </summary>
   Public Sub UndoSendToCollections()

      Dim CasesFromPlan As New List(Of cCase)

      Try

         Dim paymentPlanCase As cCase = Nothing
         For Each ppc As cPaymentPlanCase In Me.PaymentPlanCases
            paymentPlanCase = Me.GlobalClass.OpenGlobalCase(ppc.CaseID)
            ' Keeps one reference per case; when the cache hands back an object already in the
            ' list, that extra open is closed at once so opens and closes stay paired.
            If Not CasesFromPlan.Contains(paymentPlanCase) Then
               CasesFromPlan.Add(paymentPlanCase)
            Else
               Me.GlobalClass.CloseGlobalCase(paymentPlanCase, False)
            End If
         Next

         Dim paymentPlanCollectionsCaseFee As cCaseFee = Nothing
         Dim AmountPaidOnCollectionFee As Decimal = 0
         Dim OutstandingOnCollectionFee As Decimal = 0
         Dim CollectionsFeeID As Integer = 0
         Dim PaymentPlanCollectionsFees As New List(Of cCaseFee)
         Dim CasesWithCollectionsFeePayments As New Text.StringBuilder

         For Each c As cCase In CasesFromPlan
            If c IsNot Nothing Then

               ' The collection fee to look for is set per court type; cases whose court type has
               ' none are left alone.
               CollectionsFeeID = Me.GlobalClass.CourtTypes(c.CourtTypeID).PaymentPlanCollectionFeeID

               If CollectionsFeeID > 0 Then
                  'get the fee from the case.
                  paymentPlanCollectionsCaseFee = c.CaseFees.Item(CollectionsFeeID)

                  If paymentPlanCollectionsCaseFee IsNot Nothing Then
                     If paymentPlanCollectionsCaseFee.AmountPaid > 0 Then
                        'The fee already has payments on it
                        'We cannot remove the fee from the case, and we cannot reverse the send to collections
                        'We need to alert the user so the casefee(s) or cases in question can be opened
                        If CasesWithCollectionsFeePayments.Length = 0 Then
                           CasesWithCollectionsFeePayments.AppendLine("The following case(s) has/have had payments made to the collection fee:")
                        End If
                        CasesWithCollectionsFeePayments.AppendLine(c.CaseNumber)
                     Else
                        PaymentPlanCollectionsFees.Add(paymentPlanCollectionsCaseFee)
                     End If
                  End If

               End If

            End If
         Next

         paymentPlanCollectionsCaseFee = Nothing

         If CasesWithCollectionsFeePayments.Length = 0 Then

            'revoke the send to collection marker
            Me.OldSentToCollectionAgencyID = Me.SentToCollectionAgencyID
            Me.SentToCollectionAgencyID = 0
            Me.SentToCollectionsAmount = 0

            For Each c As cCase In CasesFromPlan
               If c IsNot Nothing Then

                  'remove this from the plancase
                  Me.PaymentPlanCases.GetByCaseID(c.CaseID).SentToCollectionsAmount = 0

               End If
            Next

            'remove the new collection fees
            For cnt As Integer = PaymentPlanCollectionsFees.Count - 1 To 0 Step -1
               PaymentPlanCollectionsFees(cnt).Delete(True)
            Next
            PaymentPlanCollectionsFees.Clear()

            ' Setting the flag also runs the overridden setter, which may clear the date and
            ' amount again.
            Me.SentToCollections = False
            Me.SentToCollectionsDate = Nothing

            Me.PaymentPlanCases.Save()
            Me.Save()

         Else
            Me.GlobalClass.ShowMessageBox(CasesWithCollectionsFeePayments.ToString, "Cannot undo send to collections.", MessageBoxButtons.OK, MessageBoxIcon.Warning)
         End If

      Finally
         For Each c As cCase In CasesFromPlan
            Me.GlobalClass.CloseGlobalCase(c, False)
         Next
         CasesFromPlan.Clear()
      End Try

   End Sub

   ''' <summary>
   ''' Marks the plan as sent to collections. Each plan case records its outstanding amount on the
   ''' plan, and cases whose court type defines a collection fee get that fee charged to the plan
   ''' case. The plan then stores the flag, the given date, the summed amount and, optionally, an
   ''' auto-assigned agency.
   ''' </summary>
   Public Sub SendToCollections(ByVal psenttocollectionsdate As Date, Optional ByVal autoAssignAgency As Boolean = False)

      Dim CasesFromPlan As New List(Of cCase)

      Try

         Dim paymentPlanCase As cCase = Nothing
         For Each ppc As cPaymentPlanCase In Me.PaymentPlanCases
            paymentPlanCase = Me.GlobalClass.OpenGlobalCase(ppc.CaseID)
            If Not CasesFromPlan.Contains(paymentPlanCase) Then
               CasesFromPlan.Add(paymentPlanCase)
            Else
               Me.GlobalClass.CloseGlobalCase(paymentPlanCase, False)
            End If
            paymentPlanCase = Nothing
         Next

         Dim paymentPlanCollectionsCaseFee As cCaseFee = Nothing
         Dim PartiesToCollect As New List(Of FENRIZABaseClassItem)
         Dim AmountOnPlan As Decimal = 0
         Dim AmountOnPlanForTheCase As Decimal = 0

         For Each c As cCase In CasesFromPlan
            ' The party list is rebuilt per case, so each collection fee is charged only to that
            ' case's plan case record.
            PartiesToCollect.Clear()
            If c IsNot Nothing Then

               AmountOnPlanForTheCase = c.CaseFees.PaymentPlanTotalAmountOutstanding(Me.PaymentPlanID)
               Me.PaymentPlanCases.GetByCaseID(c.CaseID).SentToCollectionsAmount = AmountOnPlanForTheCase

               If Me.GlobalClass.CourtTypes(c.CourtTypeID).PaymentPlanCollectionFeeID > 0 Then

                  PartiesToCollect.Add(Me.PaymentPlanCases.GetByCaseID(c.CaseID))
                  'add the fees and create the payment plan case fees
                  paymentPlanCollectionsCaseFee = c.CaseFees.AddCaseFee(Me.GlobalClass.CourtTypes(c.CourtTypeID).PaymentPlanCollectionFeeID, PartiesToCollect)
                  'If the fee is added then save it if it was already added then it won't be
                  If paymentPlanCollectionsCaseFee IsNot Nothing Then
                     paymentPlanCollectionsCaseFee.Save()
                  End If

               End If

               AmountOnPlan += AmountOnPlanForTheCase

            End If

         Next

         PartiesToCollect.Clear()
         ' The flag is set before the date and amount, because the overridden setter stamps the
         ' server time and live amount. The explicit values assigned next then replace them.
         Me.SentToCollections = True
         Me.SentToCollectionsDate = psenttocollectionsdate
         Me.SentToCollectionsAmount = AmountOnPlan

         If autoAssignAgency Then
            Me.SentToCollectionAgencyID = Me.GlobalClass.GetAutoAgencyID
         End If

         Me.PaymentPlanCases.Save()
         Me.Save()

      Finally
         For Each c As cCase In CasesFromPlan
            Me.GlobalClass.CloseGlobalCase(c, False)
         Next
         CasesFromPlan.Clear()
      End Try

   End Sub

   ''' <summary>
   ''' Builds the party choices for a payee picker from every plan case. It includes parties with an
   ''' ID other than the judge type, always the unsecured ones, and sealed, expunged or confidential
   ''' ones (by original party ID) only for users with the matching right. The list is sorted by
   ''' name and headed by a 0 'Select a Party' entry.
   ''' </summary>
   Public Function GetPayeePartyCandidates() As List(Of KeyValuePair(Of Integer, String))

      Dim partiesToCollect As New List(Of KeyValuePair(Of Integer, String))

      ' work from the plan cases
      For Each pc As cPaymentPlanCase In Me.PaymentPlanCases
         Dim c As cCase = Nothing
         'get the list of assigned parties from the table
         Try
            c = Me.GlobalClass.OpenGlobalCase(pc.CaseID)
            If c IsNot Nothing AndAlso c.CaseParties IsNot Nothing Then

               'this one has to have the partyid>0
               Dim casepartieswithids As List(Of cCaseParty) = (From cp As cCaseParty In c.CaseParties Where cp.CasePartyType.ToLower.Trim <> "jdg" AndAlso cp.PartyID > 0).ToList
               Dim casepartiesnotsecured As IEnumerable(Of cCaseParty) = (From cp As cCaseParty In casepartieswithids Where cp.PartySecurity = SecurityLevels.notSecured)
               Dim displaynamenotsecured As IEnumerable(Of KeyValuePair(Of Integer, String)) = (From cp As cCaseParty In casepartiesnotsecured Select New KeyValuePair(Of Integer, String)(cp.PartyID, cp.DisplayName))
               ' Except removes pairs already collected and duplicates within this batch. Pairs
               ' compare by both ID and name, so the same ID with a different name can appear
               ' twice.
               Dim kvps As List(Of KeyValuePair(Of Integer, String)) = displaynamenotsecured.Except(partiesToCollect).ToList
               partiesToCollect.AddRange(kvps)

               If Me._DB.CurrentUser.Rights.CanAccess("AllowViewSealedParty") Then
                  Dim casepartiessealed As IEnumerable(Of cCaseParty) = (From cp As cCaseParty In casepartieswithids Where cp.PartySecurity = SecurityLevels.Sealed AndAlso cp.OriginalPartyID > 0)
                  Dim displaynamesealed As IEnumerable(Of KeyValuePair(Of Integer, String)) = (From cp As cCaseParty In casepartiessealed Select New KeyValuePair(Of Integer, String)(cp.OriginalPartyID, cParty.GetPartyDisplayName(cp.OriginalPartyID)))
                  Dim kvps2 As List(Of KeyValuePair(Of Integer, String)) = displaynamesealed.Except(partiesToCollect).ToList
                  partiesToCollect.AddRange(kvps2)
               End If

               If Me._DB.CurrentUser.Rights.CanAccess("AllowViewExpungedParty") Then
                  Dim casepartiesexpunged As IEnumerable(Of cCaseParty) = (From cp As cCaseParty In casepartieswithids Where cp.PartySecurity = SecurityLevels.Expunged AndAlso cp.OriginalPartyID > 0)
                  Dim displaynameexpunged As IEnumerable(Of KeyValuePair(Of Integer, String)) = (From cp As cCaseParty In casepartiesexpunged Select New KeyValuePair(Of Integer, String)(cp.OriginalPartyID, cParty.GetPartyDisplayName(cp.OriginalPartyID)))
                  Dim kvps3 As List(Of KeyValuePair(Of Integer, String)) = displaynameexpunged.Except(partiesToCollect).ToList
                  partiesToCollect.AddRange(kvps3)
               End If

               If Me._DB.CurrentUser.Rights.CanAccess("AllowViewConfidentialParty") Then
                  Dim casepartiesconfidential As IEnumerable(Of cCaseParty) = (From cp As cCaseParty In casepartieswithids Where cp.PartySecurity = SecurityLevels.Confidential AndAlso cp.OriginalPartyID > 0)
                  Dim displaynameconfidential As IEnumerable(Of KeyValuePair(Of Integer, String)) = (From cp As cCaseParty In casepartiesconfidential Select New KeyValuePair(Of Integer, String)(cp.OriginalPartyID, cParty.GetPartyDisplayName(cp.OriginalPartyID)))
                  Dim kvps4 As List(Of KeyValuePair(Of Integer, String)) = displaynameconfidential.Except(partiesToCollect).ToList
                  partiesToCollect.AddRange(kvps4)
               End If

            End If
         Catch ex As Exception

         Finally
            Me.GlobalClass.CloseGlobalCase(c, False)
         End Try

      Next

      partiesToCollect = (From x In partiesToCollect Order By x.Value).ToList
      partiesToCollect.Insert(0, New KeyValuePair(Of Integer, String)(0, "Select a Party"))
      Return partiesToCollect

   End Function

   ''' <summary>
   ''' Keeps TotalAmount equal to the link records' total; the child events call it after each add,
   ''' change or remove.
   ''' </summary>
   Public Sub UpdateTotalAmountFromPaymentPlanCaseFees()
      Me.TotalAmount = Me.PaymentPlanCaseFees.TotalAmount
   End Sub

   ''' <summary>
   ''' Plans span cases, so automatic docketing targets every case on the plan.
   ''' </summary>
   Overrides ReadOnly Property MultiCaseAutoDocket As Boolean
      Get
         Return True
      End Get
   End Property

   ''' <summary>
   ''' Rebuilds the base list from the plan cases, without duplicates, on every read, so a value
   ''' assigned through the setter lasts only until the next read.
   ''' </summary>
   Overrides Property AutoDocketCaseIDs As List(Of Integer)
      Get
         MyBase.AutoDocketCaseIDs.Clear()
         For Each ppc As cPaymentPlanCase In Me.PaymentPlanCases
            If Not MyBase.AutoDocketCaseIDs.Contains(ppc.CaseID) Then
               MyBase.AutoDocketCaseIDs.Add(ppc.CaseID)
            End If
         Next

         Return (MyBase.AutoDocketCaseIDs)
      End Get
      Set(value As List(Of Integer))
         MyBase.AutoDocketCaseIDs = value
      End Set
   End Property

#Region "save"

   ''' <summary>
   ''' Saves the child collections, then the plan row, then the recurrence. The recurrence is bound
   ''' to the table name and ID after the row save, so a new plan already has its ID. Returns the
   ''' sum of the save counts.
   ''' </summary>
   Overrides Function Save() As Integer
      Dim saved As Integer = 0
      saved += Me.PaymentPlanCases.Save()
      saved += Me.PaymentPlanSchedules.Save()
      saved += Me.PaymentPlanCaseFees.Save()
      saved += MyBase.Save()

      If _recurrence IsNot Nothing Then
         _recurrence.SourceTableName = Me.GetTableName
         _recurrence.SourceTableID = Me.ID
         saved += _recurrence.Save()
      End If

      Return (saved)
   End Function

   'delete

   Overrides Sub Delete(Optional ByVal bSave As Boolean = False)
      ' Children are only marked deleted here; their collections are written only when bSave is
      ' True.
      For Cnt As Integer = 0 To Me.PaymentPlanCases.Count - 1
         Me.PaymentPlanCases.Items(Cnt).Delete(False)
      Next Cnt
      If bSave Then Me.PaymentPlanCases.Save()

      For Cnt As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
         Me.PaymentPlanSchedules.Items(Cnt).Delete(False)
      Next Cnt
      If bSave Then Me.PaymentPlanSchedules.Save()

      'set the ppid = 0 (not deleted, ppid = 0)
      Me.RemovePaymentPlanIDFromCaseFees()

      For Cnt As Integer = 0 To Me.PaymentPlanCaseFees.Count - 1
         Me.PaymentPlanCaseFees.Items(Cnt).Delete(False)
      Next Cnt
      If bSave Then Me.PaymentPlanCaseFees.Save()

      MyBase.Delete(bSave)
   End Sub

   ''' <summary>
   ''' True when every fee ID recorded in CaseFeeIDs still exists and is either free or on this
   ''' plan. The first failure shows a message and stops the check. Entries that are not integers
   ''' are skipped.
   ''' </summary>
   Public ReadOnly Property CanReinstateCaseFees() As Boolean
      Get
         Dim bsuccess As Boolean = True
         Dim arrcaseFeeIDs() As String = Split(Me.CaseFeeIDs, "|")
         Dim ppid As Integer = 0
         Dim cf As New cCaseFee(Me._DB_, Me.GlobalClass)

         Dim curID As Integer = 0
         For I As Integer = 0 To arrcaseFeeIDs.Length - 1
            If Integer.TryParse(arrcaseFeeIDs(I), curID) Then
               cf.Load(curID)
               ' check that the casefee exists 
               If cf.CaseFeeID = curID AndAlso cf.CaseID > 0 Then
                  'then the casefee still exists check that it is not on a different paymentplan
                  ppid = cCaseFee.PaymentPlanIDFromCaseFeeID(curID)
                  If ppid > 0 AndAlso ppid <> Me.PaymentPlanID Then
                     Me.GlobalClass.ShowMessageBox(String.Format("This plan cannot be reinstated/undeleted because casefee (ID = {0}) has been included on a different payment plan (ID = {1}.", curID, cf.PaymentPlanID), "Cannot Reinstate Fees", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                     bsuccess = False
                     Exit For
                  End If
               Else
                  'the case fee has been deleted
                  Me.GlobalClass.ShowMessageBox(String.Format("This plan cannot be reinstated/undeleted because casefee (ID = {0}) has been deleted.", curID), "Cannot Reinstate Fees", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                  bsuccess = False
                  Exit For
               End If
            End If
         Next

         Return (bsuccess)
      End Get
   End Property

   ''' <summary>
   ''' Puts this plan's ID back on each recorded fee that still exists on its case. It opens each
   ''' case through the global cache and always closes it again. If the reinstate check fails,
   ''' nothing changes.
   ''' </summary>
   Public Sub ReinstateCaseFees()
      If Me.CanReinstateCaseFees Then
         Dim arrcaseFeeIDs() As String = Split(Me.CaseFeeIDs, "|")

         Dim pcase As cCase = Nothing

         Dim nCaseID As Integer = 0
         Dim curID As Integer = 0
         For I As Integer = 0 To arrcaseFeeIDs.Length - 1
            If Integer.TryParse(arrcaseFeeIDs(I), curID) Then
               ' get the caseid
               nCaseID = cCaseFee.GetCaseIDFromCaseFeeID(curID)
               pcase = Nothing
               Try
                  ' open the case
                  pcase = Me.GlobalClass.OpenGlobalCase(nCaseID)
                  If pcase IsNot Nothing Then
                     If pcase.CaseID > 0 Then
                        ' reinstate the fee
                        If pcase.CaseFees.GetByCaseFeeID(curID) IsNot Nothing Then
                           pcase.CaseFees.Item(curID).PaymentPlanID = Me.PaymentPlanID
                           pcase.CaseFees.Save()
                        End If
                     End If
                  End If

               Finally
                  If pcase IsNot Nothing Then
                     Me.GlobalClass.CloseGlobalCase(pcase, False)
                  End If

               End Try

            End If
         Next

      End If

   End Sub

   ''' <summary>
   ''' IDs must be recorded before they are cleared: RecordCaseFeeIDs queries fees by this plan's
   ''' ID, and after the removal that query would find none.
   ''' </summary>
   Public Sub ReleaseCaseFees()
      Me.RecordCaseFeeIDs()
      Me.RemovePaymentPlanIDFromCaseFees()
   End Sub

   ''' <summary>
   ''' Stores the fees currently on this plan as a pipe-delimited list so a later undo or reinstate
   ''' can restore them.
   ''' </summary>
   Private Sub RecordCaseFeeIDs()
      Me.CaseFeeIDs = PipeDelimitedCaseFeeIDString(Me.ID)
   End Sub

   ''' <summary>
   ''' Clears this plan's ID from every case fee: first in the database, then on fee objects already
   ''' loaded in open cases and in this plan's own fee list. This keeps the in-memory copies in step
   ''' with the row update.
   ''' </summary>
   Private Sub RemovePaymentPlanIDFromCaseFees()
      'if we are working with an undeleted plan, then removing the paymentplanid from the casefee is because we are assuming
      ' that if it is being deleted it will be recreated as it is a sp plan record. Remove it unless we are going to reinstate this
      ' deleted plan
      ' if we are working with a deleted plan then we are permanently deleting this plan, so remove the case fees from it.

      If Me.PaymentPlanID > 0 Then

         ' make sure the database has it so queries against the database works correctly 
         Dim strSQL As String = String.Format("UPDATE tblCaseFee SET PaymentPlanID = 0 WHERE PaymentPlanID = {0}", Me.PaymentPlanID)
         Me._DB.ExecuteNonQuery(strSQL)

         Dim pcase As cCase = Nothing
         For Each g As System.Collections.DictionaryEntry In Me.GlobalClass.OpenCases
            pcase = CType(g.Value, cGlobal.OpenCaseInfo).CaseObject
            For Each cf As cCaseFee In pcase.CaseFees
               If cf.PaymentPlanID = Me.PaymentPlanID Then
                  cf.PaymentPlanID = 0
               End If
            Next
         Next
         For Each cf As cCaseFee In Me.CaseFees
            If cf.PaymentPlanID = Me.PaymentPlanID Then
               cf.PaymentPlanID = 0
            End If
         Next

         Me.CaseFees.Save()

      End If

   End Sub


   ''' <summary>
   ''' Each Load overload loads the base row and then refills the in-memory fee map.
   ''' </summary>
   Overrides Function Load() As Integer
      Dim retval As Integer = 0
      retval += MyBase.Load()
      Me.LoadPaymentPlanCaseFees()
      Return (retval)
   End Function

   Overrides Function Load(ByVal piID As Integer) As Integer
      Dim retval As Integer = 0
      retval += MyBase.Load(piID)
      Me.LoadPaymentPlanCaseFees()
      Return retval
   End Function

   Overrides Function Load(ByRef pCmd As System.Data.Common.DbCommand) As Integer
      Dim retval As Integer = 0
      retval += MyBase.Load(pCmd)
      Me.LoadPaymentPlanCaseFees()
      Return (retval)
   End Function


   ''' <summary>
   ''' Adds a case-ID and case-fee-ID pair to the map for each row the stored procedure returns; the
   ''' first column is the case ID. It does nothing for a plan that has not been saved yet.
   ''' </summary>
   Private Sub LoadPaymentPlanCaseFees()
      Const STR_PPF_LOAD As String = "win_LoadPaymentPlanCaseFees_2_4"
      If Me.PaymentPlanID > 0 Then
         Dim Params As New List(Of KeyValuePair(Of String, Object))
         Params.Add(New KeyValuePair(Of String, Object)("@PaymentPlanID", Me.PaymentPlanID))


         Using pdt As DataTable = DataBaseShared.GetDataSetFromProcedure(STR_PPF_LOAD, Params).Tables(0)
            For Each row As DataRow In pdt.Rows
               Me.FakePaymentPlanCaseFees.AddCaseFee(CIntFromObj(row(0)), CIntFromObj(row(1)))
            Next
         End Using

      End If

   End Sub

   ''' <summary>
   ''' Releases the cached helpers this class owns before calling the base Dispose.
   ''' </summary>
   Overrides Sub Dispose()
      'Dispose your own managed and unmanaged resources here.
      If _fakepaymentplancaseFees IsNot Nothing Then
         _fakepaymentplancaseFees.Dispose()
         _fakepaymentplancaseFees = Nothing
      End If

      If _userSetAmounts IsNot Nothing Then
         _userSetAmounts.Clear()
         _userSetAmounts = Nothing
      End If

      If _portionsToApply IsNot Nothing Then
         _portionsToApply.Clear()
         _portionsToApply = Nothing
      End If

      If Me._FKT_Transactions IsNot Nothing Then
         _FKT_Transactions.Dispose()
      End If
      _FKT_Transactions = Nothing

      If _recurrence IsNot Nothing Then
         _recurrence.Dispose()
      End If
      _recurrence = Nothing

      If _responsibleParty IsNot Nothing Then
         _responsibleParty.Dispose()
      End If
      _responsibleParty = Nothing

      'call the dispose method of the parent
      MyBase.Dispose()

   End Sub

   ''' <summary>
   ''' Returns this plan's fee IDs from the database as text such as 12|15|40, skipping nulls and
   ''' non-positive values. It returns an empty string for a non-positive plan ID.
   ''' </summary>
   Public Shared Function PipeDelimitedCaseFeeIDString(ByVal pPaymentPlanID As Integer) As String
      If pPaymentPlanID <= 0 Then
         Return (String.Empty)
      End If

      Dim sbFeeIDs As New System.Text.StringBuilder

      Dim strSQL As String = String.Format("SELECT cf.CaseFeeID FROM tblCaseFee cf WITH (NOLOCK) WHERE cf.PaymentPlanID = {0}", pPaymentPlanID)

      Using cmd As System.Data.Common.DbCommand = DataBaseShared.GetCommand
         cmd.CommandText = strSQL

         Using pdr As System.Data.IDataReader = DataBaseShared.GetDataReader(cmd, CommandBehavior.CloseConnection)
            Dim curdbNumber As Integer = 0
            While pdr.Read
               If Not IsDBNull(pdr.Item(0)) Then
                  curdbNumber = pdr.GetInt32(0)
               Else
                  curdbNumber = 0
               End If
               If curdbNumber > 0 Then
                  sbFeeIDs.AppendFormat("{0}{1}", IIf(sbFeeIDs.Length > 0, "|", ""), curdbNumber)
               End If
            End While
         End Using
      End Using

      Return (sbFeeIDs.ToString)
   End Function

   ''' <summary>
   ''' Appends one schedule per forecast row, with both due dates taken from the row's DueDate and
   ''' the plan's interest rate and per diem copied. Existing schedules are kept, so callers start
   ''' from an empty collection.
   ''' </summary>
   Public Sub SetPaymentPlanScheduleCollectionFromForecast(ByVal forecast As cPaymentPlanForecast)
      If forecast IsNot Nothing Then
         For Each schedule As cPaymentPlanScheduleForecast In forecast
            With Me.PaymentPlanSchedules.CreateNew
               .PaymentDueDate = schedule.DueDate
               .BaseDueDate = schedule.DueDate
               .AmountDue = schedule.PaymentAmount
               .PaidAmount = 0
               .InterestRate = InterestRate
               .PerDiem = PerDiem
            End With
         Next
      End If
   End Sub

   ''' <summary>
   ''' Forecasts from the link records' total without allocating to individual fees. A recurrence
   ''' overrides the mode: a fixed count of payments or a fixed payment amount. The first forecast
   ''' is then rebuilt from its TotalAmountDue, spread evenly with the last row taking the
   ''' remainder.
   ''' </summary>
   Public Function ForecastPayments2(ByVal numbermonths As Integer, ByVal paymentamount As Decimal, ByVal startdate As Date) As cPaymentPlanForecast
      Dim pforecast As New cPaymentPlanForecast
      Try
         If Me.PaymentPlanCaseFees IsNot Nothing AndAlso Me.PaymentPlanCaseFees.Count > 0 Then
            Dim cRcrcNC As cRecurrence = Me.Recurrence
            Dim caseFeesAmount As Decimal = Me.PaymentPlanCaseFees.TotalAmount
            Dim amountPerCase As Decimal = 0
            Dim amountForSchedule As Decimal = 0
            Dim planAmountLeft As Decimal = caseFeesAmount
            Dim baseAmountForSchedule As Decimal = 0
            Dim finalScheduleAmount As Decimal = 0
            Dim outstandingCaseAmount As Decimal
            Dim amountToApply As Decimal = 0
            Dim forecastRecord As cPaymentPlanScheduleForecast = Nothing
            Dim caseFeesRec As cRelatedFee() = Nothing
            Dim baseDueDate As Date = startdate

            If Not cRcrcNC Is Nothing Then
               cRcrcNC.MemoryPaymentPlanTotalAmount = planAmountLeft
               ' set the forecast at the start date rather than the hard 30 days from now
               cRcrcNC.GetDate(0)
               If cRcrcNC.enumRecurrenceEndType = cRecurrence.eRecurrenceEndType.FixedNumber Then
                  numbermonths = cRcrcNC.EndNumber
                  paymentamount = 0
               ElseIf cRcrcNC.enumRecurrenceEndType = cRecurrence.eRecurrenceEndType.PaymentAmount Then
                  paymentamount = cRcrcNC.PaymentAmount
                  numbermonths = 0
               End If
            End If

            If numbermonths > 0 Then
               ' Example: 100 over 3 months gives 33.33 per row, and the last row gets 100 - 66.66
               ' = 33.34.
               baseAmountForSchedule = Math.Round(caseFeesAmount / numbermonths, 2)
               finalScheduleAmount = caseFeesAmount - (baseAmountForSchedule * (numbermonths - 1))

               For CNT As Integer = 1 To numbermonths - 1
                  forecastRecord = New cPaymentPlanScheduleForecast
                  If Not cRcrcNC Is Nothing Then
                     ' moving payments out based on recurrence
                     baseDueDate = cRcrcNC.GetDate(CNT)
                  Else
                     ' each payment moves out a month from start date
                     baseDueDate = startdate.AddMonths(CNT - 1)
                  End If
                  forecastRecord.BaseDueDate = baseDueDate
                  forecastRecord.DueDate = cPaymentPlanSchedule.DetermineDueDate(baseDueDate, Me.GlobalClass, cRcrcNC)
                  pforecast.Add(forecastRecord)

               Next

               forecastRecord = New cPaymentPlanScheduleForecast
               ' last record different
               If Not cRcrcNC Is Nothing Then
                  ' moving payments out based on recurrence
                  baseDueDate = cRcrcNC.GetDate(numbermonths - 1)
               Else
                  baseDueDate = startdate.AddMonths(numbermonths - 1)
               End If
               forecastRecord.DueDate = cPaymentPlanSchedule.DetermineDueDate(baseDueDate, Me.GlobalClass, cRcrcNC)
               pforecast.Add(forecastRecord)

               ' now we have all the records, lets spread the amount
               For CNT As Integer = 1 To numbermonths
                  forecastRecord = pforecast(CNT - 1)
                  If CNT = numbermonths Then
                     amountForSchedule = finalScheduleAmount
                  Else
                     amountForSchedule = baseAmountForSchedule
                  End If
                  forecastRecord.PaymentAmount = amountForSchedule
               Next

               ' now add the interest to the due amount and recompute the payment amount

               If Not pforecast.PaymentTooLowError Then
                  Dim totalduamount As Decimal = pforecast.TotalAmountDue

                  baseAmountForSchedule = Math.Round(totalduamount / numbermonths, 2)
                  finalScheduleAmount = totalduamount - ((numbermonths - 1) * baseAmountForSchedule)

                  Dim fpforecast As New cPaymentPlanForecast

                  For CNT As Integer = 0 To numbermonths - 1
                     fpforecast.Add(New cPaymentPlanScheduleForecast)
                     If Not cRcrcNC Is Nothing Then
                        ' moving payments out based on recurrence
                        baseDueDate = cRcrcNC.GetDate(CNT)
                     Else
                        ' each payment moves out a month from start date
                        baseDueDate = startdate.AddMonths(CNT)
                     End If
                     fpforecast(CNT).BaseDueDate = baseDueDate
                     fpforecast(CNT).DueDate = cPaymentPlanSchedule.DetermineDueDate(baseDueDate, Me.GlobalClass, cRcrcNC)
                     If CNT < numbermonths - 1 Then
                        fpforecast(CNT).PaymentAmount = baseAmountForSchedule
                     Else
                        fpforecast(CNT).PaymentAmount = finalScheduleAmount
                     End If
                  Next

                  ' set the return value to the forecast
                  pforecast = fpforecast
               End If

            ElseIf paymentamount > 0 Then

               baseAmountForSchedule = paymentamount

               Dim schedulecount As Integer = 0

               ' Example: 100 at 30 per payment gives rows of 30, 30, 30, and a last row of 10
               ' because the overshoot is subtracted from it.
               Do While planAmountLeft > 0

                  schedulecount += 1

                  forecastRecord = New cPaymentPlanScheduleForecast
                  If Not cRcrcNC Is Nothing Then
                     ' moving payments out based on recurrence
                     baseDueDate = cRcrcNC.GetDate(schedulecount)
                  Else
                     ' each payment moves out a month from start date
                     baseDueDate = startdate.AddMonths(schedulecount - 1)
                  End If

                  forecastRecord.DueDate = baseDueDate
                  pforecast.Add(forecastRecord)

                  amountForSchedule = baseAmountForSchedule
                  planAmountLeft -= baseAmountForSchedule
                  forecastRecord.PaymentAmount = baseAmountForSchedule
                  ' the last payment only covers what is left
                  If planAmountLeft < 0 Then
                     forecastRecord.PaymentAmount = baseAmountForSchedule + planAmountLeft
                  End If

               Loop

               ' now add the interest to the due amount and recompute the payment amount
               If Not pforecast.PaymentTooLowError Then
                  Dim totalduamount As Decimal = pforecast.TotalAmountDue

                  ' Row count is the total divided by the payment, rounded up. Example: a total of
                  ' 100 at 30 gives 4 rows, the last being 100 - 90 = 10.
                  numbermonths = CIntFromObj(Math.Ceiling(totalduamount / baseAmountForSchedule))
                  finalScheduleAmount = totalduamount - ((numbermonths - 1) * baseAmountForSchedule)

                  Dim fpforecast As New cPaymentPlanForecast

                  For CNT As Integer = 0 To numbermonths - 1
                     fpforecast.Add(New cPaymentPlanScheduleForecast)
                     If Not cRcrcNC Is Nothing Then
                        ' moving payments out based on recurrence
                        baseDueDate = cRcrcNC.GetDate(CNT)
                     Else
                        ' each payment moves out a month from start date
                        baseDueDate = startdate.AddMonths(CNT)
                     End If
                     fpforecast(CNT).BaseDueDate = baseDueDate
                     fpforecast(CNT).DueDate = cPaymentPlanSchedule.DetermineDueDate(baseDueDate, Me.GlobalClass, cRcrcNC)
                     If CNT < numbermonths - 1 Then
                        fpforecast(CNT).PaymentAmount = baseAmountForSchedule
                     Else
                        fpforecast(CNT).PaymentAmount = finalScheduleAmount
                     End If
                  Next

                  ' set the return value to the forecast
                  pforecast = fpforecast
               End If

            End If

         End If
      Catch ex As Exception
         Throw
      End Try

      Return (pforecast)
   End Function

   ''' <summary>
   ''' Main forecast. It gathers each fee's effective outstanding amount and interest start date,
   ''' then fills each row first from restitution fees and then from other fees, adding interest and
   ''' related service fees along the way. Finally it spreads the forecast total evenly again. With
   ''' case IDs it uses the in-memory fee map; otherwise it uses fees that carry this plan's ID.
   ''' </summary>
   Public Function ForecastPayments(ByVal numbermonths As Integer, ByVal paymentamount As Decimal, ByVal startdate As Date, Optional ByVal pcaseIDs As List(Of Integer) = Nothing) As cPaymentPlanForecast
      Dim listUserCases As List(Of cCase) = New List(Of cCase)

      ' Per case, each fee's remaining balance; the allocation loops reduce it as rows take money.
      Dim _dicoutstanding As New SortedList(Of Integer, SortedList(Of Integer, Decimal))
      ' Per case, each fee's interest start date, for fees with active interest at the start date.
      Dim _dicsched As New SortedList(Of Integer, SortedList(Of Integer, Date))

      Dim pforecast As New cPaymentPlanForecast

      Try

         Dim cf As cCaseFee = Nothing
         Dim cRcrcNC As cRecurrence = Me.Recurrence
         Dim duedater As Date = Nothing
         Dim serviceFeeDueDater As Date = Nothing

         Dim otmpcase As cCase = Nothing

         If pcaseIDs IsNot Nothing Then
            For Each pcaseID As Integer In pcaseIDs

               If pcaseID <= 0 Then
                  Continue For
               End If

               otmpcase = Me.GlobalClass.OpenGlobalCase(pcaseID)

               listUserCases.Add(otmpcase)

               For Cnt As Integer = 0 To otmpcase.CaseFees.Count - 1

                  cf = otmpcase.CaseFees.Items(Cnt)

                  'make sure that the casefee is on the plan and then use it
                  If Me.FakePaymentPlanCaseFees.GetCaseFees(pcaseID).Contains(cf.ID) Then

                     If Not _dicoutstanding.ContainsKey(otmpcase.CaseID) Then
                        _dicoutstanding.Add(otmpcase.CaseID, New SortedList(Of Integer, Decimal))
                        If cf.HasActiveInterest(startdate) Then
                           _dicsched.Add(otmpcase.CaseID, New SortedList(Of Integer, Date))
                           duedater = Nothing
                        End If
                     End If

                     If Not _dicoutstanding(otmpcase.CaseID).ContainsKey(cf.CaseFeeID) Then
                        ' if the case fee interest accrued date > 0 use it otherwise use the effective date and if that is not >0 take the created date
                        _dicoutstanding(otmpcase.CaseID).Add(cf.CaseFeeID, cf.EffectiveAmountOutstanding)
                        If cf.HasActiveInterest(startdate) Then
                           ' Comparing to Nothing tests for a set date: the accrued date is used
                           ' first, then the effective date, then the creation date.
                           If cf.InterestAccruedDate > Nothing Then
                              duedater = cf.InterestAccruedDate
                           ElseIf cf.EffectiveDate > Nothing Then
                              duedater = cf.EffectiveDate
                           Else
                              duedater = cf.CreateDate
                           End If
                           If Not _dicsched.ContainsKey(otmpcase.CaseID) Then _dicsched.Add(otmpcase.CaseID, New SortedList(Of Integer, Date))
                           _dicsched(otmpcase.CaseID).Add(cf.CaseFeeID, duedater)
                        End If
                     End If
                  End If
               Next
            Next

         Else
            For Each pc As cPaymentPlanCase In Me.PaymentPlanCases
               If pc.CaseID <= 0 Then
                  Continue For
               End If

               otmpcase = Me.GlobalClass.OpenGlobalCase(pc.CaseID)

               listUserCases.Add(otmpcase)

               For Cnt As Integer = 0 To otmpcase.CaseFees.Count - 1
                  cf = otmpcase.CaseFees.Items(Cnt)

                  If cf.PaymentPlanID = Me.PaymentPlanID Then
                     If Not _dicoutstanding.ContainsKey(otmpcase.CaseID) Then
                        _dicoutstanding.Add(otmpcase.CaseID, New SortedList(Of Integer, Decimal))
                        If cf.HasActiveInterest(startdate) Then
                           _dicsched.Add(otmpcase.CaseID, New SortedList(Of Integer, Date))
                           duedater = Nothing
                        End If
                     End If
                     If Not _dicoutstanding(otmpcase.CaseID).ContainsKey(cf.CaseFeeID) Then
                        ' if the case fee interest accrued date > 0 use it otherwise use the effective date and if that is not > 0 take the created date
                        _dicoutstanding(otmpcase.CaseID).Add(cf.CaseFeeID, cf.EffectiveAmountOutstanding)
                        If cf.HasActiveInterest(startdate) Then
                           If cf.InterestAccruedDate > Nothing Then
                              duedater = cf.InterestAccruedDate
                           ElseIf cf.EffectiveDate > Nothing Then
                              duedater = cf.EffectiveDate
                           Else
                              duedater = cf.CreateDate
                           End If
                           If Not _dicsched.ContainsKey(otmpcase.CaseID) Then _dicsched.Add(otmpcase.CaseID, New SortedList(Of Integer, Date))
                           _dicsched(otmpcase.CaseID).Add(cf.CaseFeeID, duedater)
                        End If
                     End If
                  End If
               Next
            Next
         End If

         Dim caseFeesAmount As Decimal = 0

         If pcaseIDs Is Nothing Then
            ' Without case IDs the plan's live outstanding amount is the total to schedule.
            caseFeesAmount = Me.AmountOutstanding
         Else
            For Each o As cCase In listUserCases
               For Each xcf As cCaseFee In o.CaseFees
                  If Me.FakePaymentPlanCaseFees.GetCaseFees(o.ID).Contains(xcf.ID) Then
                     caseFeesAmount += xcf.EffectiveAmountOutstanding
                  End If
               Next
            Next
         End If

         Dim amountPerCase As Decimal = 0
         Dim amountForSchedule As Decimal = 0
         Dim planAmountLeft As Decimal = caseFeesAmount
         Dim baseAmountForSchedule As Decimal = 0
         Dim finalScheduleAmount As Decimal = 0
         Dim outstandingCaseAmount As Decimal
         Dim amountToApply As Decimal = 0
         Dim forecastRecord As cPaymentPlanScheduleForecast = Nothing
         Dim caseFeesRec As cRelatedFee() = Nothing
         Dim baseDueDate As Date = startdate

         If Not cRcrcNC Is Nothing Then
            cRcrcNC.MemoryPaymentPlanTotalAmount = planAmountLeft
            ' set the forecast at the start date rather than the hard 30 days from now
            cRcrcNC.GetDate(0)
            If cRcrcNC.enumRecurrenceEndType = cRecurrence.eRecurrenceEndType.FixedNumber Then
               numbermonths = cRcrcNC.EndNumber
               paymentamount = 0
            ElseIf cRcrcNC.enumRecurrenceEndType = cRecurrence.eRecurrenceEndType.PaymentAmount Then
               paymentamount = cRcrcNC.PaymentAmount
               numbermonths = 0
            End If
         End If

         If numbermonths > 0 Then
            baseAmountForSchedule = Math.Round(caseFeesAmount / numbermonths, 2)
            finalScheduleAmount = caseFeesAmount - (baseAmountForSchedule * (numbermonths - 1))

            For CNT As Integer = 1 To numbermonths - 1
               forecastRecord = New cPaymentPlanScheduleForecast
               If Not cRcrcNC Is Nothing Then
                  ' moving payments out based on recurrence
                  baseDueDate = cRcrcNC.GetDate(CNT)
               Else
                  ' each payment moves out a month from start date
                  baseDueDate = startdate.AddMonths(CNT - 1)
               End If
               forecastRecord.BaseDueDate = baseDueDate
               forecastRecord.DueDate = cPaymentPlanSchedule.DetermineDueDate(baseDueDate, Me.GlobalClass, cRcrcNC)
               pforecast.Add(forecastRecord)

            Next

            forecastRecord = New cPaymentPlanScheduleForecast
            ' last record different
            If Not cRcrcNC Is Nothing Then
               ' moving payments out based on recurrence
               baseDueDate = cRcrcNC.GetDate(numbermonths - 1)
            Else
               baseDueDate = startdate.AddMonths(numbermonths - 1)
            End If
            forecastRecord.DueDate = cPaymentPlanSchedule.DetermineDueDate(baseDueDate, Me.GlobalClass, cRcrcNC)
            pforecast.Add(forecastRecord)

            ' now we have all the records, lets spread the amount
            For CNT As Integer = 1 To numbermonths
               forecastRecord = pforecast(CNT - 1)
               If CNT = numbermonths Then
                  amountForSchedule = finalScheduleAmount
               Else
                  amountForSchedule = baseAmountForSchedule
               End If

               ' first pass for restitution case fees, second pass for the other case fees
               For ii As Integer = 1 To 2
                  For Cs As Integer = 0 To listUserCases.Count - 1
                     Dim oCase As cCase = listUserCases(Cs)
                     If oCase Is Nothing OrElse oCase.CaseID <= 0 Then
                        Continue For
                     End If

                     For i As Integer = 0 To Me.FakePaymentPlanCaseFees.GetCaseFees(oCase.CaseID).Count - 1
                        Dim casefee As cCaseFee = oCase.CaseFees.Item(Me.FakePaymentPlanCaseFees.GetCaseFees(oCase.CaseID).Item(i))

                        ' The first pass takes only the court type's restitution fee and the
                        ' second pass all other fees, so restitution is paid down first in each
                        ' row.
                        If amountForSchedule > 0 AndAlso ((casefee.FeeID = oCase.CourtType.RestitutionFeeID AndAlso ii = 1) OrElse (casefee.FeeID <> oCase.CourtType.RestitutionFeeID AndAlso ii = 2)) Then

                           If _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID) > 0 Then

                              If casefee.HasActiveInterest(forecastRecord.DueDate.Date) Then
                                 If _dicsched.ContainsKey(oCase.CaseID) AndAlso _dicsched(oCase.CaseID).ContainsKey(casefee.CaseFeeID) Then
                                    duedater = _dicsched(oCase.CaseID)(casefee.CaseFeeID)
                                    serviceFeeDueDater = forecastRecord.DueDate.Date
                                    ' Interest runs from the later of the fee's start date and the
                                    ' previous row's due date, up to this row's due date. Example:
                                    ' start day 0 and rows due on days 30 and 60 give accrual from
                                    ' day 0 to 30, then from day 30 to 60.
                                    If duedater >= serviceFeeDueDater Then
                                       'noop
                                    Else 'due date is before the serviceFeeDueDater
                                       If CNT > 1 AndAlso duedater <= pforecast(CNT - 2).DueDate Then
                                          duedater = pforecast(CNT - 2).DueDate
                                       End If
                                    End If
                                    If duedater >= serviceFeeDueDater Then
                                       duedater = serviceFeeDueDater
                                    End If
                                    forecastRecord.Interest += casefee.ForecastInterest(duedater, serviceFeeDueDater, _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID))
                                 End If
                              End If

                              ' A fee takes the smaller of its remaining balance and the room left
                              ' in this row.
                              If amountForSchedule >= _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID) Then
                                 amountToApply = _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID)
                              Else
                                 amountToApply = amountForSchedule
                              End If

                              If amountToApply > 0 Then
                                 'If the config to include the related fees in payment plan is set, then include the related fees in full if they apply and no more
                                 'if not, then do not include the related fees in the plan

                                 If Me.GlobalClass.Settings.IncludeRelatedFeesInPaymentPlan Then
                                    caseFeesRec = Me.GlobalClass.RelatedFees.GetRelatedFeesByFeeID(casefee.FeeID, oCase.CourtTypeID)

                                    ' if there is a related fee for a fee do it else not
                                    If caseFeesRec.Length > 0 Then
                                       'add the related fees
                                       Dim relatedFeeIDs As New List(Of Integer)
                                       Dim tmpServiceFees As Decimal = 0
                                       For Each cfr As cRelatedFee In caseFeesRec
                                          'see if we should add the related fee
                                          If forecastRecord.ShouldAddServiceFee(oCase.CaseID, cfr) Then
                                             relatedFeeIDs.Add(cfr.FeeID)
                                             'add up the amount of the related fees
                                             For Each rfee As cFeeDisbursement In Me.GlobalClass.Fees.Item(cfr.ServiceFeeID).FeeDisbursements.Where(Function(x) x.Active).ToList
                                                tmpServiceFees += rfee.FeeBaseAmount
                                             Next
                                          End If
                                       Next

                                       ' Related service fees are added when they are smaller than
                                       ' the fee's share or when the row has room for both.
                                       ' Otherwise this fee is skipped for this row and tried
                                       ' again in later rows.
                                       If tmpServiceFees < amountToApply OrElse amountForSchedule >= (amountToApply + tmpServiceFees) Then

                                          'apply the service fees
                                          For Each s As Integer In relatedFeeIDs
                                             forecastRecord.AddServiceFee(oCase.CaseID, s)
                                          Next

                                          forecastRecord.ServiceFees += tmpServiceFees

                                          ' decrease the available amount on the schedule as well
                                          amountForSchedule -= tmpServiceFees
                                       Else
                                          amountToApply = 0
                                       End If

                                    End If
                                    Array.Clear(caseFeesRec, 0, caseFeesRec.Length)
                                    Array.Resize(caseFeesRec, 0)
                                    caseFeesRec = Nothing

                                 End If

                                 If amountToApply > 0 Then
                                    ' decrease the amount available on the schedule, the casefee balance and the amount left on the plan
                                    amountForSchedule -= amountToApply
                                    _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID) -= amountToApply
                                    planAmountLeft -= amountToApply

                                    forecastRecord.PaymentAmount += amountToApply
                                 End If
                              End If
                           End If
                        End If
                     Next
                  Next

               Next

            Next

            ' now add the interest to the due amount and recompute the payment amount

            If Not pforecast.PaymentTooLowError Then
               Dim totalduamount As Decimal = pforecast.TotalAmountDue

               baseAmountForSchedule = Math.Round(totalduamount / numbermonths, 2)
               finalScheduleAmount = totalduamount - ((numbermonths - 1) * baseAmountForSchedule)

               Dim fpforecast As New cPaymentPlanForecast

               For CNT As Integer = 0 To numbermonths - 1
                  fpforecast.Add(New cPaymentPlanScheduleForecast)
                  If Not cRcrcNC Is Nothing Then
                     ' moving payments out based on recurrence
                     baseDueDate = cRcrcNC.GetDate(CNT)
                  Else
                     ' each payment moves out a month from start date
                     baseDueDate = startdate.AddMonths(CNT)
                  End If
                  fpforecast(CNT).BaseDueDate = baseDueDate
                  fpforecast(CNT).DueDate = cPaymentPlanSchedule.DetermineDueDate(baseDueDate, Me.GlobalClass, cRcrcNC)
                  If CNT < numbermonths - 1 Then
                     fpforecast(CNT).PaymentAmount = baseAmountForSchedule
                  Else
                     fpforecast(CNT).PaymentAmount = finalScheduleAmount
                  End If
               Next

               ' set the return value to the forecast
               pforecast = fpforecast
            End If

         ElseIf paymentamount > 0 Then

            baseAmountForSchedule = paymentamount

            Dim schedulecount As Integer = 0

            ' Builds rows until the plan amount is covered; each row is filled up to the fixed
            ' payment amount.
            Do While planAmountLeft > 0

               schedulecount += 1

               forecastRecord = New cPaymentPlanScheduleForecast
               If Not cRcrcNC Is Nothing Then
                  ' moving payments out based on recurrence
                  baseDueDate = cRcrcNC.GetDate(schedulecount)
               Else
                  ' each payment moves out a month from start date
                  baseDueDate = startdate.AddMonths(schedulecount - 1)
               End If

               forecastRecord.DueDate = baseDueDate
               pforecast.Add(forecastRecord)

               'amountForSchedule  = the amount requested for the schedule record
               'planAmountLeft = the total outstanding amount on the plan to payoff
               amountForSchedule = baseAmountForSchedule

               For I As Integer = 1 To 2
                  'going to loop 2 times. 1 for restitution and one for non restitution

                  For zz As Integer = 0 To listUserCases.Count - 1
                     Dim oCase As cCase = listUserCases(zz)
                     'for each casefee
                     For ii As Integer = 0 To Me.FakePaymentPlanCaseFees.GetCaseFees(oCase.CaseID).Count - 1

                        Dim casefee As cCaseFee = oCase.CaseFees.Item(Me.FakePaymentPlanCaseFees.GetCaseFees(oCase.CaseID).Item(ii))

                        If amountForSchedule > 0 AndAlso ((casefee.FeeID = oCase.CourtType.RestitutionFeeID AndAlso I = 1) OrElse (casefee.FeeID <> oCase.CourtType.RestitutionFeeID AndAlso I = 2)) Then

                           If _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID) > 0 Then
                              ' only pay off the amount of the outstanding balance

                              If casefee.HasActiveInterest(forecastRecord.DueDate.Date) Then
                                 If _dicsched.ContainsKey(oCase.CaseID) AndAlso _dicsched(oCase.CaseID).ContainsKey(casefee.CaseFeeID) Then
                                    duedater = _dicsched(oCase.CaseID)(casefee.CaseFeeID)
                                    serviceFeeDueDater = forecastRecord.DueDate.Date
                                    If duedater >= serviceFeeDueDater Then
                                       'noop
                                    Else 'due date is before the serviceFeeDueDater

                                       If schedulecount > 1 AndAlso duedater <= pforecast(schedulecount - 2).DueDate Then
                                          duedater = pforecast(schedulecount - 2).DueDate
                                       End If

                                    End If
                                    If duedater >= serviceFeeDueDater Then
                                       duedater = serviceFeeDueDater
                                    End If
                                    forecastRecord.Interest += casefee.ForecastInterest(duedater, serviceFeeDueDater, _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID))

                                 Else
                                 End If
                              End If

                              If amountForSchedule >= _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID) Then
                                 amountToApply = _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID)
                              Else
                                 amountToApply = amountForSchedule
                              End If

                              If amountToApply > 0 Then
                                 ' we are going to include the related fees only if the related fees are in full.
                                 ' if the service fees overrun the schedule amount the user has to increase the payment amount for the schedule record.

                                 If Me.GlobalClass.Settings.IncludeRelatedFeesInPaymentPlan Then
                                    caseFeesRec = Me.GlobalClass.RelatedFees.GetRelatedFeesByFeeID(casefee.FeeID, oCase.CourtTypeID)

                                    ' if there is a related fee for a fee do it else not
                                    If caseFeesRec.Length > 0 Then
                                       'add the related fees
                                       Dim relFeeIDs As New List(Of Integer)
                                       Dim servFee As Decimal = 0
                                       For Each cfr As cRelatedFee In caseFeesRec
                                          'see if we should add the related fee
                                          If forecastRecord.ShouldAddServiceFee(oCase.CaseID, cfr) Then
                                             relFeeIDs.Add(cfr.FeeID)
                                             'add up the amount of the related fees
                                             For Each rfee As cFeeDisbursement In Me.GlobalClass.Fees.Item(cfr.ServiceFeeID).FeeDisbursements.Where(Function(x) x.Active).ToList
                                                servFee += rfee.FeeBaseAmount
                                             Next
                                          End If
                                       Next

                                       If servFee < amountToApply OrElse amountForSchedule >= (amountToApply + servFee) Then

                                          'reduce the amount to apply to make room for the servicefees if needed
                                          amountToApply = If(amountForSchedule >= (amountToApply + servFee), amountToApply, amountToApply - servFee)

                                          ' apply the servicefees
                                          For Each s As Integer In relFeeIDs
                                             forecastRecord.AddServiceFee(oCase.CaseID, s)
                                          Next

                                          forecastRecord.ServiceFees += servFee

                                          ' reduce the amount for schedule by the amount for the servicefee 
                                          amountForSchedule -= servFee
                                       Else
                                          amountToApply = 0

                                          ' the service fees take up the whole payment amount
                                          If servFee >= baseAmountForSchedule Then
                                             pforecast.PaymentTooLowError = True
                                             Exit Do
                                          End If
                                       End If
                                    End If
                                    Array.Clear(caseFeesRec, 0, caseFeesRec.Length)
                                    Array.Resize(caseFeesRec, 0)
                                    caseFeesRec = Nothing

                                 End If

                                 If amountToApply > 0 Then
                                    ' decrease the amount available on the schedule, the casefee balance and the amount left on the plan
                                    amountForSchedule -= amountToApply
                                    _dicoutstanding(oCase.CaseID)(casefee.CaseFeeID) -= amountToApply
                                    planAmountLeft -= amountToApply

                                    forecastRecord.PaymentAmount += amountToApply
                                 End If

                              End If
                           End If
                        End If

                     Next

                  Next

               Next

            Loop

            ' now add the interest to the due amount and recompute the payment amount

            If Not pforecast.PaymentTooLowError Then
               Dim totalduamount As Decimal = pforecast.TotalAmountDue

               numbermonths = CIntFromObj(Math.Ceiling(totalduamount / baseAmountForSchedule))
               finalScheduleAmount = totalduamount - ((numbermonths - 1) * baseAmountForSchedule)

               Dim fpforecast As New cPaymentPlanForecast

               For CNT As Integer = 0 To numbermonths - 1
                  fpforecast.Add(New cPaymentPlanScheduleForecast)
                  If Not cRcrcNC Is Nothing Then
                     ' moving payments out based on recurrence
                     baseDueDate = cRcrcNC.GetDate(CNT)
                  Else
                     ' each payment moves out a month from start date
                     baseDueDate = startdate.AddMonths(CNT)
                  End If
                  fpforecast(CNT).BaseDueDate = baseDueDate
                  fpforecast(CNT).DueDate = cPaymentPlanSchedule.DetermineDueDate(baseDueDate, Me.GlobalClass, cRcrcNC)
                  If CNT < numbermonths - 1 Then
                     fpforecast(CNT).PaymentAmount = baseAmountForSchedule
                  Else
                     fpforecast(CNT).PaymentAmount = finalScheduleAmount
                  End If
               Next

               ' set the return value to the forecast
               pforecast = fpforecast
            End If

         End If
      Finally
         For Each c As cCase In listUserCases
            Me.GlobalClass.CloseGlobalCase(c, False)
         Next
         listUserCases.Clear()
         _dicoutstanding.Clear()
         _dicsched.Clear()

      End Try

      Return (pforecast)
   End Function

   ''' <summary>
   ''' Applies edited amounts and due dates by schedule ID and saves each row. Rows missing from the
   ''' given collection are collected first and deleted after the loop, so the collection is not
   ''' changed while it is being walked.
   ''' </summary>
   Public Sub EditDueDateAndAmountSchedule(ByVal schedules As cPaymentPlanSchedules)
      Dim newSchedule As cPaymentPlanSchedule = Nothing
      Dim removeIDs As New List(Of Integer)
      Dim schedule As cPaymentPlanSchedule = Nothing

      For I As Integer = 0 To Me.PaymentPlanSchedules.Count - 1
         schedule = Me.PaymentPlanSchedules.ElementAt(I)
         newSchedule = schedules.FirstOrDefault(Function(x) x.PaymentPlanScheduleID = schedule.PaymentPlanScheduleID)
         If newSchedule IsNot Nothing Then
            schedule.AmountDue = newSchedule.AmountDue
            schedule.PaymentDueDate = newSchedule.PaymentDueDate
         Else
            removeIDs.Add(schedule.PaymentPlanScheduleID)
         End If
         schedule.Save()
      Next

      ' remove the schedules that are no longer in the list
      For Each scheduleID As Integer In removeIDs
         schedule = Me.PaymentPlanSchedules(scheduleID)
         Me.PaymentPlanSchedules.Remove(scheduleID)
         schedule.Delete(True)
         schedule.Dispose()
      Next

      Me.PaymentPlanSchedules.Save()
   End Sub

   ''' <summary>
   ''' Maps forecast rows onto existing schedules in due-date order. Only rows with nothing paid are
   ''' reused; paid rows passed along the way are closed at their paid amount. Leftover rows are
   ''' closed if paid, otherwise deleted, and forecast rows beyond the existing ones become new
   ''' schedules.
   ''' </summary>
   Public Sub EditSchedule(ByVal pforecast As cPaymentPlanForecast)
      Me.PaymentPlanSchedules.Sort("PaymentDueDate ASC")

      Dim pps As cPaymentPlanSchedule = Nothing
      Dim forecastRecord As cPaymentPlanScheduleForecast = Nothing
      Dim nextIndex As Integer = 0
      Dim newSchedules As New List(Of cPaymentPlanSchedule)
      Dim createNew As Boolean = True

      For I As Integer = 0 To pforecast.Count - 1
         createNew = True
         forecastRecord = pforecast(I)

         ' reuse the next schedule that has nothing paid on it, closing out partly paid ones along the way
         If Me.PaymentPlanSchedules.Count > 0 AndAlso Not nextIndex > Me.PaymentPlanSchedules.Count - 1 Then
            For J As Integer = nextIndex To Me.PaymentPlanSchedules.Count - 1
               pps = Me.PaymentPlanSchedules.Items(J)
               If pps.PaidAmount = 0 Then
                  pps.BaseDueDate = forecastRecord.BaseDueDate
                  pps.AmountDue = forecastRecord.PaymentAmount
                  nextIndex = J + 1
                  createNew = False
                  Exit For
               End If
               ' Example: rows A (paid in full), B and C (unpaid) with four forecast rows. A is
               ' closed and B, C take rows 1 and 2. Rows 3 and 4 become new schedules.
               pps.AmountDue = pps.PaidAmount
               nextIndex = J + 1
            Next
         End If

         If createNew Then
            pps = New cPaymentPlanSchedule(Me._DB_, Me.GlobalClass)
            With pps
               .AmountDue = forecastRecord.PaymentAmount
               .BaseDueDate = forecastRecord.BaseDueDate
               .PaymentPlanID = Me.PaymentPlanID
            End With
            newSchedules.Add(pps)
         End If
      Next

      ' the remaining schedules are closed out or removed
      If Not nextIndex > Me.PaymentPlanSchedules.Count - 1 Then
         For J As Integer = nextIndex To Me.PaymentPlanSchedules.Count - 1
            pps = Me.PaymentPlanSchedules.Items(J)
            If pps.PaidAmount > 0 Then
               pps.AmountDue = pps.PaidAmount
            Else
               pps.Delete(False)
            End If
         Next
      End If

      ' Changes and deletions are saved before the new schedules join the collection; the second
      ' save writes the new ones.
      Me.PaymentPlanSchedules.Save()

      For Each newpps As cPaymentPlanSchedule In newSchedules
         Me.PaymentPlanSchedules.Add(newpps)
      Next

      Me.PaymentPlanSchedules.Save()
   End Sub

   ''' <summary>
   ''' Returns True as soon as any fee on the plan has the given fee ID, and False otherwise.
   ''' </summary>
   Public Function DoesNotHaveFeeID(ByVal feeID As Integer) As Boolean
      For Each cf As cCaseFee In Me.CaseFees
         If cf.FeeID = feeID Then
            Return True
         End If
      Next
      Return False
   End Function

   ''' <summary>
   ''' Adds the whole outstanding amount of the fee to the earliest schedule that still has a
   ''' balance, then links the fee to the plan. It returns an empty string on success, or a message
   ''' when the fee is Nothing or no schedule has a balance.
   ''' </summary>
   Public Function AddFeeToOldestOutstandingPaymentPlanSchedule(ByVal caseFee As cCaseFee) As String
      Dim message As String = String.Empty

      If caseFee IsNot Nothing Then
         Dim pps As cPaymentPlanSchedule = GetOldestOutstandingPaymentPlanSchedule()
         If pps IsNot Nothing Then
            pps.AmountDue += caseFee.AmountOutstanding
            Me.SetTotalAmountDue()
            Me.Save()
            caseFee.PaymentPlanID = Me.PaymentPlanID
            Me.FakePaymentPlanCaseFees.AddCaseFee(caseFee.CaseID, caseFee.CaseFeeID)
            caseFee.Save()
         Else
            message &= "Payment plan does not seem to have outstanding entries."
         End If
      Else
         message &= "Invalid Case Fee!"
      End If

      Return message
   End Function

   ''' <summary>
   ''' Takes the fee's outstanding amount off schedule balances. Fee type 9 starts at the oldest
   ''' outstanding row; other types start at the newest. Any part that cannot be removed is reported
   ''' in currency format. The fee is then unlinked from the plan either way.
   ''' </summary>
   Public Function RemoveFeeFromPaymentPlanSchedule(ByVal caseFee As cCaseFee) As String
      Dim message As String = String.Empty

      If caseFee IsNot Nothing Then
         Dim amountToRemove As Decimal = caseFee.AmountOutstanding
         Dim amountRemoved As Decimal = 0
         Dim pps As cPaymentPlanSchedule = Nothing

         If caseFee.Fee.FeeType = 9 Then
            pps = GetOldestOutstandingPaymentPlanSchedule()
         Else
            pps = GetYoungestOutstandingPaymentPlanSchedule()
         End If

         ' Each pass empties at most one row's balance, and the next search skips that row because
         ' its outstanding amount is now zero.
         Do While amountToRemove > 0 AndAlso pps IsNot Nothing
            If pps.AmountOutstanding >= amountToRemove Then
               amountRemoved = amountToRemove
            Else
               amountRemoved = pps.AmountOutstanding
            End If
            amountToRemove -= amountRemoved
            pps.AmountDue -= amountRemoved

            If caseFee.Fee.FeeType = 9 Then
               pps = GetOldestOutstandingPaymentPlanSchedule()
            Else
               pps = GetYoungestOutstandingPaymentPlanSchedule()
            End If
         Loop

         If amountToRemove > 0 Then
            message &= amountToRemove.ToString("C") & " of the casefee could not be removed from payment plan #" & MyBase.ID.ToString & "."
         End If

         caseFee.PaymentPlanID = 0
         Me.FakePaymentPlanCaseFees.RemoveCaseFee(caseFee.CaseID, caseFee.CaseFeeID)
         If Me.CaseFees.Contains(caseFee.CaseFeeID) Then
            Me.CaseFees.Remove(caseFee.CaseFeeID)
         End If
         Me.Save()
         Me.SetTotalAmountDue()
         caseFee.Save()
      Else
         message &= "Invalid Case Fee!"
      End If

      Return message
   End Function

   ''' <summary>
   ''' Sort returns the previous sort expression, which is restored so callers keep their order.
   ''' </summary>
   Private Function GetOldestOutstandingPaymentPlanSchedule() As cPaymentPlanSchedule
      Dim oldest As cPaymentPlanSchedule = Nothing
      Dim previousSort As String = Me.PaymentPlanSchedules.Sort("PaymentDueDate ASC")

      For Each pps As cPaymentPlanSchedule In Me.PaymentPlanSchedules
         If pps.AmountOutstanding > 0 Then
            oldest = pps
            Exit For
         End If
      Next

      Me.PaymentPlanSchedules.Sort(previousSort)
      Return oldest
   End Function

   ''' <summary>
   ''' Mirror of the oldest lookup, sorting by due date descending and restoring the caller's sort
   ''' afterwards.
   ''' </summary>
   Private Function GetYoungestOutstandingPaymentPlanSchedule() As cPaymentPlanSchedule
      Dim youngest As cPaymentPlanSchedule = Nothing
      Dim previousSort As String = Me.PaymentPlanSchedules.Sort("PaymentDueDate DESC")

      For Each pps As cPaymentPlanSchedule In Me.PaymentPlanSchedules
         If pps.AmountOutstanding > 0 Then
            youngest = pps
            Exit For
         End If
      Next

      Me.PaymentPlanSchedules.Sort(previousSort)
      Return youngest
   End Function

   ''' <summary>
   ''' Sets up a new plan in payment-amount mode. It saves the plan first, because the plan ID is
   ''' stamped on fees next. It then links cases and their mapped fees, optionally charges simple
   ''' interest, adds plan-type fees the cases lack, and builds the schedules from a forecast at
   ''' termAmount. The fee map must be filled before calling.
   ''' </summary>
   Public Shared Sub SavePlanWithFeesAndSchedule(ByVal months As Integer, ByVal termAmount As Decimal, ByVal startDate As Date, ByVal interest As Boolean, ByVal cases As List(Of cCase), ByVal paymentPlan As cPaymentPlan, ByVal paymentPlanTypeId As Integer)
      Dim globals As cGlobal = GlobalsShared
      Dim forecast As cPaymentPlanForecast

      With paymentPlan
         .Status = "ACTIVE"
         .PaymentPlanTypeID = paymentPlanTypeId
         If .PaymentPlanTypeID > 0 AndAlso globals.PaymentPlanTypes.Contains(.PaymentPlanTypeID) Then
            .PaymentPlanType = globals.PaymentPlanTypes(.PaymentPlanTypeID).PaymentPlanType
         End If
         .Save()

         If interest Then
            .InterestRate = globals.Settings.PaymentPlanInterestRate
            ' Daily rate is the annual rate over 365, rounded to 8 places. Example: 0.12 gives
            ' 0.00032877.
            .PerDiem = Math.Round(paymentPlan.InterestRate / 365, 8, MidpointRounding.AwayFromZero)
         End If

         For Each pCase As cCase In cases
            Dim ppc As cPaymentPlanCase = .PaymentPlanCases.CreateNew
            ppc.CaseID = pCase.CaseID
            pCase.CaseFees.SetPaymentPlanIDOnCaseFees(paymentPlan.FakePaymentPlanCaseFees.GetCaseFees(pCase.CaseID), .PaymentPlanID)

            If interest Then
               pCase.CaseFees.ChargePaymentPlanInterest(.InterestRate, cCaseFee.eInterestType.Simple, .PaymentPlanID)
            End If

            Dim hasTypeRecord As Boolean = globals.PaymentPlanTypes.HasPaymentPlanTypeRecord(pCase, paymentPlan.PaymentPlanType)
            Dim planFees As List(Of Integer) = globals.PaymentPlanTypes.PaymentPlanFees(pCase, paymentPlan.PaymentPlanType)

            ' add the plan fees that the case does not have yet
            For Each feeID As Integer In planFees
               If pCase.CaseFees(feeID) Is Nothing Then
                  ' Plan-type fees are added when the case has a type record; without one, they
                  ' are added for every plan type except Judgment.
                  If hasTypeRecord Then
                     pCase.CaseFees.AddCaseFee(feeID, Nothing)
                  ElseIf Not String.Equals(.PaymentPlanType, "Judgment", StringComparison.CurrentCultureIgnoreCase) Then
                     pCase.CaseFees.AddCaseFee(feeID, Nothing)
                  End If
               End If
            Next

            pCase.Save()
         Next

         .TermAmount = termAmount
         .Save()
      End With

      paymentPlan.PaymentPlanCases.Save()

      forecast = paymentPlan.ForecastPayments(0, termAmount, startDate, Nothing)
      paymentPlan.SetPaymentPlanScheduleCollectionFromForecast(forecast)
      paymentPlan.PaymentPlanSchedules.Save()
      paymentPlan.SetTotalAmountDue()
      paymentPlan.Save()
   End Sub

   ''' <summary>
   ''' Sets up a plan with fixed schedules: months rows, starting at startDate and one month apart,
   ''' each moved by the global helper to a following non-weekend, non-holiday date. Every row is
   ''' termAmount except the last, which is lastAmount. Exceptions are caught and not rethrown.
   ''' </summary>
   Public Shared Sub SaveManagePaymentPlan(ByVal months As Integer, ByVal termAmount As Decimal, ByVal lastAmount As Decimal, ByVal startDate As Date, ByVal interest As Boolean, ByVal cases As IEnumerable(Of cCase), ByVal paymentPlan As cPaymentPlan)
      Try
         Dim globals As cGlobal = GlobalsShared
         Dim pps As cPaymentPlanSchedule

         With paymentPlan
            .Status = "ACTIVE"
            .Save()

            If interest Then
               .InterestRate = globals.Settings.PaymentPlanInterestRate
               .PerDiem = Math.Round(paymentPlan.InterestRate / 365, 8, MidpointRounding.AwayFromZero)
            End If

            For Each pCase As cCase In cases
               pCase.CaseFees.SetPaymentPlanIDOnCaseFees(paymentPlan.FakePaymentPlanCaseFees.GetCaseFees(pCase.CaseID), .PaymentPlanID)

               If interest Then
                  pCase.CaseFees.ChargePaymentPlanInterest(.InterestRate, cCaseFee.eInterestType.Simple, .PaymentPlanID)
               End If

               ' add the partial payment fee if the case does not have it yet
               If globals.CourtTypes(pCase.CourtTypeID).PartialPaymentFeeID > 0 AndAlso Not String.Equals(paymentPlan.PaymentPlanType, "Judgment", StringComparison.CurrentCultureIgnoreCase) Then
                  If pCase.CaseFees(globals.CourtTypes(pCase.CourtTypeID).PartialPaymentFeeID) Is Nothing Then
                     pCase.CaseFees.AddCaseFee(globals.CourtTypes(pCase.CourtTypeID).PartialPaymentFeeID, Nothing)
                  End If
               End If

               pCase.Save()
            Next

            .TermAmount = termAmount
            .Save()
         End With

         paymentPlan.PaymentPlanCases.Save()

         pps = Nothing
         For I As Integer = 1 To months
            pps = paymentPlan.PaymentPlanSchedules.CreateNew
            With pps
               .PaymentPlanID = paymentPlan.PaymentPlanID
               .PaymentDueDate = globals.GetNextNonWeekendNonHolidayDate(DateAdd(DateInterval.Month, I - 1, startDate))
               .BaseDueDate = .PaymentDueDate
               .AmountDue = If(months = I, lastAmount, termAmount)
               .PaidAmount = 0
               .InterestRate = paymentPlan.InterestRate
               .PerDiem = paymentPlan.PerDiem
            End With
         Next

         paymentPlan.PaymentPlanSchedules.Save()
         paymentPlan.SetTotalAmountDue()
         paymentPlan.Save()
      Catch ex As Exception

      End Try
   End Sub


#End Region

#Region " IRecurrence functionality "
   Private _recurrence As cRecurrence = Nothing
   ''' <summary>
   ''' Loads the recurrence lazily by this row's table name and ID. If none exists, the loaded
   ''' object is disposed and Nothing is returned, so each later read queries again.
   ''' </summary>
   Public ReadOnly Property Recurrence As cRecurrence Implements IRecurrence.Recurrence
      Get
         If _recurrence Is Nothing Then
            _recurrence = New cRecurrence(Me._DB, Me.GlobalClass)
            _recurrence.LoadBySourceTableNameSourceTableID(Me.GetTableName, Me.ID)
            If _recurrence.ID <= 0 Then
               _recurrence.Dispose()
               _recurrence = Nothing
            End If
         End If
         Return (_recurrence)
      End Get
   End Property
   Public Function GetTableName() As String Implements IRecurrence.GetTableName
      Return (MyBase.GetTableName())
   End Function
   ''' <summary>
   ''' Exposes the base row ID through the IRecurrence interface.
   ''' </summary>
   Public Function ID() As Integer Implements IRecurrence.ID
      Return MyBase.ID
   End Function
   Public Sub SetRecurrence(rec As cRecurrence) Implements IRecurrence.SetRecurrence
      'when a payment plan is sent as a datatransporter locally the recurrence it was sent in with is not returned
      'so it is set directly, so that if the returned recurrence is null the local plan is set to null
      _recurrence = rec
   End Sub
#End Region

   ''' <summary>
   ''' Validates every mapped fee on every mapped case and gathers their plan messages. The result
   ''' groups them under each case number, with the fee code indented below. It returns an empty
   ''' string when nothing fails, and every case it opened is closed.
   ''' </summary>
   Public Function ValidatePaymentPlan() As String
      Dim errmessage As New Text.StringBuilder
      Dim clist As New List(Of cCase)
      Try
         For Each c As Integer In Me.FakePaymentPlanCaseFees.CaseFees.Keys
            Dim strcasebuilder As New Text.StringBuilder
            Dim pCase As cCase = Me.GlobalClass.OpenGlobalCase(c)
            Dim validatestring As String = String.Empty
            If pCase IsNot Nothing AndAlso pCase.CaseID > 0 Then
               clist.Add(pCase)
               Dim cv As FENRIZA.SharedRemoting.cValidation = Nothing
               For Each cf As cCaseFee In (From x As cCaseFee In pCase.CaseFees Where Me.FakePaymentPlanCaseFees.CaseFees(pCase.CaseID).Contains(x.CaseFeeID)).ToList
                  cv = cf.Validate(Nothing, "", False, Nothing)
                  validatestring = cv.Message("PP")
                  If validatestring.Length > 0 Then
                     strcasebuilder.AppendLine("   Fee " & cf.FeeCode)
                     strcasebuilder.AppendLine("        " & validatestring)
                  End If
               Next
               If strcasebuilder.Length > 0 Then
                  errmessage.AppendLine()
                  errmessage.AppendLine("Casenumber " & pCase.CaseNumber)
                  errmessage.Append(strcasebuilder)
               End If
            End If
         Next
      Finally
         For Each c As cCase In clist
            Me.GlobalClass.CloseGlobalCase(c, False)
         Next
         clist.Clear()
      End Try
      Return (errmessage.ToString)
   End Function

   ''' <summary>
   ''' Clears the cached plan type when its ID or name changes, so the next read resolves it again.
   ''' </summary>
   Private Sub HandlePropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles MyBase.PropertyChanged
      Try
         Select Case e.PropertyName
            Case Is = "PaymentPlanTypeID", _
                      "PaymentPlanType"
               Me._paymentPlanTypeObject = Nothing
            Case Else
               Exit Select
         End Select
      Catch ex As Exception
         Throw
      End Try
   End Sub

   ''' <summary>
   ''' Added, changed or removed link records refresh TotalAmount; a change event does this only for
   ''' TotalAmount.
   ''' </summary>
   Private Sub cPaymentPlan_ChildAdded(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.ItemAddedEventArgs) Handles MyBase.ChildAdded
      If TypeOf e.ItemAdded Is cPaymentPlanCaseFee Then
         Me.UpdateTotalAmountFromPaymentPlanCaseFees()
      End If
   End Sub

   Private Sub cPaymentPlan_ChildChanged(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.BaseItemChangedEventArgs) Handles MyBase.ChildChanged
      If TypeOf e.Item Is cPaymentPlanCaseFee Then
         Select Case e.PropertyName
            Case Is = "TotalAmount"
               Me.UpdateTotalAmountFromPaymentPlanCaseFees()
         End Select
      End If
   End Sub

   Private Sub cPaymentPlan_ChildRemoved(ByVal sender As Object, ByVal e As FENRIZA.SharedRemoting.ItemRemovedEventArgs) Handles MyBase.ChildRemoved
      If TypeOf e.ItemRemoved Is cPaymentPlanCaseFee Then
         Me.UpdateTotalAmountFromPaymentPlanCaseFees()
      End If
   End Sub

End Class

' Holds the case fee items of one case on top of a base collection that supplies loading, saving,
' sorting, item access, ParentCase and GlobalClass. Most members walk the loaded items and build a
' signed total, subtracting Judgment, Payments and InterestAdjustment fee types as credits and
' adding every other type as a charge, with variants filtered by assessment, restitution, charge,
' payment plan or collection exclusion. Waiving works through each item's preview fields: orders
' are assigned, DeterminePreview turns a requested amount into new waive records on the ordered
' items, and CommitNewWaives or CancelNewWaives then finalises or discards those records and
' saves. Other members add fees one at a time, from a combo list or from a fee group, and read
' holding-account disbursement sums directly from the database.
Imports CourtDataLayer.DataBaseShared
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.BusinessDTO
Imports FENRIZA.Court.Constants
Imports FENRIZA.Court.Business.Paging

''' <summary>
''' Many members read ParentCase.CourtTypeID, GlobalClass.Settings or cfee.Fee.FeeType without a
''' null check. They expect a collection attached to a loaded case whose fee definitions resolve.
''' </summary>
Public Class cCaseFees
    Inherits cBaseCaseFees
    ''' <summary>
    ''' The database and global object passed here back the _DB commands and GlobalClass lookups
    ''' that the members below use.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub

    ''' <summary>
    ''' The attribute's second argument is True, so any code that calls this constructor fails to
    ''' compile. The base also gets no database or global object through it.
    ''' </summary>
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)>
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Linear search that returns the first item with this FeeID, or Nothing. When several case
    ''' fees share a FeeID, for example one per charge, only the earliest in list order is found, so
    ''' use GetByFeeIDCaseChargeID to reach a specific one.
    ''' </summary>
    Default Public Overloads ReadOnly Property GetByFeeID(ByVal piFeeID As Integer) As cCaseFee
        Get
            For Each cfee As cCaseFee In Me
                If cfee.FeeID = piFeeID Then Return cfee
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Asks the court-type fee table about each item's FeeID for the given court type and stops at
    ''' the first hit. An empty collection returns False.
    ''' </summary>
    Public ReadOnly Property HasRegistryFee(ByVal pCourtTypeID As Integer) As Boolean
        Get
            For i As Integer = 0 To Me.Count - 1
                If GlobalClass.CourtTypeFees.IsRegistryFeeID(Me.Items(i).FeeID, pCourtTypeID) Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Starts from -100 as a sentinel. Priorities 3 and 7 give 7. An empty collection, or one whose
    ''' priorities are all at or below -100, leaves the sentinel in place, which is then reported as
    ''' 0.
    ''' </summary>
    Public ReadOnly Property MaxFeePaymentPriority() As Integer
        Get
            Dim iMax As Integer = -100
            For Each cfee As cCaseFee In Me
                If cfee.FeePaymentPriority > iMax Then iMax = cfee.FeePaymentPriority
            Next
            If iMax = -100 Then iMax = 0
            Return iMax
        End Get
    End Property
    ''' <summary>
    ''' Mirror of MaxFeePaymentPriority with 100 as the sentinel. Priorities 3 and 7 give 3. An
    ''' empty collection, or one whose priorities are all 100 or more, returns 0.
    ''' </summary>
    Public ReadOnly Property MinFeePaymentPriority() As Integer
        Get
            Dim iMin As Integer = 100
            For Each cfee As cCaseFee In Me
                If cfee.FeePaymentPriority < iMin Then iMin = cfee.FeePaymentPriority
            Next
            If iMin = 100 Then iMin = 0
            Return iMin
        End Get
    End Property
    ''' <summary>
    ''' Adds nothing to the base refresh; it only keeps an overridable point in this class.
    ''' </summary>
    Public Overrides Sub Refresh()
        MyBase.Refresh()
    End Sub
    ''' <summary>
    ''' Builds the select from the base's field list and table name and binds the parent ID as a
    ''' parameter. It returns the base Load result unchanged. NOLOCK lets the read skip shared
    ''' locks, so rows from uncommitted transactions can be loaded. The Finally block disposes the
    ''' command even when Load throws.
    ''' </summary>
    Public Shadows Overridable Function LoadByParentCaseFeeID(ByVal pCaseFeeID As Integer) As Integer
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ParentCaseFeeID = @ParentCaseFeeID"
        Dim cmd As Common.DbCommand = _DB.GetCommand(strSQL)
        Try
            cmd.Parameters.Add(_DB.Param("@ParentCaseFeeID", pCaseFeeID))
            Return Me.Load(cmd)
        Finally
            cmd.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Sums each item's own current per-diem rate, whether or not the item is assessed.
    ''' </summary>
    Public Function CurrentPerdiemRate() As Decimal
        Dim dAmt As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            dAmt += cfee.CurrentPerDiemRate()
        Next
        Return dAmt
    End Function
    ''' <summary>
    ''' Only assessed items count, and each PayoffAmount is added as is. Unlike the signed totals
    ''' below, credit fee types are not subtracted here.
    ''' </summary>
    Public Function Payoffamount(ByVal pdate As Date) As Decimal
        Dim dAmt As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                dAmt += cfee.PayoffAmount(pdate)
            End If
        Next
        Return dAmt
    End Function
    ''' <summary>
    ''' The item call sits on the left of a non-short-circuit Or, so every item has interest applied
    ''' even after one has already returned True. The result is True when any item reported that
    ''' interest was applied.
    ''' </summary>
    Public Function ApplyInterest() As Boolean
        Dim iAnyApplied As Boolean = False
        For i As Integer = 0 To Me.Count - 1
            iAnyApplied = Me.Items(i).ApplyInterest Or iAnyApplied
        Next
        Return iAnyApplied
    End Function
    ''' <summary>
    ''' Clears amount, order and selection on every item, which has the same effect as
    ''' ClearPreviewFields.
    ''' </summary>
    Public Sub PreviewReset()
        For Each cfee As cCaseFee In Me
            With cfee
                .PreviewWaiveAmount = Decimal.Zero
                .PreviewWaiveOrder = 0
                .PreviewWaiveSelected = False
            End With
        Next
    End Sub
    ''' <summary>
    ''' Only sets the selection flag. DeterminePreview works from PreviewWaiveOrder, so selected
    ''' items without an order still receive no preview waive.
    ''' </summary>
    Public Sub PreviewSelectAll()
        For Each cfee As cCaseFee In Me
            With cfee
                .PreviewWaiveSelected = True
            End With
        Next
    End Sub
    ''' <summary>
    ''' Sorts the collection itself by descending priority, so later index and For Each walks see
    ''' the new order. Assessed items with a positive effective balance are then numbered 1, 2, 3
    ''' and so on. For priorities 5 (owing 20), 3 (owing 0) and 1 (owing 10), the orders become 1,
    ''' untouched and 2. Skipped items keep whatever order they had, so call PreviewReset first to
    ''' start clean.
    ''' </summary>
    Public Sub DeterminePreviewWaiveOrder()
        Me.Sort("FeePaymentPriority DESC")
        Dim cfee As cCaseFee = Nothing
        Dim order As Integer = 1
        For icnt As Integer = 0 To Me.Count - 1
            cfee = Me.Items(icnt)
            If cfee.Assessed AndAlso cfee.EffectiveAmountOutstanding > Decimal.Zero Then
                cfee.PreviewWaiveOrder = order
                cfee.PreviewWaiveSelected = True
                order += 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' True as soon as any item, assessed or not, shows positive accrued interest.
    ''' </summary>
    Public Function HasInterest() As Boolean
        For Each cfee As cCaseFee In Me
            If cfee.InterestAccrued > Decimal.Zero Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' True as soon as any item carries a positive lien percentage.
    ''' </summary>
    Public Function HasLien() As Boolean
        For Each cfee As cCaseFee In Me
            If cfee.LienPercentage > Decimal.Zero Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Creates the new item through the base CreateNew and copies in each distinct based-on item.
    ''' It takes FeeID and the initial Assessed flag from the fee definition in GlobalClass.Fees, so
    ''' that lookup must resolve for piFeeID. piFeeID is declared ByRef but is not reassigned here.
    ''' </summary>
    Public Function AddCaseFee(ByRef piFeeID As Integer, Optional ByVal pfeeBasedOnItems As List(Of FENRIZA.SharedRemoting.FENRIZABaseClassItem) = Nothing) As cCaseFee
        Dim caseFee As cCaseFee = MyBase.CreateNew
        With caseFee
            If pfeeBasedOnItems IsNot Nothing Then
                For Each item As FENRIZA.SharedRemoting.FENRIZABaseClassItem In pfeeBasedOnItems
                    If Not caseFee.FeeBasedOnItems.Contains(item) Then
                        caseFee.FeeBasedOnItems.Add(item)
                    End If
                Next
            End If
            .FeeID = piFeeID
            .Assessed = GlobalClass.Fees(piFeeID).AutoAssess
        End With
        ' Municipal rule: when the MuniSystem setting is on, a single crash citation on the parent
        ' case makes the new fee unassessed, overriding AutoAssess. Without a parent case,
        ' GlobalClass or Settings, the check is skipped.
        If ParentCase IsNot Nothing AndAlso GlobalClass IsNot Nothing AndAlso GlobalClass.Settings IsNot Nothing Then
            If GlobalClass.Settings.MuniSystem Then
                For Each citation As cCitation In ParentCase.Citations
                    If citation.Crash Then
                        caseFee.Assessed = False
                        Exit For
                    End If
                Next
            End If
        End If

        ' Related child fees are added only for a positive FeeID. This collection is passed in so
        ' that the children are created in the same case fee list.
        If caseFee.FeeID > 0 Then
            caseFee.AddRelatedChildCaseFees(Me)
        End If
        ' Payment plan fee types are handed to the parent case to attach to the right plan. With
        ' no parent case this step is skipped.
        If caseFee.Fee.FeeType = cCourtType.CCourtTypeFee.PaymentPlanFee Then
            If ParentCase IsNot Nothing Then
                ParentCase.AddPaymentPlanFeeToAppropriatePaymentPlan(caseFee)
            End If
        End If
        Return caseFee
    End Function

    ''' <summary>
    ''' Note: This total does not include waived.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTotalAssessedFees() As Decimal
        ' Only assessed items count, and TotalFee is used, so waived amounts are not taken off.
        ' Example: a court cost of 100, a fine of 50 and a payment of 30 give 100 + 50 - 30 = 120.
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    total -= cfee.TotalFee
                Else
                    total += cfee.TotalFee
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Note: This total does not include waived.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTotalAssessedFeesWithCaseChargeID() As Decimal
        ' Same signed sum as GetTotalAssessedFees, limited to items tied to a charge (CaseChargeID
        ' above zero).
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed AndAlso cfee.CaseChargeID > 0 Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    total -= cfee.TotalFee
                Else
                    total += cfee.TotalFee
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Signed AmountOutstanding of assessed items whose FeeID is not a restitution fee for the
    ''' parent case's court type. AndAlso reads ParentCase only for assessed items, so a case with
    ''' any assessed fee needs ParentCase set. Example: a cost owing 40, restitution owing 200 and a
    ''' judgment owing 10 give 40 - 10 = 30.
    ''' </summary>
    Public ReadOnly Property GetTotalAssessedFeesAmountOutstandingSansRestitution() As Decimal
        Get
            Dim total As Decimal = Decimal.Zero
            For Each cfee As cCaseFee In Me
                If cfee.Assessed AndAlso Not GlobalClass.CourtTypeFees.IsRestitutionFeeID(cfee.FeeID, Me.ParentCase.CourtTypeID) Then
                    If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                        total -= cfee.AmountOutstanding
                    Else
                        total += cfee.AmountOutstanding
                    End If
                End If
            Next
            Return total
        End Get
    End Property

    ''' <summary>
    ''' Sums only assessed restitution fees, with no sign by fee type. Items linked to a restitution
    ''' record (RestitutionID above zero) use that record's outstanding amount, and others use
    ''' AmountOutstanding; each then has WaivedAmount taken off. Example: 300 outstanding with 50
    ''' waived contributes 250.
    ''' </summary>
    Public Function GetRestitutionTotalAssessedAmountOutstandingLessWaived() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed AndAlso GlobalClass.CourtTypeFees.IsRestitutionFeeID(cfee.FeeID, Me.ParentCase.CourtTypeID) Then
                If cfee.RestitutionID > 0 Then
                    total += cfee.RestitutionAmountOutstanding - cfee.WaivedAmount
                Else
                    total += cfee.AmountOutstanding - cfee.WaivedAmount
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Looks only at the listed CaseFeeIDs and does not check Assessed. It adds
    ''' EffectiveAmountOutstanding for those that are restitution fees of the parent's court type.
    ''' An empty list returns 0, and the list must not be Nothing.
    ''' </summary>
    Public Function GetRestitutionTotalAssessedAmountOutstandingLessWaived(plistCaseFeeID As List(Of Integer)) As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If plistCaseFeeID.Contains(cfee.CaseFeeID) Then
                If GlobalClass.CourtTypeFees.IsRestitutionFeeID(cfee.FeeID, Me.ParentCase.CourtTypeID) Then
                    total += cfee.EffectiveAmountOutstanding
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Note: This total includes waived.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTotalFees() As Decimal
        ' Same signed TotalFee sum as GetTotalAssessedFees, but unassessed items are included too.
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                total -= cfee.TotalFee
            Else
                total += cfee.TotalFee
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Plain sum of BaseFineAmount over every item, assessed or not; GetTotalBaseFineAmount gives
    ''' the same result.
    ''' </summary>
    Public Function GetTotalFine() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            total += cfee.BaseFineAmount
        Next
        Return total
    End Function

    ''' <summary>
    ''' A caseChargeID of -1 means all charges; any other value keeps only items on that charge, and
    ''' only assessed items are used. When usetotal is True, court costs add TotalFee and fines add
    ''' only BaseFineAmount, so a fine with base 100 and total 130 adds 100. When usetotal is False,
    ''' the sum comes from disbursement rows instead.
    ''' </summary>
    Public Function GetTotalCourtCostAndFineAssessed(Optional ByVal usetotal As Boolean = True, Optional caseChargeID As Integer = -1) As Decimal
        Dim total As Decimal = Decimal.Zero
        'get sum of all court costs and fines for this case
        Dim totalCourtCosts As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed AndAlso (cfee.CaseChargeID = caseChargeID OrElse caseChargeID = -1) Then
                If usetotal Then
                    If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.CourtCost Then
                        totalCourtCosts += cfee.TotalFee
                    End If
                    If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Fine Then
                        totalCourtCosts += cfee.BaseFineAmount
                    End If
                Else
                    ' Takes Fine and CourtCost disbursement rows from any fee, whatever the fee's
                    ' own type, and leaves out Judgment and Interest calculation types. Sum over
                    ' no rows adds 0.
                    totalCourtCosts += (From cfd In cfee.CaseFeeDisbursements
                                        Where (cfd.FeeDisbursementType = cCourtType.CCourtTypeFee.Fine OrElse cfd.FeeDisbursementType = cCourtType.CCourtTypeFee.CourtCost) AndAlso cfd.FeeCalculationType <> CourtConstants.FeeCalculationType.Judgment AndAlso cfd.FeeCalculationType <> CourtConstants.FeeCalculationType.Interest
                                        Select cfd.DisburseAmount).Sum()
                End If
            End If
        Next
        ' total only mirrors the court cost and fine sum; nothing else is added.
        total = totalCourtCosts
        Return total
    End Function

    ''' <summary>
    ''' First item matching both fee and charge, or Nothing when none matches.
    ''' </summary>
    Public Function GetByFeeIDCaseChargeID(ByVal piFeeID As Integer, ByVal piCaseChargeID As Integer) As cCaseFee

        For Each cfee As cCaseFee In Me
            If cfee.FeeID = piFeeID AndAlso cfee.CaseChargeID = piCaseChargeID Then Return cfee
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Starts at 0, so a collection with no ordered items returns 0.
    ''' </summary>
    Public Function MaxPreviewWaiveOrder() As Integer
        Dim Max As Integer = 0
        For Each cfee As cCaseFee In Me
            If cfee.PreviewWaiveOrder > Max Then Max = cfee.PreviewWaiveOrder
        Next
        Return Max
    End Function

    ''' <summary>
    ''' only used for waive functionality
    ''' also includes what has already been waived.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TotalEffectiveAmountOutstanding() As Decimal
        ' Only assessed items with a resolved Fee count, and credits subtract as in the other
        ' signed totals. EffectiveAmountOutstanding is what DeterminePreview caps each waive at,
        ' so this total bounds what a waive can absorb.
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            'don't need to check for contains
            If cfee.Assessed AndAlso cfee.Fee IsNot Nothing Then '     if waive tab is displayed this error can happen.
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    total -= cfee.EffectiveAmountOutstanding
                Else
                    total += cfee.EffectiveAmountOutstanding
                End If
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Order matters here. CancelNewWaives discards waive records left by an earlier preview and
    ''' saves, and ClearPreviewWaiveAmounts zeroes amounts but keeps orders. The requested amount is
    ''' then spread either pro rata or by order number. The return value is the unapplied remainder.
    ''' In the pro-rata branch dRemaining is never assigned, so that branch returns 0.
    ''' </summary>
    Public Function DeterminePreview(ByVal pWaiveReasonID As Integer, ByVal pWaiveAmount As Decimal, Optional includeInterest As Boolean = True) As Decimal
        CancelNewWaives()   ' In case user backed up a waive page.
        ClearPreviewWaiveAmounts()
        Dim dRemaining As Decimal ' left to waive
        Dim dAmountToApplyToCaseFee As Decimal = pWaiveAmount        ' amount of remaining for this CaseFee
        Dim iMax As Integer = MaxPreviewWaiveOrder()
        Dim CurrentWaive As cCaseFeeWaive = Nothing

        ' Pro-rata mode uses only items with a positive preview order, and the order numbers
        ' themselves are ignored. A local master financial object and a ProRataCollection
        ' distribute the amount. Each fee thumbnail of this case is then matched back to an item
        ' by CaseFeeID, and a waive record is built from it. Both objects are disposed by the
        ' Using blocks.
        If GlobalClass.Settings.PaymentMethod = cCourtSystemSettings.PaymentMethods.ProRata Then
            Dim CaseFeesWithOrderNumber As New List(Of cCaseFee)
            For Each cfee As cCaseFee In Me
                If cfee.PreviewWaiveOrder > 0 Then
                    CaseFeesWithOrderNumber.Add(cfee)
                End If
            Next
            Dim fee As cCaseFee = Nothing
            'assign waive amounts based on pro rata
            Using mFinLocal As New cMasterFinancial(GlobalClass)
                Using prCollection As New ProRataCollection(mFinLocal, CaseFeesWithOrderNumber, GlobalClass, pWaiveAmount, includeInterest)
                    prCollection.ApplyPayments(GlobalClass, False)
                    For Each caseFeeThumbnail In mFinLocal.Where(Function(x) x.CaseID = ParentCase.CaseID).FirstOrDefault().Fees
                        fee = Me.Where(Function(x) x.CaseFeeID = caseFeeThumbnail.CaseFeeID).FirstOrDefault()
                        CurrentWaive = fee.AddWaiveRecord(True, includeInterest)
                        CurrentWaive.WaiveReasonID = pWaiveReasonID
                        CurrentWaive.SetWaiveAmounts_Article5(fee.CaseFeeDisbursements, caseFeeThumbnail)
                    Next
                End Using
            End Using

        Else

            ' Sequential mode walks orders 1 to max, finds the single item holding each order and
            ' caps its waive at its effective balance. Example: 150 across order 1 owing 100 and
            ' order 2 owing 80 waives 100 and then 50, leaving 0. Asking 300 waives 100 and 80 and
            ' leaves 120. Once the amount reaches zero, later orders are skipped.
            For i As Integer = 1 To iMax      ' Each PreveiwOrder assigned to the fee
                If dAmountToApplyToCaseFee > 0 Then
                    For Each cfee As cCaseFee In Me
                        If cfee.PreviewWaiveOrder = i Then

                            If dAmountToApplyToCaseFee < cfee.EffectiveAmountOutstanding Then
                                cfee.PreviewWaiveAmount = dAmountToApplyToCaseFee
                            Else
                                cfee.PreviewWaiveAmount = cfee.EffectiveAmountOutstanding
                            End If
                            dAmountToApplyToCaseFee -= cfee.PreviewWaiveAmount
                            ' The waive record is created first, and its disbursement split is
                            ' then set from the capped preview amount before the reason is
                            ' stamped.
                            CurrentWaive = cfee.AddWaiveRecord(True, includeInterest)
                            CurrentWaive.SetWaiveAmounts_Article5(cfee.CaseFeeDisbursements, cfee.PreviewWaiveAmount)
                            CurrentWaive.WaiveReasonID = pWaiveReasonID
                            Exit For
                        End If
                    Next
                End If
            Next
            ' Whatever was not absorbed by the ordered fees is reported back to the caller.
            dRemaining = dAmountToApplyToCaseFee
        End If


        Return dRemaining
    End Function
    ''' <summary>
    ''' Amounts only; orders and selections survive so DeterminePreview can reuse them.
    ''' </summary>
    Private Sub ClearPreviewWaiveAmounts()
        For Each cfee As cCaseFee In Me
            cfee.PreviewWaiveAmount = Decimal.Zero
        Next
    End Sub
    ''' <summary>
    ''' Full reset of the three preview fields on every item.
    ''' </summary>
    Public Sub ClearPreviewFields()
        For Each cfee As cCaseFee In Me
            With cfee
                .PreviewWaiveAmount = Decimal.Zero
                .PreviewWaiveOrder = 0
                .PreviewWaiveSelected = False
            End With
        Next
    End Sub
    ''' <summary>
    ''' With orders 1, 2 and 3 in use this returns 4. RemovePreviewOrder keeps the numbers
    ''' contiguous, so this stays one past the last used order.
    ''' </summary>
    Public Function GetNextPreviewOrderNumber() As Integer
        Return MaxPreviewWaiveOrder() + 1
    End Function
    ''' <summary>
    ''' Removing one order closes the gap. For orders 1, 2, 3 and 4, removing 2 clears that item's
    ''' order and selection, renumbers 3 to 2 and 4 to 3.
    ''' </summary>
    Public Sub RemovePreviewOrder(ByVal order As Integer)
        Dim cfee As cCaseFee = Nothing
        For icnt As Integer = Me.Count - 1 To 0 Step -1
            cfee = Me.Items(icnt)
            If cfee.PreviewWaiveOrder = order Then
                cfee.PreviewWaiveOrder = 0
                cfee.PreviewWaiveSelected = False
            ElseIf cfee.PreviewWaiveOrder > order Then
                cfee.PreviewWaiveOrder -= 1
            End If
        Next
    End Sub
    ''' <summary>
    ''' Only items with a positive PreviewWaiveOrder are committed, so orders must still be in place
    ''' when this runs. The whole collection is then saved.
    ''' </summary>
    Public Sub CommitNewWaives()
        For Each cfee As cCaseFee In Me
            If cfee.PreviewWaiveOrder > 0 Then cfee.CommitNewWaives()
        Next
        Save()
    End Sub
    ''' <summary>
    ''' Mirrors CommitNewWaives, discarding instead of committing, and ends with a save.
    ''' DeterminePreview calls it first, so every preview also performs a save.
    ''' </summary>
    Public Sub CancelNewWaives()
        For i As Integer = Me.Count - 1 To 0 Step -1
            If Me.Items(i).PreviewWaiveOrder > 0 Then Me.Items(i).CancelNewWaives()
        Next
        Save()
    End Sub
    ''' <summary>
    ''' Signed outstanding of assessed items, where items linked to a restitution record use that
    ''' record's outstanding amount instead of AmountOutstanding.
    ''' </summary>
    Public Function RestitutionGetTotalAssessedAmountOutstanding() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    If cfee.RestitutionID > 0 Then
                        total -= cfee.RestitutionAmountOutstanding
                    Else
                        total -= cfee.AmountOutstanding
                    End If
                Else
                    If cfee.RestitutionID > 0 Then
                        total += cfee.RestitutionAmountOutstanding
                    Else
                        total += cfee.AmountOutstanding
                    End If
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Like RestitutionGetTotalAssessedAmountOutstanding but over all items. An item whose Fee is
    ''' Nothing falls into the Else branch and is added as a charge.
    ''' </summary>
    Public Function RestitutionGetTotalAmountOutstanding() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Fee IsNot Nothing AndAlso (cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment) Then
                If cfee.RestitutionID > 0 Then
                    total -= cfee.RestitutionAmountOutstanding
                Else
                    total -= cfee.AmountOutstanding
                End If
            Else
                If cfee.RestitutionID > 0 Then
                    total += cfee.RestitutionAmountOutstanding
                Else
                    total += cfee.AmountOutstanding
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Signed paid amount of assessed items, using the restitution record's paid figure for items
    ''' with a positive RestitutionID.
    ''' </summary>
    Public Function RestitutionGetTotalAssessedAmountPaid() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    If cfee.RestitutionID > 0 Then
                        total -= cfee.RestitutionAmountPaid
                    Else
                        total -= cfee.AmountPaid
                    End If
                Else
                    If cfee.RestitutionID > 0 Then
                        total += cfee.RestitutionAmountPaid
                    Else
                        total += cfee.AmountPaid
                    End If
                End If
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Same as RestitutionGetTotalAssessedAmountPaid without the Assessed filter. A missing Fee
    ''' counts as a charge.
    ''' </summary>
    Public Function RestitutionGetTotalAmountPaid() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Fee IsNot Nothing AndAlso (cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment) Then
                If cfee.RestitutionID > 0 Then
                    total -= cfee.RestitutionAmountPaid
                Else
                    total -= cfee.AmountPaid
                End If

            Else
                If cfee.RestitutionID > 0 Then
                    total += cfee.RestitutionAmountPaid
                Else
                    total += cfee.AmountPaid
                End If
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Note: This total does not include waived.
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RestitutionGetTotalAssessedFees() As Decimal
        ' Signed TotalFee of assessed items, swapping in RestitutionTotalFee for items linked to a
        ' restitution record.
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    If cfee.RestitutionID > 0 Then
                        total -= cfee.RestitutionTotalFee
                    Else
                        total -= cfee.TotalFee
                    End If
                Else
                    If cfee.RestitutionID > 0 Then
                        total += cfee.RestitutionTotalFee
                    Else
                        total += cfee.TotalFee
                    End If
                End If
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Unfiltered form of RestitutionGetTotalAssessedFees. Items without a Fee are added as
    ''' charges.
    ''' </summary>
    Public Function RestitutionGetTotalFees() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Fee IsNot Nothing AndAlso (cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment) Then
                If cfee.RestitutionID > 0 Then
                    total -= cfee.RestitutionTotalFee
                Else
                    total -= cfee.TotalFee
                End If
            Else
                If cfee.RestitutionID > 0 Then
                    total += cfee.RestitutionTotalFee
                Else
                    total += cfee.TotalFee
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Reads from the database, not from the loaded items, so unsaved edits are not reflected. It
    ''' sums DisburseAmount over disbursements of assessed fees of this case whose GL account is
    ''' flagged as a holding account. Without a parent case, or for a case with no positive ID, it
    ''' returns 0 without querying.
    ''' </summary>
    Public Function HoldingTotalFees() As Decimal
        Dim total As Decimal = Decimal.Zero
        If ParentCase IsNot Nothing AndAlso ParentCase.CaseID > 0 Then
            'YES, this is sub optimal code, but I'm not sure how to structure the collection to have this already.
            Dim sql As String = "SELECT SUM(cfd.DisburseAmount) HoldingTotal " & _
                "FROM   tblCaseFee cf WITH(NOLOCK) " & _
                " INNER JOIN tblCaseFeeDisbursement cfd WITH(NOLOCK) " & _
                "   ON cf.CaseFeeID=cfd.CaseFeeID " & _
                " INNER JOIN tblMasterGL mgl WITH(NOLOCK) " & _
                "   ON cfd.MasterGLID=mgl.MasterGLID" & _
                " WHERE   cf.CaseID=@CaseID AND " & _
                " cf.Assessed=1 AND " & _
                " mgl.HoldingAccount=1"
            ' Every @CaseID token in the text is swapped for the integer ID, so the statement is
            ' sent with no bound parameters.
            sql = sql.Replace("@CaseID", ParentCase.CaseID.ToString)

            ' The scalar result goes through the shared conversion helper into a Decimal.
            total = ElvaRo.Conversion.CDecFromObj(GlobalClass.Database.ExecuteScalar(sql))
        End If
        Return total
    End Function

    ''' <summary>
    ''' Same query shape as HoldingTotalFees but sums AmountPaid. This one checks only CaseID, so
    ''' ParentCase must be set before calling.
    ''' </summary>
    Public Function HoldingTotalPaid() As Decimal
        Dim total As Decimal = Decimal.Zero
        If ParentCase.CaseID > 0 Then
            'YES, this is sub optimal code, but I'm not sure how to structure the collection to have this already.
            Dim sql As String = "SELECT SUM(cfd.AmountPaid) HoldingPaid " & _
                "FROM   tblCaseFee cf WITH(NOLOCK) " & _
                " INNER JOIN tblCaseFeeDisbursement cfd WITH(NOLOCK) " & _
                "   ON cf.CaseFeeID=cfd.CaseFeeID " & _
                " INNER JOIN tblMasterGL mgl WITH(NOLOCK) " & _
                "   ON cfd.MasterGLID=mgl.MasterGLID" & _
                " WHERE   cf.CaseID=@CaseID AND " & _
                " cf.Assessed=1 AND " & _
                " mgl.HoldingAccount=1"
            ' Token replaced by the numeric case ID, as in HoldingTotalFees.
            sql = sql.Replace("@CaseID", ParentCase.CaseID.ToString)

            total = ElvaRo.Conversion.CDecFromObj(GlobalClass.Database.ExecuteScalar(sql))
        End If
        Return total
    End Function

    ''' <summary>
    ''' Holding-account form for WaivedAmount. ParentCase must be set, as in HoldingTotalPaid.
    ''' </summary>
    Public Function HoldingTotalWaived() As Decimal

        Dim total As Decimal = Decimal.Zero
        If ParentCase.CaseID > 0 Then
            'YES, this is sub optimal code, but I'm not sure how to structure the collection to have this already.
            Dim sql As String = "SELECT SUM(cfd.WaivedAmount) HoldingWaived " & _
                "FROM   tblCaseFee cf WITH(NOLOCK) " & _
                " INNER JOIN tblCaseFeeDisbursement cfd WITH(NOLOCK) " & _
                "   ON cf.CaseFeeID=cfd.CaseFeeID " & _
                " INNER JOIN tblMasterGL mgl WITH(NOLOCK) " & _
                "   ON cfd.MasterGLID=mgl.MasterGLID" & _
                " WHERE   cf.CaseID=@CaseID AND " & _
                " cf.Assessed=1 AND " & _
                " mgl.HoldingAccount=1"
            ' Token replaced by the numeric case ID before the scalar call.
            sql = sql.Replace("@CaseID", ParentCase.CaseID.ToString)

            total = ElvaRo.Conversion.CDecFromObj(GlobalClass.Database.ExecuteScalar(sql))
        End If
        Return total
    End Function

    ''' <summary>
    ''' Holding-account form for AmountOutstanding, with the same ParentCase requirement.
    ''' </summary>
    Public Function HoldingTotalOutstanding() As Decimal
        Dim total As Decimal = Decimal.Zero
        If ParentCase.CaseID > 0 Then
            'YES, this is sub optimal code, but I'm not sure how to structure the collection to have this already.
            Dim sql As String = "SELECT SUM(cfd.AmountOutstanding) HoldingOutstanding " & _
                "FROM   tblCaseFee cf WITH(NOLOCK) " & _
                " INNER JOIN tblCaseFeeDisbursement cfd WITH(NOLOCK) " & _
                "   ON cf.CaseFeeID=cfd.CaseFeeID " & _
                " INNER JOIN tblMasterGL mgl WITH(NOLOCK) " & _
                "   ON cfd.MasterGLID=mgl.MasterGLID" & _
                " WHERE   cf.CaseID=@CaseID AND " & _
                " cf.Assessed=1 AND " & _
                " mgl.HoldingAccount=1"
            ' Token replaced by the numeric case ID before the scalar call.
            sql = sql.Replace("@CaseID", ParentCase.CaseID.ToString)

            total = ElvaRo.Conversion.CDecFromObj(GlobalClass.Database.ExecuteScalar(sql))
        End If
        Return total
    End Function

    ''' <summary>
    ''' Fee IDs flagged ExcludeFromCollections on the case's court type are left out. Without a
    ''' parent case or court type the exclusion list is empty and nothing is excluded. The result is
    ''' the signed AmountOutstanding of the remaining assessed items.
    ''' </summary>
    Public Function GetTotalAssessedAmountOutstandingForSendToCollections() As Decimal
        Dim total As Decimal = Decimal.Zero
        Dim listFeeIDExcludedFromCollections As List(Of Integer) = Nothing
        If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
            listFeeIDExcludedFromCollections = (From x In ParentCase.CourtType.CourtTypeFees
                                                Where x.ExcludeFromCollections
                                                Select x.FeeID).ToList

        End If
        ' Keeps Contains below from running against Nothing.
        If listFeeIDExcludedFromCollections Is Nothing Then
            listFeeIDExcludedFromCollections = New List(Of Integer)
        End If
        For Each cfee As cCaseFee In Me
            If cfee.Assessed AndAlso Not listFeeIDExcludedFromCollections.Contains(cfee.FeeID) Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    total -= cfee.AmountOutstanding
                Else
                    total += cfee.AmountOutstanding
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Signed TotalFee of assessed items with this FeeID, so a fee applied once per charge is
    ''' summed across all charges.
    ''' </summary>
    Public Function GetTotalFeeAmountForFeeID(ByVal pFeeID As Integer) As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed AndAlso cfee.FeeID = pFeeID Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    total -= cfee.TotalFee
                Else
                    total += cfee.TotalFee
                End If
            End If
        Next
        Return total


    End Function

    ''' <summary>
    ''' Signed AmountOutstanding of assessed items. An item whose Fee is Nothing is treated as a
    ''' charge rather than skipped.
    ''' </summary>
    Public Function GetTotalAssessedAmountOutstanding() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                If cfee.Fee IsNot Nothing AndAlso (cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment) Then
                    total -= cfee.AmountOutstanding
                Else
                    total += cfee.AmountOutstanding
                End If
            End If
        Next
        Return total
    End Function
#Region " Crossfeeding for Serving Over 240 Days"
    ''' <summary>
    ''' For each assessed charge, this adds its outstanding amount plus the projected balance of
    ''' every service fee related to its FeeID for the case's court type. Example: a charge owing
    ''' 100 with one related service fee whose recalculated temp balance is 15 gives 115. Related
    ''' fees are looked up per item, so a service fee tied to two charges is added twice.
    ''' </summary>
    Public Function GetTotalAssessedAmountOutstandingWithServiceFeesIncludedAssumingFeeGetsPaid() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                If cfee.Fee IsNot Nothing AndAlso (cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment) Then
                    total -= cfee.AmountOutstanding
                Else
                    total += cfee.AmountOutstanding
                    ' Uses the item's own ParentCase. Without one, only the charge's own balance
                    ' is added.
                    Dim cas = cfee.ParentCase
                    If cas IsNot Nothing Then
                        Dim caseFees = GlobalClass.RelatedFees.GetRelatedFeesByFeeID(cfee.FeeID, cas.CourtTypeID)
                        For Each relatedFee In caseFees
                            Dim fee = GlobalClass.Fees.GetByFeeID(relatedFee.ServiceFeeID)
                            'for warrants close when total/partial payment change caused fees to be removed
                            'should be caught in the clean up script
                            fee.ReCalculateTemps(0)
                            'should get everything that is being payed off.
                            'also insures that we aren't willy nilly adding in a service fee if just zero for what ever reason
                            'right now the limit set date is based on 43 days (relatedFee.EstimatedDaysPerDiemPeriod)
                            'don't add any fee that calculates into oblivion
                            'at some point we may want to look to payoff to determine this service fee calculates off
                            'if it gets paid off or not way out say to a year or the end date (or double it instead of checking for the end date)
                            If fee.TempAmountOutstanding > Decimal.Zero Then
                                ' Calling ReCalculateTemps(0) changes the shared fee definition
                                ' from GlobalClass.Fees, and only a positive temp balance is
                                ' added.
                                total += fee.TempAmountOutstanding
                            End If

                        Next
                    End If
                End If
            End If
        Next
        Return total
    End Function
#End Region
    ''' <summary>
    ''' Limited to assessed items whose fee definition is ICPEnabled. Items without a Fee are
    ''' skipped before FeeType is read.
    ''' </summary>
    Public Function GetTotalAssessedAmountOutstandingForIcpOnly() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed AndAlso cfee.Fee IsNot Nothing AndAlso cfee.Fee.ICPEnabled Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    total -= cfee.AmountOutstanding
                Else
                    total += cfee.AmountOutstanding
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Signed AmountOutstanding of every item, assessed or not.
    ''' </summary>
    Public Function GetTotalAmountOutstanding() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                total -= cfee.AmountOutstanding
            Else
                total += cfee.AmountOutstanding
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Both branches add, so this is an unsigned sum of EffectiveAmountOutstanding over the listed
    ''' CaseFeeIDs, whatever their type or Assessed flag.
    ''' </summary>
    Public Function GetTotalAmountOutstanding(plistCaseFeeID As List(Of Integer)) As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If plistCaseFeeID.Contains(cfee.CaseFeeID) Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    total += cfee.EffectiveAmountOutstanding
                Else
                    total += cfee.EffectiveAmountOutstanding
                End If
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Signed AmountPaid of assessed items; credit types subtract what was paid toward them.
    ''' </summary>
    Public Function GetTotalAssessedAmountPaid() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                    total -= cfee.AmountPaid
                Else
                    total += cfee.AmountPaid
                End If
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Signed AmountPaid of every item, assessed or not.
    ''' </summary>
    Public Function GetTotalAmountPaid() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Judgment OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.Payments OrElse cfee.Fee.FeeType = cCourtType.CCourtTypeFee.InterestAdjustment Then
                total -= cfee.AmountPaid
            Else
                total += cfee.AmountPaid
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Unsigned BaseFineAmount over assessed items; non-fine fees add whatever base fine they
    ''' carry.
    ''' </summary>
    Public Function GetTotalAssessedBaseFineAmount() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                total += cfee.BaseFineAmount
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Unsigned BaseFineAmount over all items, the same result as GetTotalFine.
    ''' </summary>
    Public Function GetTotalBaseFineAmount() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            total += cfee.BaseFineAmount
        Next
        Return total
    End Function

    ''' <summary>
    ''' Unsigned WaivedAmount of assessed items, the same as TotalAssessedAmountWaived.
    ''' </summary>
    Public Function GetTotalAssessedWaivedAmount() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then total += cfee.WaivedAmount
        Next
        Return total
    End Function

    ''' <summary>
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetTotalAssessedWaivedAmountForIcpOnly() As Decimal
        ' Assessed and ICPEnabled items only. Here Fee is read without a null check.
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed AndAlso cfee.Fee.ICPEnabled Then total += cfee.WaivedAmount
        Next
        Return total
    End Function

    ''' <summary>
    ''' Unsigned WaivedAmount over all items, the same as TotalAmountWaived.
    ''' </summary>
    Public Function GetTotalWaivedAmount() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            total += cfee.WaivedAmount
        Next
        Return total
    End Function
    ''' <summary>
    ''' Each item rebuilds its disbursements and is passed Date.MinValue as its date argument.
    ''' </summary>
    Public Sub CreateDisbursements()
        For Each cfee As cCaseFee In Me
            cfee.CreateDisbursements(Date.MinValue)
        Next
    End Sub

    ''' <summary>
    ''' Get the CaseID using the caseFeeID
    ''' </summary>
    ''' <param name="caseFeeID">caseFeeID</param>
    ''' <returns>caseID</returns>
    ''' <remarks></remarks>
    Public Function GetCaseIDForCaseFeeID(caseFeeID As Integer) As Integer
        ' Uses no collection state; it runs a parameterised lookup on tblCaseFee. When no row
        ' exists, ExecuteScalar returns Nothing, which Convert.ToInt32 turns into 0. Any
        ' exception, including a DBNull that cannot be converted, is caught and turned into -1.
        ' The Using block disposes the command.
        Dim strSQL As String = "SELECT CaseId from tblCaseFee WITH (NOLOCK) WHERE CaseFeeID = @CaseFeeID"
        Using cmd As Common.DbCommand = _DB.GetCommand(strSQL)
            cmd.Parameters.Add(_DB.Param("@CaseFeeID", caseFeeID))
            Dim retvalue As Integer
            Try
                retvalue = Convert.ToInt32(cmd.ExecuteScalar())
            Catch ex As Exception
                retvalue = -1
            End Try
            Return retvalue
        End Using

    End Function

    ''' <summary>
    ''' Each item recalculates its own base-amount disbursements in list order.
    ''' </summary>
    Public Sub UpdateBaseAmountDisbursements()

        For Each cfee As cCaseFee In Me
            cfee.UpdateBaseAmountDisbursements()
        Next
    End Sub
    ''' <summary>
    ''' Same per-item step for jurisdiction disbursements, walked from the last item to the first.
    ''' </summary>
    Public Sub UpdateJurisdictionDisbursements()
        Dim cfee As cCaseFee = Nothing
        For i As Integer = Me.Count - 1 To 0 Step -1
            cfee = Me.Items(i)
            cfee.UpdateJurisdictionDisbursements()
        Next
    End Sub

    ''' <summary>
    ''' First item matching both restitution and restitution detail IDs, or Nothing.
    ''' </summary>
    Public Function GetByRestIDandRestDetailID(ByVal pRestID As Integer, ByVal pRestDetailID As Integer) As cCaseFee
        For Each cfee As cCaseFee In Me
            If cfee.RestitutionID = pRestID AndAlso cfee.RestitutionDetailID = pRestDetailID Then Return cfee
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Checks through CourtTypes.IsRestitutionFee by FeeID alone, not through the court-type fee
    ''' table with the case's court type as the other restitution checks do. An item counts only
    ''' when it is assessed and has a positive balance.
    ''' </summary>
    Public Function HasRestitutionFeeNeedingPayed() As Boolean
        For Each cFee As cCaseFee In Me
            If cFee.Assessed AndAlso cFee.AmountOutstanding > 0 AndAlso _
            GlobalClass.CourtTypes.IsRestitutionFee(cFee.FeeID) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Compares each item against the partial payment fee ID of every court type in GlobalClass,
    ''' not just the case's own, at a cost of items times court types.
    ''' </summary>
    Public Function HasPartialPaymentFee() As Boolean
        For Each cFee As cCaseFee In Me
            For Each ct As cCourtType In GlobalClass.CourtTypes
                If ct.PartialPaymentFeeID = cFee.FeeID Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' Same scan as HasPartialPaymentFee against each court type's affidavit fee ID.
    ''' </summary>
    Public Function HasAffadavitFee() As Boolean
        For Each cFee As cCaseFee In Me
            For Each ct As cCourtType In GlobalClass.CourtTypes
                If ct.AffidavitFeeID = cFee.FeeID Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' Same scan against each court type's extension fee ID.
    ''' </summary>
    Public Function HasExtensionFee() As Boolean
        For Each cFee As cCaseFee In Me
            For Each ct As cCourtType In GlobalClass.CourtTypes
                If ct.ExtensionFeeID = cFee.FeeID Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function
    ''' <summary>
    ''' Without a parent case there is no court type to find the restitution fee, so every listed
    ''' fee is summed instead. With one, only listed items whose FeeID equals that court type's
    ''' RestitutionFeeID contribute their effective balance.
    ''' </summary>
    Public Function PaymentPlanTotalAmountOutstandingRestitutionOnly(plistCaseFeeID As List(Of Integer)) As Decimal
        Dim total As Decimal = Decimal.Zero
        If Me.ParentCase Is Nothing Then
            Return PaymentPlanTotalAmountOutstanding(plistCaseFeeID)
        Else
            For Each cfee As cCaseFee In Me
                If plistCaseFeeID.Contains(cfee.CaseFeeID) Then
                    If GlobalClass.CourtTypes(ParentCase.CourtTypeID).RestitutionFeeID = cfee.FeeID Then
                        total += cfee.EffectiveAmountOutstanding
                    End If

                End If
            Next
            Return total
        End If
    End Function
    ''' <summary>
    ''' Unsigned effective balance of the listed CaseFeeIDs, with no Assessed check.
    ''' </summary>
    Public Function PaymentPlanTotalAmountOutstanding(plistCaseFeeID As List(Of Integer)) As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If plistCaseFeeID.Contains(cfee.CaseFeeID) Then
                total += cfee.EffectiveAmountOutstanding

            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Assessed items on the given plan, minus fee IDs excluded from collections, built the same
    ''' way as in GetTotalAssessedAmountOutstandingForSendToCollections. Amounts are added without
    ''' sign.
    ''' </summary>
    Public Function PaymentPlanTotalAmountOutstandingForSendToCollections(ppaymentPlanID As Integer) As Decimal
        Dim total As Decimal = Decimal.Zero
        Dim listFeeIDExcludedFromCollections As List(Of Integer) = Nothing
        If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
            listFeeIDExcludedFromCollections = (From x In ParentCase.CourtType.CourtTypeFees
                                                Where x.ExcludeFromCollections
                                                Select x.FeeID).ToList

        End If
        If listFeeIDExcludedFromCollections Is Nothing Then
            listFeeIDExcludedFromCollections = New List(Of Integer)
        End If
        For Each cfee As cCaseFee In Me
            If cfee.PaymentPlanID = ppaymentPlanID AndAlso
                cfee.Assessed AndAlso
                 Not listFeeIDExcludedFromCollections.Contains(cfee.FeeID) Then
                total += cfee.AmountOutstanding
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' Loads the plan once. Assessed items carrying this plan ID add their own AmountOutstanding.
    ''' Any other item that still appears in the plan's case-fee links adds the outstanding amount
    ''' recorded on that link, so fees moved off the plan or unassessed are still counted through
    ''' the plan. The plan is disposed by the Using block.
    ''' </summary>
    Public Function PaymentPlanTotalAmountOutstanding(ppaymentPlanID As Integer) As Decimal
        Dim total As Decimal = Decimal.Zero
        Using ppCur As New cPaymentPlan(GlobalClass.Database, GlobalClass)
            ppCur.Load(ppaymentPlanID)

            For Each cfee As cCaseFee In Me
                If cfee.PaymentPlanID = ppaymentPlanID AndAlso
                    cfee.Assessed Then
                    total += cfee.AmountOutstanding
                Else
                    If ppCur IsNot Nothing Then
                        Dim paymentPlanCaseFee = ppCur.PaymentPlanCaseFees.FirstOrDefault(Function(x) x.CaseFeeID = cfee.CaseFeeID)
                        If paymentPlanCaseFee IsNot Nothing Then
                            total += paymentPlanCaseFee.AmountOutstanding
                        End If
                    End If
                End If
            Next
        End Using


        Return total
    End Function

    ''' <summary>
    ''' Sum of assessed items whose CaseFeeID is not in the list, using AmountOutstanding rather
    ''' than the effective balance.
    ''' </summary>
    Public Function NonPaymentPlanTotalAmountOutstanding(plistCaseFeeID As List(Of Integer)) As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If Not plistCaseFeeID.Contains(cfee.CaseFeeID) AndAlso cfee.Assessed Then
                total += cfee.AmountOutstanding
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Every item on a different plan, including items on no plan, adds its effective balance.
    ''' Assessed is not checked.
    ''' </summary>
    Public Function NonPaymentPlanTotalAmountOutstanding(ppaymentPlanID As Integer) As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If Not cfee.PaymentPlanID = ppaymentPlanID Then
                total += cfee.EffectiveAmountOutstanding
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Items not on any plan (PaymentPlanID zero or below) whose FeeID is not excluded from
    ''' collections add their effective balance. Assessed is not checked here.
    ''' </summary>
    Public Function NonPaymentPlanTotalAmountOutstandingForSendToCollections() As Decimal
        Dim total As Decimal = Decimal.Zero
        Dim listFeeIDExcludedFromCollections As List(Of Integer) = Nothing
        If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing Then
            listFeeIDExcludedFromCollections = (From x In ParentCase.CourtType.CourtTypeFees
                                                Where x.ExcludeFromCollections
                                                Select x.FeeID).ToList

        End If
        If listFeeIDExcludedFromCollections Is Nothing Then
            listFeeIDExcludedFromCollections = New List(Of Integer)
        End If
        For Each cfee As cCaseFee In Me
            If cfee.PaymentPlanID <= 0 AndAlso
               Not listFeeIDExcludedFromCollections.Contains(cfee.FeeID) Then
                total += cfee.EffectiveAmountOutstanding
            End If

        Next
        Return total
    End Function

    ''' <summary>
    ''' Not &gt; 0 is the same test as &lt;= 0, so this is the unfiltered form of the collections
    ''' total above.
    ''' </summary>
    Public Function NonPaymentPlanTotalAmountOutstanding() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If Not cfee.PaymentPlanID > 0 Then
                total += cfee.EffectiveAmountOutstanding
            End If
        Next
        Return total
    End Function

    ''' <summary>
    ''' Date.MinValue marks an unset effective date. One assessed item with it is enough to return
    ''' True.
    ''' </summary>
    Public Function ContainsAssessedCaseFeeWithNoEffectiveDate() As Boolean
        For Each cf As cCaseFee In Me
            If cf.Assessed AndAlso cf.EffectiveDate = Date.MinValue Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Unsigned WaivedAmount of assessed items.
    ''' </summary>
    Public Function TotalAssessedAmountWaived() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            If cfee.Assessed Then
                total += cfee.WaivedAmount
            End If

        Next
        Return total
    End Function

    ''' <summary>
    ''' Unsigned WaivedAmount of every item.
    ''' </summary>
    Public Function TotalAmountWaived() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            total += cfee.WaivedAmount
        Next
        Return total
    End Function
    ''' <summary>
    ''' Sums InterestAccrued over all items, with no assessment filter and no deduction for interest
    ''' already paid.
    ''' </summary>
    Public Function TotalInterestDue() As Decimal
        Dim total As Decimal = Decimal.Zero
        For Each cfee As cCaseFee In Me
            total += cfee.InterestAccrued
        Next
        Return total
    End Function


    ''' <summary>
    ''' The base handler runs first. Only DueDate changes on a case fee matter, and only when that
    ''' item is the partial payment fee of the case's court type. Such a change completes the case's
    ''' flagged compliances and spreads the new due date to the other fees.
    ''' </summary>
    Protected Overrides Sub HandleChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
        MyBase.HandleChildChanged(sender, e)
        If TypeOf (e.Item) Is cCaseFee Then
            Select Case e.PropertyName
                Case "DueDate"
                    If ParentCase IsNot Nothing AndAlso
                        GlobalClass.CourtTypes(ParentCase.CourtTypeID) IsNot Nothing AndAlso
                        Me.Contains(e.Item.ID) AndAlso
                        MyBase.Item(e.Item.ID).FeeID = GlobalClass.CourtTypes(ParentCase.CourtTypeID).PartialPaymentFeeID Then
                        'complete the compliances that are completed when a partial payment fee is added
                        Dim caseCompliances As List(Of cCaseCompliance) = ParentCase.CaseCompliances.ToList()
                        Dim complianceType As cComplianceType = Nothing
                        ' One database timestamp is taken up front so that every compliance
                        ' completed in this pass gets the same CompleteDate.
                        Dim currentDate As Date = GlobalClass.Database.GetCurrentDateTime()
                        For Each caseCompliance As cCaseCompliance In caseCompliances
                            ' A compliance type matches on either its ID or its code, so records
                            ' that carry only one of them still resolve.
                            complianceType = GlobalClass.ComplianceTypes.Where(Function(x) x.ComplianceTypeID = caseCompliance.ComplianceTypeID OrElse x.ComplianceTypeCode = caseCompliance.ComplianceType).FirstOrDefault()
                            If complianceType IsNot Nothing AndAlso complianceType.CompleteWhenPartialPaymentFeeAdded Then
                                caseCompliance.Complete = True
                                caseCompliance.CompleteDate = currentDate
                            End If
                        Next
                        'align the due dates of the other outstanding fees
                        If CType(e.Item, cCaseFee).DueDate <> Date.MinValue Then
                            ' Runs only when the new due date is set. Every other assessed item
                            ' with a positive balance then takes the same due date; the changed
                            ' item itself is skipped by comparing CaseFeeID with the event item's
                            ' ID.
                            For Each cfee As cCaseFee In Me
                                If cfee.Assessed AndAlso cfee.AmountOutstanding > Decimal.Zero AndAlso Not cfee.CaseFeeID = e.Item.ID Then
                                    cfee.DueDate = MyBase.Item(e.Item.ID).DueDate
                                End If
                            Next
                        End If
                    End If
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Only assessed items can receive the rate and interest type. bFound is updated only when an
    ''' item on the given plan is met, from whether that item still has a positive effective
    ''' balance.
    ''' </summary>
    Public Sub ChargePaymentPlanInterest(ByVal pInterestRate As Decimal, ByVal pInterestType As cCaseFee.eInterestType, ByVal pPaymentPlanID As Integer)
        Dim bFound As Boolean = False
        Dim cfee As cCaseFee = Nothing
        For i As Integer = 0 To Me.Count - 1
            cfee = Me.Items(i)
            If cfee.Assessed Then
                If cfee.PaymentPlanID = pPaymentPlanID Then
                    bFound = cfee.EffectiveAmountOutstanding > Decimal.Zero
                End If
                If bFound Then
                    cfee.InterestRate = pInterestRate
                    cfee.enumInterestType = pInterestType
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The Processing screen does a bunch of things to get the results needed for the paymentplan.
    ''' This should only be used on the save of the payment plan for a new paymentplan.
    ''' This basically sets what fee belongs to this fee.
    ''' </summary>
    ''' <param name="plistCaseFeeID"></param>
    ''' <param name="pPaymentPlanID"></param>
    ''' <remarks></remarks>
    Public Sub SetPaymentPlanIDOnCaseFees(ByVal plistCaseFeeID As List(Of Integer), pPaymentPlanID As Integer)
        ' Only in-memory PaymentPlanID values change here; nothing is saved, so the caller must
        ' save afterwards.
        For Each cfee As cCaseFee In Me
            If plistCaseFeeID.Contains(cfee.CaseFeeID) Then
                cfee.PaymentPlanID = pPaymentPlanID
            End If
        Next
    End Sub

    ''' <summary>
    ''' used in new payment plans
    ''' </summary>
    ''' <param name="plistCaseFeeID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MinimumDueDate(plistCaseFeeID As List(Of Integer)) As Date
        ' Starts from a far-future sentinel date and ignores unset due dates (Date.MinValue). If
        ' no listed item has a due date, the sentinel itself is returned, so callers must
        ' recognise it rather than expect Date.MinValue.
        Dim minDate As Date = ElvaRo.Conversion.CDateFromObj("1/1/2090")
        For Each cfee As cCaseFee In Me
            If plistCaseFeeID.Contains(cfee.CaseFeeID) Then
                If cfee.DueDate <> Date.MinValue Then
                    If cfee.DueDate < minDate Then
                        minDate = cfee.DueDate
                    End If
                End If
            End If
        Next
        Return minDate
    End Function
    ''' <summary>
    ''' Findes the oldest date in the currently loaded caseFees.
    ''' This is what is used to set the duedate on the payment plan.
    ''' </summary>
    ''' <param name="ppaymentplanID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MinimumDueDate(ppaymentplanID As Integer) As Date

        ' Same scan as the list overload, selecting items by PaymentPlanID instead. It also
        ' returns the sentinel when no item on the plan has a due date.
        Dim minDate As Date = ElvaRo.Conversion.CDateFromObj("1/1/2090")
        For Each cfee As cCaseFee In Me
            If cfee.PaymentPlanID = ppaymentplanID Then
                If cfee.DueDate <> Date.MinValue Then
                    If cfee.DueDate < minDate Then
                        minDate = cfee.DueDate
                    End If
                End If
            End If
        Next
        Return minDate
    End Function

#Region "Used for Case Parties in judicial districts"
    ''' <summary>
    ''' Starts from the same far-future sentinel, this time parsed with Date.TryParse under the
    ''' current culture. On a failed parse TryParse leaves Date.MinValue, and no date is lower, so
    ''' the result is Date.MinValue.
    ''' </summary>
    Public Function MinimumEffectiveDate() As Date
        Dim minDate As Date = Date.MinValue
        Date.TryParse("1/1/2090", minDate)
        ' Unset effective dates are skipped, so a case whose fees all lack one keeps the sentinel.
        For i As Integer = 0 To Me.Count - 1
            If Me.Items(i).EffectiveDate < minDate AndAlso Me.Items(i).EffectiveDate <> Date.MinValue Then
                minDate = Me.Items(i).EffectiveDate
            End If
        Next
        ' The sentinel is recognised by comparing short-date text, which also follows the current
        ' culture. When it is recognised, Date.MinValue is returned. Example: no item with an
        ' effective date returns Date.MinValue.
        If minDate.ToShortDateString = "1/1/2090" Then
            minDate = Date.MinValue
        End If
        Return minDate
    End Function
#End Region


#Region " Case Fee Group "
    ''' <summary>
    ''' Each combo value is read as a FeeID. Only fees configured on the case's court type are
    ''' added. Before each add, the fee definition's FeeBasedOnItems is filled from its
    ''' disbursements' FeeBasedOn prefixes: the parent case for "Case." and the first charge
    ''' citation for "SpeedLimitOverage".
    ''' </summary>
    Public Overloads Sub AddCaseFees(ByVal plist As List(Of cComboItem))
        Dim fee As cFee = Nothing
        For Each item As cComboItem In plist
            ' GlobalClass.Fees is a shared definition list, so FeeBasedOnItems set below lives on
            ' the shared definition, not on the new case fee.
            fee = GlobalClass.Fees(ElvaRo.Conversion.CIntFromObj(item.Value))
            If fee IsNot Nothing Then
                If ParentCase IsNot Nothing AndAlso ParentCase.CourtType IsNot Nothing AndAlso ParentCase.CourtType.CourtTypeFees.GetByFeeID(fee.FeeID) IsNot Nothing Then
                    If ParentCase IsNot Nothing Then
                        'need to add all fee based on items
                        For Each fDisb As cFeeDisbursement In fee.FeeDisbursements
                            ' Disbursements with an empty FeeBasedOn add nothing; the list is
                            ' created only when some disbursement needs it.
                            If fDisb.FeeBasedOn.Length > 0 Then
                                If fee.FeeBasedOnItems Is Nothing Then fee.FeeBasedOnItems = New List(Of SharedRemoting.FENRIZABaseClassItem)
                                If fDisb.FeeBasedOn.StartsWith("Case.", StringComparison.CurrentCultureIgnoreCase) Then
                                    'only add parent case that is it.
                                    fee.FeeBasedOnItems.Add(ParentCase)
                                ElseIf fDisb.FeeBasedOn.StartsWith("SpeedLimitOverage", StringComparison.CurrentCultureIgnoreCase) Then
                                    'just add first crash one.
                                    For Each cc As cCaseCharge In ParentCase.CaseCharges
                                        If cc.Citation IsNot Nothing Then 'be on the safe side, wouldn't happen anymore
                                            fee.FeeBasedOnItems.Add(cc.Citation)
                                            Exit For
                                        End If
                                    Next
                                End If
                            End If
                        Next
                        ' The list is emptied after each add, so items gathered for one fee do not
                        ' carry over to the next fee or the next case using the same definition.
                        AddCaseFee(ElvaRo.Conversion.CIntFromObj(item.Value), Nothing)
                        If fee.FeeBasedOnItems IsNot Nothing Then
                            fee.FeeBasedOnItems.Clear()
                        End If
                    End If
                End If
            End If
        Next
        ' A single save persists all fees added from the combo list.
        Save()
    End Sub
    ''' <summary>
    ''' Walks from the last item to the first. Items whose CanDelete is False stay, and each
    ''' deletable item is deleted with False passed. A single save follows.
    ''' </summary>
    Public Sub DeleteFeesInPreparationForFeeGroup()
        Dim fee As cCaseFee = Nothing
        For i As Integer = Me.Count - 1 To 0 Step -1
            fee = Me.Items(i)
            If fee.CanDelete() Then
                fee.Delete(False)
            End If
        Next
        Save()
    End Sub
    ''' <summary>
    ''' A Nothing group is ignored. Each group fee is created and saved first. Two passes then set
    ''' amounts only on the items marked JustAdded in this call: fines get the group's default base
    ''' fine, and other fees that need a base amount get it as TotalFee when the default is
    ''' non-zero. No save follows the amount passes, so the caller must save.
    ''' </summary>
    Public Sub AddFeeGroup(ByVal pfeegroup As cFeeGroup)
        If pfeegroup Is Nothing Then Exit Sub
        'Add fees needed for group
        Dim mFee As cFee
        For Each fee As cFee In pfeegroup.Fees
            Dim cfee As cCaseFee = Me.CreateNew
            cfee.FeeID = fee.FeeID
            ' JustAdded tags the items created here so the later passes change only those.
            cfee.JustAdded = True   'Mark which case fee need BaseAmount Set
            cfee.Save()
        Next

        mFee = Nothing
        'Now that all amounts are right go through and get the right amounts. This should be consolidated into one loop shortly.
        For Each cfee As cCaseFee In Me
            If cfee.JustAdded Then
                ' mFee must resolve for each new FeeID, since FeeType is read from it right away.
                mFee = GlobalClass.Fees.GetByFeeID(cfee.FeeID)
                If mFee.FeeType = cCourtType.CCourtTypeFee.Fine Then
                    cfee.BaseFineAmount = pfeegroup.DefaultBaseFineAmount
                ElseIf pfeegroup.DefaultBaseFineAmount <> Decimal.Zero AndAlso mFee.RequiresFeeBaseAmountToCalculate Then
                    cfee.TotalFee = pfeegroup.DefaultBaseFineAmount
                End If
            End If
        Next
        ' Sets fines' BaseFineAmount a second time, after the first pass's TotalFee assignments.
        For Each cfee As cCaseFee In Me
            If cfee.JustAdded Then
                mFee = GlobalClass.Fees.GetByFeeID(cfee.FeeID)
                If mFee.FeeType = cCourtType.CCourtTypeFee.Fine Then
                    cfee.BaseFineAmount = pfeegroup.DefaultBaseFineAmount
                End If
            End If
        Next

        ' Clears the marker on every item so a later group starts untagged.
        For Each cfee As cCaseFee In Me
            cfee.JustAdded = False
        Next
        mFee = Nothing
    End Sub
#End Region
    ''' <summary>
    ''' Builds an ascending list of distinct priorities from all items, then waives from the highest
    ''' priority down, applying only to items whose CaseFeeID is in pFeeIDs. Example: 100 over a
    ''' priority 5 fee owing 60 and a priority 2 fee owing 70 waives 60 and then 40. Each waive is
    ''' committed right away, and the collection is saved at the end.
    ''' </summary>
    Public Sub AddWaives(ByVal pFeeIDs As List(Of Integer), ByVal pwaivereasonID As Integer, ByVal pwaivedate As Date, ByVal pwaiveamount As Decimal, ByVal pwaiveinterest As Boolean)

        Dim lPriorities As New List(Of Integer)
        Dim bFound As Boolean = False
        For Each cfee As cCaseFee In Me
            ' cfee.Fee must resolve for every item, selected or not, since all priorities are
            ' gathered.
            If Not lPriorities.Contains(cfee.Fee.FeePaymentPriority) Then
                bFound = False
                For i As Integer = 0 To lPriorities.Count - 1
                    ' Insertion keeps the list sorted ascending. Adding priorities 5, 2 and 7
                    ' yields 2, 5, 7.
                    If cfee.Fee.FeePaymentPriority < lPriorities(i) Then
                        lPriorities.Insert(i, cfee.Fee.FeePaymentPriority)
                        bFound = True
                        Exit For
                    End If
                Next
                If Not bFound Then
                    lPriorities.Add(cfee.Fee.FeePaymentPriority)
                End If
            End If
        Next
        Dim WaiveAmount As Decimal = Decimal.Zero
        Dim cfeeXAmountOutstanding As Decimal = Decimal.Zero
        For i As Integer = lPriorities.Count - 1 To 0 Step -1
            For Each cfee As cCaseFee In Me
                If cfee.Fee.FeePaymentPriority = lPriorities(i) AndAlso pFeeIDs.Contains(cfee.CaseFeeID) Then
                    ' Without the interest option, unpaid interest (accrued minus paid) is taken
                    ' out of the waivable balance. A fee owing 120, of which 20 is unpaid
                    ' interest, can be waived at most 100.
                    If pwaiveinterest Then
                        cfeeXAmountOutstanding = cfee.EffectiveAmountOutstanding
                    Else
                        cfeeXAmountOutstanding = cfee.EffectiveAmountOutstanding - (cfee.InterestAccrued - cfee.InterestPaid)
                    End If
                    ' Caps at whatever remains of the request. Once that reaches zero, WaiveAmount
                    ' is zero and no record is added.
                    If cfeeXAmountOutstanding <= pwaiveamount Then
                        WaiveAmount = cfeeXAmountOutstanding
                    Else
                        WaiveAmount = pwaiveamount
                    End If
                    pwaiveamount -= WaiveAmount
                    If WaiveAmount > Decimal.Zero Then
                        cfee.AddWaiveRecord(pwaivereasonID, pwaivedate, WaiveAmount, pwaiveinterest)
                        cfee.CommitNewWaives()
                    End If
                End If
            Next
        Next
        Save()
    End Sub
#Region " Intrest"
    ''' <summary>
    ''' This sets which cfee needs interest.
    ''' </summary>
    ''' <param name="pfeeIDs"></param>
    ''' <param name="pinterestTypeID"></param>
    ''' <param name="ppercentageRate"></param>
    ''' <param name="pinterestStartDate"></param>
    ''' <remarks></remarks>
    Public Sub AddInterest(ByVal pfeeIDs As List(Of Integer), ByVal pinterestTypeID As Integer, ByVal ppercentageRate As Decimal, ByVal pinterestStartDate As Date)

        ' Listed items get a new interest source using the interest type from GlobalClass, the
        ' start date and the rate. 0 and False are passed as the last two arguments.
        For Each cfee As cCaseFee In Me
            If pfeeIDs.Contains(cfee.CaseFeeID) Then
                cfee.AddInterestSource(GlobalClass.InterestTypes(pinterestTypeID), pinterestStartDate, ppercentageRate, 0, False)
            End If
        Next
    End Sub
#End Region
#Region " Lien "
    ''' <summary>
    ''' Shared and independent of any loaded collection: it runs a stored procedure on the shared
    ''' data layer with the case fee ID and converts the scalar result to an Integer.
    ''' </summary>
    Public Overloads Shared Function CaseFeeHasLien(caseFeeId As Integer) As Integer
        Return ElvaRo.Conversion.CIntFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_CaseFeeHasLien_2_4", "@CaseFeeID", caseFeeId))
    End Function

    ''' <summary>
    ''' Shared stored procedure call keyed by the case lien ID. Its scalar result is converted to a
    ''' Decimal and returned.
    ''' </summary>
    Public Overloads Shared Function UpdateCaseLienPercentage(caseLienID As Integer) As Decimal
        Return ElvaRo.Conversion.CDecFromObj(CourtDataLayer.DataBaseShared.ExecuteScalarProcedure("win_UpdateCaseLienPercentage_2_4", "@CaseLienID", caseLienID))
    End Function

#End Region
End Class 'cCaseFees

' Holds every case on a cashier receipt as a collection of per-case financial objects keyed by
' case ID, with the entry keyed -1 carrying the non-case fees, plus one shared payment pool that
' all cases draw from. ApplyPayments is the central routine: it clears derived fees, spreads the
' pool across cases by the configured payment method, adds related service fees and reapplies
' until a pass adds nothing, then turns leftover payment balances into change, refund or overage
' fees. Child case objects report bond usage, refactor requests and user-entered caps through
' events that this collection relays or records. LoadFromTransaction rebuilds the whole structure
' from a saved transaction, and Dispose releases the cases, the pool and, when asked, the payment
' plan.
Imports System.Text
Imports System.Collections.ObjectModel
Imports FENRIZA.Court.BusinessInterfaces
Imports System.Linq
Imports CrystalDecisions.CrystalReports.Engine
Imports BMJailInterface
Imports System.Windows.Forms
Public Class cMasterFinancial
    Inherits KeyedCollection(Of Integer, cCaseMasterFinancial)
    Implements IDisposable

    ''' <summary>
    ''' Shared payment pool that every case applies against; the constructor creates it empty, and
    ''' it is replaced or disposed through the GlobalPayments property.
    ''' </summary>
    Private _GlobalPayments As cPayments = Nothing
    ''' <summary>
    ''' Threshold copied from settings at construction; DetermineRefundOverage treats a summed
    ''' leftover below it as overage rather than refund, unless ApplyOverageAsRefund is set.
    ''' </summary>
    Private OverageAmount As Decimal
    Private _ApplyCashBalanceAsOverage As Boolean = False
    ''' <summary>
    ''' Set by LoadFromTransaction when the transaction already has a cashier date; while it is
    ''' true, ApplyPayments does nothing at all.
    ''' </summary>
    Private _ReadOnly As Boolean = False
    Private _ApplyOverageAsRefund As Boolean = False
    Private _ApplyChangeAsRefund As Boolean = False
    Private _ReceiptNumber As Int32 = 0
    ''' <summary>
    ''' Receipt mode. The batch, edit-batch and unposted modes change how case caps, related fees
    ''' and refund or overage fees are handled in several methods below, so it should be set before
    ''' payments are applied or a transaction is loaded.
    ''' </summary>
    Private _Mode As ReceiptMode = ReceiptMode.None
    Private _PaymentPlan As cPaymentPlan = Nothing
    ''' <summary>
    ''' Dispose only disposes the payment plan when this is true, so a plan that is still needed
    ''' elsewhere can be left alive.
    ''' </summary>
    Public Property DisposePaymentPlan As Boolean
    Public TransactionPaymentID As Int32 = 0
    ''' <summary>
    ''' Re-raised whenever any child case raises its own Refactor event; see HandleRefactor.
    ''' </summary>
    Public Event Refactor()
    Public Event Update()
    Public Event NonCaseFeeRemoved(ByVal pcFeeThumb As cFeeThumbnail, ByVal e As EventArgs)
    Public Event UpdateProgress(ByVal pAmount As Integer)
    Public Event UpdateMessage(ByVal pMessage As String)
    ''' <summary>
    ''' LoadFromTransaction raises this once per loading phase (cases, fees, non-case fees), then
    ''' UpdateProgress(1) and UpdateMessage for each item in that phase.
    ''' </summary>
    Public Event RestartProgress(ByVal pMessage As String, ByVal pMax As Integer, ByVal pMin As Integer)

    Private _OBOCasePartyID As Integer = 0
    Public Property FromBondRelease As Boolean
    Private _useBonds As Boolean = False
    ''' <summary>
    ''' Setting this pushes the value onto every case already held; AddCase copies it onto cases
    ''' added later.
    ''' </summary>
    Public Property UseBonds As Boolean
        Get
            Return _useBonds
        End Get
        Set(value As Boolean)
            _useBonds = value
            For Each cf As cCaseMasterFinancial In Me
                cf.UseBonds = _useBonds
            Next
        End Set
    End Property
    Public Property TransactionCashierDate As Date
    Public ReadOnly Property AllCourtTypes As Integer()
        Get
            ' Collects distinct court type IDs of real cases only (CaseID > 0), in the order first
            ' met, so the non-case entry never contributes. AddRelatedFeesPerPayment uses the
            ' result to decide whether a related fee belongs to any court type on the receipt.
            Dim tReturn As New List(Of Integer)
            For Each cf As cCaseMasterFinancial In Me
                If cf.CaseID > 0 Then
                    If Not tReturn.Contains(cf.CourtTypeID) Then tReturn.Add(cf.CourtTypeID)
                End If
            Next
            Return tReturn.ToArray
        End Get
    End Property
    Public Property OBOCasePartyID As Integer
        Get
            Return _OBOCasePartyID
        End Get
        Set(value As Integer)
            _OBOCasePartyID = value
        End Set
    End Property
    Public Property PaymentPlan As cPaymentPlan
        Get
            Return _PaymentPlan
        End Get
        Set(value As cPaymentPlan)
            _PaymentPlan = value
        End Set
    End Property

    Public Property ApplyChangeAsRefund As Boolean
        Get
            Return _ApplyChangeAsRefund
        End Get
        Set(value As Boolean)
            _ApplyChangeAsRefund = value
        End Set
    End Property

    Public Property Mode As ReceiptMode
        Get
            Return _Mode
        End Get
        Set(value As ReceiptMode)
            _Mode = value
        End Set
    End Property
    Public Property ReceiptNumber As Int32
        Get
            Return _ReceiptNumber
        End Get
        Set(value As Int32)
            _ReceiptNumber = value
        End Set
    End Property
    Public Property ApplyOverageAsRefund As Boolean
        Get
            Return _ApplyOverageAsRefund
        End Get
        Set(value As Boolean)
            _ApplyOverageAsRefund = value
        End Set
    End Property
    Public Property IsReadOnly As Boolean
        Get
            Return _ReadOnly
        End Get
        Set(value As Boolean)
            _ReadOnly = value
        End Set
    End Property

    Public Property ApplyCashBalancesAsOverage As Boolean
        Get
            Return _ApplyCashBalanceAsOverage
        End Get
        Set(value As Boolean)
            _ApplyCashBalanceAsOverage = value
        End Set
    End Property
    '-------------------------------------------
    Public Property GlobalPayments As cPayments
        Get
            Return _GlobalPayments
        End Get
        Set(value As cPayments)
            ' Assigning a new pool calls DisposePayments on the old one first, so a caller must
            ' not keep using a pool after replacing it. Dispose also goes through this setter when
            ' it assigns Nothing.
            If _GlobalPayments IsNot Nothing Then
                _GlobalPayments.DisposePayments()
                _GlobalPayments = Nothing
            End If
            _GlobalPayments = value
        End Set
    End Property

    Public Sub New(ByVal pGlobals As cGlobal)
        MyBase.New()
        ' The pool starts empty; payments arrive later through AddPayment,
        ' CheckForOverPaidInterest or LoadFromTransaction.
        _GlobalPayments = New cPayments(pGlobals, 0)
        OverageAmount = pGlobals.Settings.OverageAmount
    End Sub
    ''' <summary>
    ''' Runs when a case reports bond money used by one payment. Every other bond payment, on any
    ''' case, that draws on the same CaseBondID gets that amount added to its used total through
    ''' AmountUsedSilent, and its case's available bond amount drops by the same amount, keeping
    ''' each case's view of one bond in step. Example: two cases each show 100 available on bond A;
    ''' case 1 uses 30, so case 2's copy records 30 more used and shows 70 available.
    ''' </summary>
    Private Sub HandleBondMoneyUsed(ByVal pcPayment As cPayment, e As EventArgs)
        For Each cf As cCaseMasterFinancial In Me
            For Each pymt As cPayment In cf.BondPayments
                If pymt.CaseBondID = pcPayment.CaseBondID AndAlso Not pymt.Equals(pcPayment) Then
                    pymt.AmountUsedSilent = pymt.AmountUsed + pcPayment.TempAmountUsed
                    cf.BondAmountAvailable -= pcPayment.TempAmountUsed
                End If
            Next
        Next
    End Sub
    Private Sub HandleRefactor()
        RaiseEvent Refactor()
    End Sub
    ''' <summary>
    ''' Caps typed by the user, keyed by case ID, recorded only while a payment plan is attached;
    ''' ApplyPaymentsToCMFs passes them to PaymentPlan.AmountToPay when case caps are recomputed.
    ''' </summary>
    Private _userSetAmounts As New SortedList(Of Integer, Decimal) 'if used negative to denote to remove
    ''' <summary>
    ''' An amount of -1 means drop the case's entry; any other amount inserts it or overwrites it.
    ''' Example: (12, 50) then (12, 75) leaves 75; (12, -1) removes it; (13, -1) with no entry does
    ''' nothing. Calls made while no payment plan is attached are ignored.
    ''' </summary>
    Private Sub HandleUserSet(ByVal caseid As Integer, ByVal amount As Decimal)
        If Me.PaymentPlan IsNot Nothing Then
            If _userSetAmounts.ContainsKey(caseid) Then
                If amount = -1 Then
                    _userSetAmounts.Remove(caseid)
                Else
                    _userSetAmounts(caseid) = amount
                End If
            Else
                If amount <> -1 Then _userSetAmounts.Add(caseid, amount)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Ties non-case service fees already on the receipt back to the case fees that call for them.
    ''' For each saved case fee (CaseFeeID &gt; 0) with money applied, the related fees configured
    ''' for its fee and court type are checked, and where the non-case entry should carry one, an
    ''' unassigned non-case fee of that service fee is tagged with the parent case, code and case
    ''' fee ID.
    ''' </summary>
    Public Sub LinkCaseFeesToServiceFees(ByVal pGlobals As cGlobal)
        Dim myNoncaseFee As cFeeThumbnail = Nothing
        Dim processedFeeThumbs As New List(Of cFeeThumbnail)
        For Each cf As cCaseMasterFinancial In Me
            If cf.CaseID > 0 Then
                For Each fThumb As cFeeThumbnail In cf.Fees
                    If fThumb.CaseFeeID > 0 AndAlso fThumb.AmountApplied > 0 Then
                        Dim relatedfee() As cRelatedFee
                        relatedfee = pGlobals.RelatedFees.GetRelatedFeesByFeeID(fThumb.FeeID, cf.CourtTypeID)
                        For Each fee As cRelatedFee In relatedfee
                            If Me(-1).Fees.ShouldAddRelatedFee(fee, fThumb.CaseFee, processedFeeThumbs.ToArray) Then
                                myNoncaseFee = Me(-1).Fees.FindUnassignedNonCase(fee.ServiceFeeID)
                                If myNoncaseFee IsNot Nothing Then
                                    myNoncaseFee.RelatedParentObjectCaseID = fThumb.CaseID
                                    myNoncaseFee.RelatedParentObjectCode = fThumb.FeeCode
                                    myNoncaseFee.RelatedParentObjectID = fThumb.CaseFeeID
                                    myNoncaseFee.RelatedParentObjectType = GetType(cCaseFee)
                                End If
                            End If
                        Next
                    End If
                Next
            End If
        Next
    End Sub
    '-------------------------------------------
    '---------------------------------------------
    Public Function NumberCreditCardPayments(ByVal pGlobals As cGlobal) As Integer
        ' Counts pool payments whose payment type has category CREDIT, compared ignoring case; a
        ' payment whose type ID is not found is not counted. NumberECHECKPayments below does the
        ' same for ECHECK.
        Dim tCount As Int32 = 0
        For Each pPayment As cPayment In GlobalPayments
            If pGlobals.PaymentTypes.GetByPaymentTypeID(pPayment.PaymentTypeID) IsNot Nothing AndAlso String.Compare(pGlobals.PaymentTypes.GetByPaymentTypeID(pPayment.PaymentTypeID).PaymentCategory, "CREDIT", StringComparison.OrdinalIgnoreCase) = 0 Then
                tCount += 1
            End If
        Next
        Return tCount
    End Function
    Public Function NumberECHECKPayments(ByVal pGlobals As cGlobal) As Integer
        Dim tCount As Int32 = 0
        For Each pPayment As cPayment In GlobalPayments
            If pGlobals.PaymentTypes.GetByPaymentTypeID(pPayment.PaymentTypeID) IsNot Nothing AndAlso String.Compare(pGlobals.PaymentTypes.GetByPaymentTypeID(pPayment.PaymentTypeID).PaymentCategory, "ECHECK", StringComparison.OrdinalIgnoreCase) = 0 Then
                tCount += 1
            End If
        Next
        Return tCount
    End Function
    '------------------------------------------------------------------
    Public Function PaymentNotUsed() As Integer
        ' Counts payments with nothing used at all, voided ones included; ProblemMessage uses the
        ' count to choose singular or plural wording.
        Dim tNumber As Int32 = 0
        For Each cPayment As cPayment In GlobalPayments
            If cPayment.AmountUsed = 0 Then tNumber += 1
        Next
        Return tNumber
    End Function
    '------------------------------------------------------------------
    Public Function TotalFees() As Decimal
        ' Sums fees of real cases only; the non-case entry -1 is totalled separately by
        ' TotalNonCaseFees.
        Dim tFees As Decimal = 0
        For Each cf As cCaseMasterFinancial In Me
            If cf.CaseID > 0 Then
                tFees += cf.TotalFees
            End If
        Next
        Return tFees
    End Function
    '-------------------------------------------------------------------
    Public Function TotalNonCaseFees() As Decimal
        Dim tFees As Decimal = 0
        For Each cf As cCaseMasterFinancial In Me
            If cf.CaseID = -1 Then
                tFees += cf.TotalFees
            End If
        Next
        Return tFees
    End Function
    Public Function TotalPreviousPaid() As Decimal
        Dim tAmountPreviouslyPaid As Decimal = 0
        For Each cCase As cCaseMasterFinancial In Me
            If cCase.CaseID > 0 Then
                tAmountPreviouslyPaid += cCase.TotalPreviousPaid
            End If
        Next
        Return tAmountPreviouslyPaid
    End Function
    ''' <summary>
    ''' Unlike TotalFees, this includes the non-case entry -1, because only a CaseID of 0 is left
    ''' out.
    ''' </summary>
    Public Function TotalAmountOutstanding(ByVal globals As cGlobal) As Decimal
        Dim tAmountOutstanding As Decimal = 0
        For Each cCase As cCaseMasterFinancial In Me
            If cCase.CaseID <> 0 Then
                tAmountOutstanding += cCase.TotalOutstanding(globals)
            End If
        Next
        Return tAmountOutstanding
    End Function
    Public Function TotalPayApplied() As Decimal
        ' Despite the local name, this sums the amount paid on every entry, the non-case entry
        ' included.
        Dim tAmountOutstanding As Decimal = 0
        For Each cCase As cCaseMasterFinancial In Me
            tAmountOutstanding += cCase.TotalPaidOnCase
        Next
        Return tAmountOutstanding
    End Function
    Public Function TotalPaidOnCaseWithOverageRefund() As Decimal
        Dim tAmountOutstanding As Decimal = 0
        For Each cCase As cCaseMasterFinancial In Me
            tAmountOutstanding += cCase.TotalPaidOnCaseWithOverageRefund
        Next
        Return tAmountOutstanding
    End Function
    Public Function TotalCaseApplied() As Decimal
        ' Each case's paid amount is rounded to cents before adding, and Math.Round on Decimal
        ' rounds halves to even, so 10.125 becomes 10.12 and 10.135 becomes 10.14. Non-case money
        ' is left out.
        Dim tAmount As Decimal = 0
        For Each cCaseFin As cCaseMasterFinancial In Me
            If cCaseFin.CaseID > 0 Then
                tAmount += Math.Round(cCaseFin.TotalPaidOnCase, 2)
            End If
        Next
        Return tAmount
    End Function
    Public Function TotalTenderedPayments() As Decimal
        ' Voided payments (VoidDate set) are skipped. A bond payment counts only the part actually
        ' used, so an unused bond balance does not inflate the tendered total, while every other
        ' type counts its full amount. Example: 100 cash plus a 500 bond with 60 used gives 160.
        Dim tTotal As Decimal = 0
        If Me.GlobalPayments IsNot Nothing Then
            For Each cPayment As cPayment In Me.GlobalPayments
                If cPayment.VoidDate = Date.MinValue Then
                    If String.Compare(cPayment.PaymentType, "BOND", True) <> 0 Then
                        tTotal += cPayment.PaymentAmount
                    Else
                        tTotal += cPayment.AmountUsed
                    End If
                End If
            Next
        End If
        Return tTotal
    End Function
    Public Function TotalPayment() As Decimal
        ' Here the split is by category instead: cash counts only the amount used, so cash handed
        ' back as change is excluded, while any other category counts its full amount. Example: 50
        ' cash with 42 used plus a 30 check gives 72.
        Dim tTotal As Decimal = 0
        For Each cPayment As cPayment In Me.GlobalPayments
            If cPayment.VoidDate = Date.MinValue Then
                If String.Compare(cPayment.PaymentCategory, "CASH", True) <> 0 Then
                    tTotal += cPayment.PaymentAmount
                Else
                    tTotal += cPayment.AmountUsed
                End If
            End If
        Next
        Return tTotal
    End Function
    Public Function TotalBalance(ByVal globals As cGlobal) As Decimal
        Dim tBalance As Decimal = 0
        For Each cCase As cCaseMasterFinancial In Me
            tBalance += cCase.TotalBalance(globals)
        Next
        Return tBalance
    End Function
    Public Function SumMaxAmountCanPayOnCase(ByVal globals As cGlobal) As Decimal
        ' A real case contributes its cap when a cap was set or a payment plan exists; otherwise,
        ' and always for the non-case entry, its full balance counts. Example: a case capped at 40
        ' with a balance of 90 plus a non-case balance of 15 gives 55.
        Dim tAmount As Decimal = 0
        For Each cf As cCaseMasterFinancial In Me
            If cf.CaseID > 0 AndAlso (cf.MaxSet OrElse Me.PaymentPlan() IsNot Nothing) Then
                tAmount += cf.MaxAmountCanPayOnCase
            Else
                tAmount += cf.TotalBalance(globals)
            End If
        Next
        Return tAmount
    End Function
    Public Function AmountToPay(ByVal penumPendingTransactionPaymentRequirement As cSettings.enumPendingTransactionPaymentRequirement, ByVal globals As cGlobal) As Decimal
        ' EQUAL demands the full balance; EQUALTOORGREATERTHAN and NOREQUIREMENT accept the sum of
        ' case caps; any other value falls back to the full balance.
        Select Case penumPendingTransactionPaymentRequirement
            Case cSettings.enumPendingTransactionPaymentRequirement.EQUAL
                Return TotalBalance(globals)
            Case cSettings.enumPendingTransactionPaymentRequirement.EQUALTOORGREATERTHAN, cSettings.enumPendingTransactionPaymentRequirement.NOREQUIREMENT
                Return SumMaxAmountCanPayOnCase(globals)
            Case Else
                Return TotalBalance(globals)
        End Select
    End Function
    Public Function TotalChange() As Decimal
        ' While change is applied as refund this returns 0, because TotalRefund counts that same
        ' change instead, so the two totals never both include it.
        Dim tChange As Decimal = 0
        If Me.GlobalPayments IsNot Nothing Then
            For Each cPayment As cPayment In Me.GlobalPayments
                If Not ApplyChangeAsRefund Then
                    tChange += cPayment.Change
                End If
            Next
        End If
        Return tChange
    End Function
    Public Function TotalOverage() As Decimal
        Dim tOverage As Decimal = 0
        If Me.GlobalPayments IsNot Nothing Then
            For Each cPayment As cPayment In Me.GlobalPayments
                tOverage += cPayment.Overage
            Next
        End If
        Return tOverage
    End Function
    ''' <summary>
    ''' Sums balances that DetermineRefundOverage could not place because no refund fee was
    ''' available; ProblemMessage lists each affected payment when this is above zero.
    ''' TotalLostOverage below does the same for missing overage fees.
    ''' </summary>
    Public Function TotalLostRefund() As Decimal
        Dim tlostrefund As Decimal = 0
        If Me.GlobalPayments IsNot Nothing Then
            For Each cPayment As cPayment In Me.GlobalPayments
                tlostrefund += cPayment.LostMoneyDueToNoRefundFeeID
            Next
        End If
        Return tlostrefund
    End Function
    Public Function TotalLostOverage() As Decimal
        Dim tlostoverage As Decimal = 0
        If Me.GlobalPayments IsNot Nothing Then
            For Each cPayment As cPayment In Me.GlobalPayments
                tlostoverage += cPayment.LostMoneyDueToNoOverageFeeID
            Next
        End If
        Return tlostoverage
    End Function
    Public Function TotalRefund() As Decimal
        ' Adds change into the refund when change is applied as refund. Example: Refund 3 and
        ' Change 5 on one payment gives 8 here and 0 from TotalChange.
        Dim tRefund As Decimal = 0
        If Me.GlobalPayments IsNot Nothing Then
            For Each cPayment As cPayment In Me.GlobalPayments
                tRefund += cPayment.Refund
                If ApplyChangeAsRefund Then
                    tRefund += cPayment.Change
                End If
            Next
        End If
        Return tRefund
    End Function
    Public Function RefundFeeCode(ByVal pglobals As cGlobal) As String
        ' Returns the code of the first non-case fee whose fee ID is any configured refund fee,
        ' drawn from payment types and court types, or Nothing when there is none. Me(-1) throws
        ' if the non-case entry is absent.
        Dim tRefundFeeIDs As List(Of Int32) = RefundFeeIDS(pglobals)
        For Each feeThumb As cFeeThumbnail In Me(-1).Fees
            If tRefundFeeIDs.Contains(feeThumb.FeeID) Then
                Return feeThumb.FeeCode
            End If
        Next
        Return Nothing
    End Function
    Public Function OverageFeeCode(ByVal pglobals As cGlobal) As String
        Dim tOverageFeeIDs As List(Of Int32) = OverageFeeIDS(pglobals)
        For Each feeThumb As cFeeThumbnail In Me(-1).Fees
            If tOverageFeeIDs.Contains(feeThumb.FeeID) Then
                Return feeThumb.FeeCode
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Moves each live cash payment's leftover balance into exactly one bucket, chosen in this
    ''' order: refund when change is applied as refund, otherwise overage when cash balances are
    ''' applied as overage, otherwise change. Non-cash and voided payments are untouched.
    ''' ApplyPayments runs this before DetermineRefundOverage, which subtracts Change when deciding
    ''' what is left over.
    ''' </summary>
    Public Sub DetermineChange()
        If Me.GlobalPayments Is Nothing Then Exit Sub

        If ApplyChangeAsRefund Then
            For Each cPayment As cPayment In Me.GlobalPayments
                If String.Compare(cPayment.PaymentCategory, "CASH", True) = 0 AndAlso cPayment.VoidDate = Date.MinValue Then
                    cPayment.Refund = cPayment.Balance
                End If
            Next
        Else
            If _ApplyCashBalanceAsOverage Then
                For Each cPayment As cPayment In Me.GlobalPayments
                    If String.Compare(cPayment.PaymentCategory, "CASH", True) = 0 AndAlso cPayment.VoidDate = Date.MinValue Then
                        cPayment.Overage = cPayment.Balance
                    End If
                Next
            Else
                For Each cPayment As cPayment In Me.GlobalPayments
                    If String.Compare(cPayment.PaymentCategory, "CASH", True) = 0 AndAlso cPayment.VoidDate = Date.MinValue Then
                        cPayment.Change = cPayment.Balance
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes and disposes entries from the end until one remains, then clears that entry's fees
    ''' through Me(-1), so it relies on the first remaining entry being the non-case entry keyed -1.
    ''' An empty collection is left as it is.
    ''' </summary>
    Public Sub CloseCases()
        If Me.Count > 0 Then
            Do Until Me.Count = 1
                Dim tCase As cCaseMasterFinancial = Items(Me.Count - 1)
                Me.Remove(tCase)
                tCase.Dispose()
            Loop
            Me(-1).Fees.ClearFees()
        End If
    End Sub

    Public Sub CloseAllCases()
        ' Removes from the end one at a time, disposing each entry after it leaves the collection,
        ' until none remain.
        While Me.Count <> 0
            Dim tCase As cCaseMasterFinancial = Items(Me.Count - 1)
            Me.Remove(tCase)
            tCase.Dispose()
        End While
    End Sub

    ''' <summary>
    ''' Decides whether leftover payment money becomes a refund or an overage. The first pass sums
    ''' the leftover of each payment whose balance is still positive after its change, and marks as
    ''' lost any balance for which no refund fee is available; the second pass then assigns the
    ''' leftover as overage when the sum is small, or as refund. Example with OverageAmount 5: a
    ''' leftover of 3 with ApplyOverageAsRefund off becomes Overage 3; a leftover of 12 becomes
    ''' Refund 12.
    ''' </summary>
    Public Sub DetermineRefundOverage(ByVal pGlobals As cGlobal)
        If Me.GlobalPayments Is Nothing Then Exit Sub
        Dim tSumChanges As Decimal = 0
        For Each cPayment As cPayment In Me.GlobalPayments
            Dim tpayType As cPaymentType = pGlobals.PaymentTypes.GetByPaymentTypeID(cPayment.PaymentTypeID)
            If cPayment.Balance > 0 AndAlso cPayment.Balance - cPayment.Change > 0 Then
                If cPayment.VoidDate = Date.MinValue AndAlso Not cPayment.DoNotApply Then
                    ' A refund fee is available when the payment type names one or, failing that,
                    ' when the first court type on the receipt lists any refund fee at all.
                    If tpayType.RefundFeeID > 0 OrElse (tpayType.RefundFeeID <= 0 AndAlso FirstCourtType(pGlobals).AllRefundFeeIDs.Count > 0) Then
                        tSumChanges += cPayment.Balance
                    Else
                        cPayment.LostMoneyDueToNoRefundFeeID = cPayment.Balance
                    End If
                End If
                ' With change applied as refund, a cash payment's balance is added to the sum here
                ' as well, whether or not the branch above already added it.
                If ApplyChangeAsRefund Then
                    If String.Compare(cPayment.PaymentCategory, "CASH", True) = 0 Then
                        tSumChanges += cPayment.Balance
                    End If
                End If
            End If
        Next
        ' Nothing is assigned unless some leftover was summed; a sum of zero leaves every
        ' payment's Refund and Overage as they were.
        If tSumChanges > 0 Then
            If tSumChanges < OverageAmount AndAlso Not ApplyOverageAsRefund Then
                For Each cPayment As cPayment In Me.GlobalPayments
                    If cPayment.Balance > 0 AndAlso cPayment.Balance - cPayment.Change > 0 AndAlso cPayment.VoidDate = Date.MinValue AndAlso Not cPayment.DoNotApply Then
                        Dim tpayType As cPaymentType = pGlobals.PaymentTypes.GetByPaymentTypeID(cPayment.PaymentTypeID)
                        ' The overage fee test mirrors the refund fee test: the payment type's own
                        ' overage fee, or any overage fee on the first court type.
                        If tpayType.OverageFeeID > 0 OrElse (tpayType.OverageFeeID <= 0 AndAlso FirstCourtType(pGlobals).AllOverageFeeIDs.Count > 0) Then
                            cPayment.Overage = cPayment.Balance
                        Else
                            cPayment.LostMoneyDueToNoOverageFeeID = cPayment.Balance
                        End If
                    End If
                Next
            Else
                ' Refund branch, reached when the sum reaches the threshold or when overage is set
                ' to be handled as refund.
                For Each cPayment As cPayment In Me.GlobalPayments
                    Dim tpayType As cPaymentType = pGlobals.PaymentTypes.GetByPaymentTypeID(cPayment.PaymentTypeID)
                    If cPayment.Balance > 0 AndAlso cPayment.Balance - cPayment.Change > 0 Then
                        If cPayment.VoidDate = Date.MinValue AndAlso Not cPayment.DoNotApply Then
                            If tpayType.RefundFeeID > 0 OrElse (tpayType.RefundFeeID <= 0 AndAlso FirstCourtType(pGlobals).AllRefundFeeIDs.Count > 0) Then
                                cPayment.Refund = cPayment.Balance
                            Else
                                cPayment.LostMoneyDueToNoRefundFeeID = cPayment.Balance
                            End If
                        End If
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' After a payment receives a RealPaymentID, copies it onto every disbursement payment, in
    ''' every case and fee, that still refers to the payment by its working PaymentID.
    ''' </summary>
    Public Sub AssignPayment(ByVal tPayment As cPayment)
        For Each cFin As cCaseMasterFinancial In Me
            For Each FeeThumb As cFeeThumbnail In cFin.Fees
                For Each disb As cFeeDisbursementThumbnail In FeeThumb.Disbursements
                    For Each DisbPayment As cDisbursementPayment In disb.Payments
                        If DisbPayment.PaymentID = tPayment.PaymentID Then
                            DisbPayment.RealPaymentID = tPayment.RealPaymentID
                        End If
                    Next
                Next
            Next
        Next
    End Sub

    Public Sub ApplyCashPaymentBalancesAsOverage()
        ' Sets every cash payment's overage to its current balance, whatever the
        ' ApplyCashBalancesAsOverage flag holds.
        For Each pmt As cPayment In GlobalPayments
            If String.Compare(pmt.PaymentCategory, "CASH", True) = 0 Then
                pmt.Overage = pmt.Balance
            End If
        Next
    End Sub

    Public Function TotalNonCasePortion() As Decimal
        Return Me(-1).TotalFees
    End Function
    '--------------------------------------------------------------------------
    Public Sub AddPayment(ByRef pPayment As cPayment, ByVal pGlobals As cGlobal)
        ' Related service fees are attached before the payment joins the pool, so the
        ' GlobalPayments.GetNextNewID value read in AddRelatedFeesPerPayment is taken while this
        ' payment is not yet in the pool.
        AddRelatedFeesPerPayment(pPayment, pGlobals)
        GlobalPayments.AddItem(pPayment)
    End Sub

    '-------------------------------------------------------------------------
    Public Sub AddRelatedFeesPerPayment(ByVal pPayment As cPayment, ByVal pGlobals As cGlobal)
        ' Service fees configured for the payment's type are looked up first; each one is kept
        ' only if it belongs to a court type present on the receipt.
        Dim relatedfees() As cRelatedFee = pGlobals.RelatedFees.GetRelatedFeesByPaymentTypeID(pPayment.PaymentTypeID)
        Dim processedFeeThumbnail As New List(Of cFeeThumbnail)
        Dim matchFound = False
        For Each rFee As cRelatedFee In relatedfees
            matchFound = False
            'for each court type we deal with
            For Each [ctype] As Int32 In AllCourtTypes
                ' pGlobals.CourtTypes is indexed by court type ID here; a match on any one court
                ' type is enough.
                If pGlobals.CourtTypes([ctype]).CourtTypeFees.GetByFeeID(rFee.ServiceFeeID) IsNot Nothing Then
                    matchFound = True
                End If
            Next
            If Not matchFound Then Continue For
            ' New thumbnails go into a pending list that ShouldAddRelatedFee also sees, and join
            ' the non-case fees only after the loop, so several related fees raised in one call
            ' are judged against each other as well as against fees already present.
            If Me(-1).Fees.ShouldAddRelatedFee(rFee, pPayment, processedFeeThumbnail.ToArray) Then
                Dim dFee As cFee = pGlobals.Fees.GetByFeeID(rFee.ServiceFeeID)
                ' Quantity 1 and a recalculation fill the fee's temporary amounts, which the
                ' thumbnail constructor then reads.
                dFee.TempQuantity = 1
                dFee.ReCalculateTemps(0)
                Dim tcasefee As New cFeeThumbnail(dFee, -1, False)
                With tcasefee
                    .CaseID = -1
                    .CaseFeeID = 0
                    .RelatedParentObjectCaseID = -1
                    ' The fee is tagged with the payment type code and the ID the pool will hand
                    ' out next, marking a payment as its parent so RemoveNonPaymentRelatedFees
                    ' keeps it.
                    .RelatedParentObjectID = GlobalPayments.GetNextNewID
                    .RelatedParentObjectCode = pPayment.PaymentType
                    .RelatedParentObjectType = GetType(cPayment)
                End With
                processedFeeThumbnail.Add(tcasefee)
            End If
        Next
        For Each ffe As cFeeThumbnail In processedFeeThumbnail
            Me(-1).Fees.AddItem(ffe)
        Next
        processedFeeThumbnail.Clear()
    End Sub
    Public Sub RemoveRelatedFeesByPayment(ByVal pPayment As cPayment)
        Me(-1).Fees.RemoveRelatedFees(pPayment)
    End Sub

    ''' <summary>
    ''' Throws if the case ID is not held. The Refactor and user-cap handlers are detached before
    ''' the entry is removed and disposed.
    ''' </summary>
    Public Sub RemoveCase(ByVal CaseID As Integer)
        Dim tFin As cCaseMasterFinancial = Me.Item(CaseID)
        RemoveHandler tFin.Refactor, AddressOf HandleRefactor
        RemoveHandler tFin.UserSetMaxAmountThrougUI, AddressOf HandleUserSet
        Me.Remove(tFin)
        tFin.Dispose()
    End Sub

    Protected Overrides Function GetKeyForItem(ByVal item As cCaseMasterFinancial) As Integer
        ' Entries are keyed by CaseID, so the non-case entry is reached as Me(-1) and each case ID
        ' can appear only once.
        Return item.CaseID
    End Function

    ''' <summary>
    ''' Adds a case only when its ID is not already present. The new entry gets the current payment
    ''' plan and bond-release flag, turns any overpaid interest into a payment, copies UseBonds, and
    ''' has its three events wired; each AddHandler follows a RemoveHandler so a handler is never
    ''' attached twice.
    ''' </summary>
    Public Sub AddCase(ByVal pcCase As cCase)
        If Not Me.ContainsKey(pcCase.CaseID) Then
            Dim tCaseMF As cCaseMasterFinancial = Nothing
            tCaseMF = New cCaseMasterFinancial(pcCase, Me.PaymentPlan, FromBondRelease)
            CheckForOverPaidInterest(tCaseMF)
            tCaseMF.UseBonds = UseBonds
            RemoveHandler tCaseMF.BondAmountUsed_Up, AddressOf HandleBondMoneyUsed
            AddHandler tCaseMF.BondAmountUsed_Up, AddressOf HandleBondMoneyUsed
            RemoveHandler tCaseMF.Refactor, AddressOf HandleRefactor
            AddHandler tCaseMF.Refactor, AddressOf HandleRefactor
            RemoveHandler tCaseMF.UserSetMaxAmountThrougUI, AddressOf HandleUserSet
            AddHandler tCaseMF.UserSetMaxAmountThrougUI, AddressOf HandleUserSet
            Me.Add(tCaseMF)
        End If
    End Sub

    ''' <summary>
    ''' On a duplicate case ID the held entry is returned and the given one is neither added nor
    ''' wired, so callers should use the returned object. Overpaid interest is checked only after
    ''' the entry is in the collection.
    ''' </summary>
    Public Function AddItem(ByVal pcCMF As cCaseMasterFinancial) As cCaseMasterFinancial
        If Not Me.ContainsKey(pcCMF.CaseID) Then
            RemoveHandler pcCMF.BondAmountUsed_Up, AddressOf HandleBondMoneyUsed
            AddHandler pcCMF.BondAmountUsed_Up, AddressOf HandleBondMoneyUsed
            RemoveHandler pcCMF.Refactor, AddressOf HandleRefactor
            AddHandler pcCMF.Refactor, AddressOf HandleRefactor
            RemoveHandler pcCMF.UserSetMaxAmountThrougUI, AddressOf HandleUserSet
            AddHandler pcCMF.UserSetMaxAmountThrougUI, AddressOf HandleUserSet
            If Not Me.Contains(pcCMF.CaseID) Then Me.Add(pcCMF)
            CheckForOverPaidInterest(pcCMF)
            Return pcCMF
        Else
            Return Me.Item(pcCMF.CaseID)
        End If
    End Function
    '------------------------------------------------------------------------------------------------------------
    Public Function MaxAmountByPaymentType(ByVal pcPaymentType As cPaymentType) As Decimal
        Dim tAmount As Decimal = 0
        For Each cf As cCaseMasterFinancial In Me
            tAmount += cf.MaxAmountByPaymentType(pcPaymentType)
        Next
        Return tAmount
    End Function
    ''' <summary>
    ''' Recomputes the whole receipt. Derived non-case fees are cleared first; payments are then
    ''' spread and related fees added in a loop that repeats while interest accruals change; finally
    ''' leftover money is classified and turned into refund or overage fees before Update is raised.
    ''' </summary>
    Public Sub ApplyPayments(ByVal pGlobals As cGlobal, Optional ByVal pbAddRelatedFees As Boolean = True, Optional ByVal pbRecursivelyCalled As Boolean = False, Optional ByVal frombondrelease As Boolean = False)
        If Not Me.IsReadOnly Then
            'reset conundrums
            ResetConundrum()
            ' Fee-linked related fees are removed here and rebuilt by AddRelatedFeesPerFee, while
            ' payment-linked ones are kept; refund and overage fees are deleted so
            ' MakeRefundOverageFees can rebuild them from current balances.
            RemoveNonPaymentRelatedFees()
            DeleteRefundOverageFees(pGlobals)
            Dim recheckForInterestChanges = True
            ' CheckForInterestAccrualChange returns true only after swapping an interest payment,
            ' which changes the pool, so the distribution runs again with the new payment.
            While recheckForInterestChanges
                If Me.GlobalPayments IsNot Nothing Then
                    CheckToAddPaymentPlanServiceFee(pGlobals)
                    ApplyPaymentsToCMFs(pGlobals, frombondrelease)
                    AddRelatedFeesPerFee(pGlobals, frombondrelease)
                End If
                recheckForInterestChanges = CheckForInterestAccrualChange()
            End While
            ' Order matters: DetermineChange fills Change, DetermineRefundOverage reads balance
            ' minus change to decide what is left, and MakeRefundOverageFees reads the Refund and
            ' Overage values those two set.
            DetermineChange()
            DetermineRefundOverage(pGlobals)
            MakeRefundOverageFees(pGlobals)
            RaiseEvent Update()
        End If
    End Sub
    ''' <summary>
    ''' For a real case, each fee whose interest paid exceeds interest accrued yields an
    ''' INTEREST-type payment built from the fee's overpaid interest disbursements, and that payment
    ''' joins the pool so the surplus becomes money the receipt can apply.
    ''' </summary>
    Private Sub CheckForOverPaidInterest(ByVal cmf As cCaseMasterFinancial)
        If cmf.CaseID > 0 Then
            For Each fthumb In cmf.Fees
                If fthumb.InterestPaid > fthumb.InterestAccrued Then
                    Dim pmt As New cPayment(fthumb.CaseFee, fthumb.CaseFee.ListOfInterestDisbursementsOverpaid, fthumb.CaseFee.GlobalClass.PaymentTypes.GetByPaymentType("INTEREST").PaymentTypeID, 0, "")
                    GlobalPayments.AddItem(pmt)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Records each interest-bearing fee's current applied amount as the baseline that
    ''' CheckForInterestAccrualChange later compares against.
    ''' </summary>
    Private Sub SetAmountAppliedToInterestFees()
        For Each Caze As cCaseMasterFinancial In Me
            If Caze.CaseID > 0 Then
                For Each fthumb In Caze.Fees
                    If fthumb.CaseFee IsNot Nothing Then
                        If fthumb.CaseFee.CaseFeeInterests.Count() > 0 Then
                            Caze.AddAmountAplliedToInterestFees(fthumb.CaseFee.CaseFeeID, fthumb.AmountApplied)
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' With no cashier date on the transaction (the Date default) there is nothing to compare and
    ''' false is returned. For each interest-bearing fee with accruals after that date whose applied
    ''' amount has moved from the recorded baseline, accruals are adjusted by the difference from
    ''' the cashier date onward, the baseline is updated and the thumbnail refreshed. Example:
    ''' baseline 50, now 80, adjusts accruals by -30.
    ''' </summary>
    Private Function CheckForInterestAccrualChange() As Boolean
        Dim haschanges As Boolean
        haschanges = False
        If TransactionCashierDate = Nothing Then
            Return False
        Else
            Dim interestPayment As cPayment = Nothing
            Dim newinterestPayment As cPayment = Nothing
            For Each Caze As cCaseMasterFinancial In Me
                If Caze.CaseID > 0 Then
                    For Each fthumb In Caze.Fees
                        If fthumb.CaseFee IsNot Nothing Then
                            If fthumb.CaseFee.CaseFeeInterests.HasInterestAccrualsAfterTransactionDate(TransactionCashierDate) Then
                                If Caze.AmountAppliedToInterestFees.ContainsKey(fthumb.CaseFeeID) Then
                                    If fthumb.AmountApplied <> Caze.AmountAppliedToInterestFees(fthumb.CaseFeeID) Then
                                        'adjust interestaccruals prior to totaling amount
                                        With fthumb.CaseFee
                                            .CaseFeeInterests.AdjustAccrualsPerPrincipal(Caze.AmountAppliedToInterestFees(fthumb.CaseFeeID) - fthumb.AmountApplied, TransactionCashierDate, Date.MaxValue)
                                        End With
                                        Caze.AmountAppliedToInterestFees(fthumb.CaseFeeID) = fthumb.AmountApplied
                                        ' An overpaid interest amount replaces any earlier
                                        ' interest payment for this fee with a newly built one;
                                        ' only this path reports a change, so a moved amount
                                        ' without overpayment does not restart the loop.
                                        If fthumb.CaseFee.InterestIsOverpaid Then
                                            fthumb.InterestAccrued = fthumb.CaseFee.InterestAccrued
                                            interestPayment = GlobalPayments.InterestPaymentByCaseFeeID(fthumb.CaseFeeID)
                                            If interestPayment IsNot Nothing Then
                                                'remove the interest payment for this fee from globalpayments
                                                GlobalPayments.Remove(interestPayment)
                                            End If
                                            newinterestPayment = New cPayment(fthumb.CaseFee, fthumb.CaseFee.ListOfInterestDisbursementsOverpaid, fthumb.CaseFee.GlobalClass.PaymentTypes.GetByPaymentType("INTEREST").PaymentTypeID, 0, "")
                                            If interestPayment IsNot Nothing Then interestPayment.Dispose()
                                            interestPayment = Nothing
                                            GlobalPayments.AddItem(newinterestPayment)
                                            haschanges = True
                                        End If
                                        fthumb.InterestAccrued = fthumb.CaseFee.InterestAccrued  'sets interestaccrued in the cfthumbnail to the updated accrued amount
                                        fthumb.RaiseTheUpdateControlEvent()
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If
            Next
            Return haschanges
        End If
    End Function
    ''' <summary>
    ''' Adds the payment plan type's service fee, at quantity 1, to the non-case entry; when that
    ''' fee ID is already present nothing is added, so repeated passes of the ApplyPayments loop do
    ''' not duplicate it.
    ''' </summary>
    Private Sub CheckToAddPaymentPlanServiceFee(ByVal pGlobals As cGlobal)
        If Me.PaymentPlan IsNot Nothing Then
            Dim ptype As cPaymentPlanType = Me.PaymentPlan.PaymentPlanTypeObject
            If ptype IsNot Nothing AndAlso ptype.ServiceFeeID > 0 Then
                Dim fee As cFee = pGlobals.Fees.GetByID(ptype.ServiceFeeID)
                If fee IsNot Nothing Then
                    If Not Me(-1) Is Nothing AndAlso Not Me(-1).Fees.ContainsFeeID(fee.FeeID) Then
                        fee.TempQuantity = 1
                        fee.ReCalculateTemps(0)
                        Dim tServiceFeeFeeThumb As New cFeeThumbnail(fee, -1, False)
                        tServiceFeeFeeThumb.CaseID = -1
                        Me(-1).AddNonCaseFee(tServiceFeeFeeThumb)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' One full distribution pass: every case and payment is reset, bond payments are dropped from
    ''' the pool unless bonds are in use or this is a bond release, case caps are set from the
    ''' payment plan, and the configured payment method spreads the pool.
    ''' </summary>
    Private Sub ApplyPaymentsToCMFs(ByVal pGlobals As cGlobal, Optional ByVal pFromBondRelease As Boolean = False)
        ResetCases()
        GlobalPayments.ResetPayments()
        If Not UseBonds AndAlso Not pFromBondRelease Then GlobalPayments.RemoveBondPayments()

        ' Taken once before distributing, so every case sees the same starting total.
        Dim totalAmount As Decimal = GlobalPayments.TotalPaymentAmountAvailable

        If Me.PaymentPlan IsNot Nothing Then
            For Each cf As cCaseMasterFinancial In Me
                ' Under a plan, each real case's cap comes from PaymentPlan.AmountToPay given the
                ' pool total less non-case fees and the user-set caps; unposted transactions keep
                ' their caps. Example: a pool of 200 with 25 in non-case fees passes 175 to the
                ' plan.
                If cf.CaseID > 0 AndAlso Mode <> ReceiptMode.UnpostedTransaction Then
                    cf.MaxAmountCanPayOnCaseFromPP(Me.PaymentPlan.AmountToPay(cf.CaseID, totalAmount - TotalNonCaseFees(), _userSetAmounts))
                    cf.MaxSet = True
                End If
            Next
        End If

        Select Case pGlobals.Settings.PaymentMethod
            Case cCourtSystemSettings.PaymentMethods.Original
                ' Original: each case runs through all of its fee priority levels, lowest to
                ' highest, calling ApplyPayments for each, before the next case starts.
                For Each cCase As cCaseMasterFinancial In Me
                    Dim tMin As Int32 = cCase.MinFeePaymentPriority
                    Dim tMax As Int32 = cCase.MaxFeePaymentPriority
                    For cnt As Int32 = tMin To tMax
                        cCase.TotalGlobalPaymentAmount = totalAmount
                        'make sure I pass in there is a transaction here
                        'do not want to apply payments by processing turn on one disbursement with one case, then the 2nd disbursement per the case so on others, they have to be done by the same priority group on all cases before moving on to the next priority
                        'one disbursement from every case for this payment priority...
                        cCase.ApplyPayments(GlobalPayments, pGlobals, cnt, Mode, Me.PaymentPlan, pFromBondRelease)
                    Next
                Next
            Case cCourtSystemSettings.PaymentMethods.ProRata
                ' ProRata hands the whole collection to ProRataCollection, which the Using block
                ' disposes once it has applied the payments.
                Using lprocessor As New ProRataCollection(Me, If(Me.PaymentPlan IsNot Nothing, Me.PaymentPlan.PaymentPlanID, 0), pGlobals, Mode)
                    lprocessor.ApplyPayments(pGlobals, pFromBondRelease)
                End Using
            Case cCourtSystemSettings.PaymentMethods.ByPriority
                ' ByPriority: same loop shape as Original, but each level goes through
                ' ApplyPayments2, and the total is set once per case rather than once per level.
                For Each cCase As cCaseMasterFinancial In Me
                    cCase.TotalGlobalPaymentAmount = totalAmount
                    Dim tMin As Int32 = cCase.MinFeePaymentPriority
                    Dim tMax As Int32 = cCase.MaxFeePaymentPriority
                    For cnt As Int32 = tMin To tMax
                        'modifications for proper disbursement priority handling, make sure I pass in there is a transaction here
                        'only want to process one disbursement on one case and then move to next case and its disbursement
                        'process all disbursements on case one and then move to next case and process its disbursements
                        cCase.ApplyPayments2(GlobalPayments, pGlobals, cnt, Mode, Me.PaymentPlan, pFromBondRelease)
                    Next
                Next
        End Select
        ' Whenever a plan is attached, a second pass follows with no plan and no bond-release
        ' flag, using the same payment method.
        ApplyPaymentsToCMFsOutsideOfPaymentPlan(pGlobals)
    End Sub
    ''' <summary>
    ''' Runs only under a payment plan. Passing Nothing for the plan leaves the cases without the
    ''' plan's per-case limits for this pass; in Original mode each case also refreshes its control,
    ''' and ProRata is built with plan ID 0.
    ''' </summary>
    Private Sub ApplyPaymentsToCMFsOutsideOfPaymentPlan(ByVal pGlobals As cGlobal)
        If Me.PaymentPlan IsNot Nothing Then
            Select Case pGlobals.Settings.PaymentMethod
                Case cCourtSystemSettings.PaymentMethods.Original
                    For Each cCase As cCaseMasterFinancial In Me
                        Dim tMin As Int32 = cCase.MinFeePaymentPriority
                        Dim tMax As Int32 = cCase.MaxFeePaymentPriority
                        For cnt As Int32 = tMin To tMax
                            cCase.ApplyPayments(GlobalPayments, pGlobals, cnt, Mode, Nothing, False)
                        Next
                        cCase.UpdateControl()
                    Next
                Case cCourtSystemSettings.PaymentMethods.ProRata
                    Using lprocessor As New ProRataCollection(Me, 0, pGlobals, Mode)
                        lprocessor.ApplyPayments(pGlobals, False)
                    End Using
                Case cCourtSystemSettings.PaymentMethods.ByPriority
                    For Each cCase As cCaseMasterFinancial In Me
                        Dim tMin As Int32 = cCase.MinFeePaymentPriority
                        Dim tMax As Int32 = cCase.MaxFeePaymentPriority
                        For cnt As Int32 = tMin To tMax
                            cCase.ApplyPayments2(GlobalPayments, pGlobals, cnt, Mode, Nothing, False)
                        Next
                    Next
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Linear scan by CaseID; it answers the same question as the keyed Contains but walks every
    ''' entry.
    ''' </summary>
    Public Function ContainsKey(ByVal piCaseID As Integer) As Boolean
        For Each cCase As cCaseMasterFinancial In Me
            If cCase.CaseID = piCaseID Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Candidates are collected into a list first so that removal does not run while
    ''' Me(-1).Fees is being enumerated. In batch modes each removed fee's amount goes back from
    ''' NonCase to the parent case's cap, which reverses AddRelatedFeesPerCaseFee; a parent case
    ''' no longer on the receipt has no cap to give back.
    ''' </summary>
    Private Sub RemoveAllRelatedFees()
        Dim tFeeThumbs As New List(Of cFeeThumbnail)
        For Each fthumb As cFeeThumbnail In Me(-1).Fees
            ' Every related fee counts here, whatever its parent type: payment, case fee or
            ' anything else.
            If fthumb.RelatedParentObjectType IsNot Nothing Then
                tFeeThumbs.Add(fthumb)
            End If
        Next
        For Each fthumb As cFeeThumbnail In tFeeThumbs
            If (Mode = ReceiptMode.BatchTransaction OrElse Mode = ReceiptMode.EditBatchTransaction) AndAlso Me.ContainsKey(fthumb.RelatedParentObjectCaseID) Then
                Me.Item(fthumb.RelatedParentObjectCaseID).MaxAmountCanPayOnCaseSilent += fthumb.EffectiveTotalFee
                Me.Item(fthumb.RelatedParentObjectCaseID).NonCase -= fthumb.EffectiveTotalFee
            End If
            fthumb.RaiseTheRemoveMeEvent(True)
            fthumb.Dispose()
        Next
        tFeeThumbs.Clear()
    End Sub
    ''' <summary>
    ''' Same removal as RemoveAllRelatedFees, but fees whose parent is a payment are kept, so fees
    ''' raised by a payment type survive the rebuild that ApplyPayments starts with.
    ''' </summary>
    Private Sub RemoveNonPaymentRelatedFees()
        Dim tFeeThumbs As New List(Of cFeeThumbnail)
        For Each fthumb As cFeeThumbnail In Me(-1).Fees
            If fthumb.RelatedParentObjectType IsNot Nothing AndAlso fthumb.RelatedParentObjectType IsNot GetType(cPayment) Then
                tFeeThumbs.Add(fthumb)
            End If
        Next
        For Each fthumb As cFeeThumbnail In tFeeThumbs
            If (Mode = ReceiptMode.BatchTransaction OrElse Mode = ReceiptMode.EditBatchTransaction) AndAlso Me.ContainsKey(fthumb.RelatedParentObjectCaseID) Then
                Me.Item(fthumb.RelatedParentObjectCaseID).MaxAmountCanPayOnCaseSilent += fthumb.EffectiveTotalFee
                Me.Item(fthumb.RelatedParentObjectCaseID).NonCase -= fthumb.EffectiveTotalFee
            End If
            fthumb.RaiseTheRemoveMeEvent(True)
            fthumb.Dispose()
        Next
        tFeeThumbs.Clear()
    End Sub
    ''' <summary>
    ''' Used between rounds of AddRelatedFeesPerFee. It drops fee-linked non-case fees whose parent
    ''' case has left the receipt, whose parent case fee is no longer on it, or whose parent fee now
    ''' carries a conundrum message, and returns their amounts to the parent case's cap in batch
    ''' modes.
    ''' </summary>
    Private Sub RemoveRelatedFeesForFeesNoLongerOnReceiptANDConundrumRelatedFees()
        Dim tFeeThumbs As New List(Of cFeeThumbnail)
        For Each fthumb As cFeeThumbnail In Me(-1).Fees
            If fthumb.RelatedParentObjectType Is GetType(cFeeThumbnail) Then
                If Me.ContainsKey(fthumb.RelatedParentObjectCaseID) Then
                    If Not Me.Item(fthumb.RelatedParentObjectCaseID).Fees.ContainsCaseFeeID(fthumb.RelatedParentObjectID) Then
                        tFeeThumbs.Add(fthumb)
                    Else
                        If Not String.IsNullOrEmpty(Me.Item(fthumb.RelatedParentObjectCaseID).Fees.Item(fthumb.RelatedParentObjectID).Conundrum) Then
                            tFeeThumbs.Add(fthumb)
                        End If
                    End If
                Else
                    tFeeThumbs.Add(fthumb)
                End If
            End If
        Next
        For Each fthumb As cFeeThumbnail In tFeeThumbs
            If (Mode = ReceiptMode.BatchTransaction OrElse Mode = ReceiptMode.EditBatchTransaction) AndAlso Me.ContainsKey(fthumb.RelatedParentObjectCaseID) Then
                Me.Item(fthumb.RelatedParentObjectCaseID).MaxAmountCanPayOnCaseSilent += fthumb.EffectiveTotalFee
                Me.Item(fthumb.RelatedParentObjectCaseID).NonCase -= fthumb.EffectiveTotalFee
            End If
            fthumb.RaiseTheRemoveMeEvent(True)
            fthumb.Dispose()
        Next
        tFeeThumbs.Clear()
    End Sub
    ''' <summary>
    ''' Each round adds at most one related fee, then clears stale related fees and redistributes
    ''' the payments; it stops on the first round that adds nothing.
    ''' </summary>
    Private Sub AddRelatedFeesPerFee(ByVal pGlobals As cGlobal, ByVal pfrombondrelease As Boolean)
        While AddRelatedFeesPerCaseFee(pGlobals) = True
            'when we add related fees, then we have to redo the payments because the payment priority may change...
            RemoveRelatedFeesForFeesNoLongerOnReceiptANDConundrumRelatedFees()
            ApplyPaymentsToCMFs(pGlobals, pfrombondrelease)
        End While
    End Sub
    ''' <summary>
    ''' Finds the first case fee that should raise a related non-case fee, builds it, and reports
    ''' whether one was added. Before adding, it checks whether the money applied from the parent
    ''' fee onward and the case's pool total can cover the new fee, and writes a conundrum message
    ''' on the parent fee when neither can.
    ''' </summary>
    Private Function AddRelatedFeesPerCaseFee(ByVal pGlobals As cGlobal) As Boolean
        Dim lbAdded As Boolean = False
        Dim tFeesToAdd As New List(Of cFeeThumbnail)
        Dim amounttovalidate As Decimal = 0
        For Each cCase As cCaseMasterFinancial In Me
            For Each Fee As cFeeThumbnail In cCase.Fees
                'by principle, we get the scenario here where fees exist having effectivebalance >0 and amount applied <= 0...
                'the reapplied money will cover = these fees, effectively, the relatedfees should be added because they are still unpaid.
                If Fee.EffectiveAmountOutstanding > 0 AndAlso Fee.AmountApplied > 0 AndAlso String.IsNullOrEmpty(Fee.Conundrum) Then
                    Dim rFees() As cRelatedFee = pGlobals.RelatedFees.GetRelatedFeesByFeeID(Fee.FeeID, cCase.CourtTypeID)
                    For Each rFee As cRelatedFee In rFees
                        ' A service fee waived on the parent fee is never added for it.
                        If Fee.WaivedFees.Contains(rFee.ServiceFeeID) Then Continue For
                        If Me(-1).Fees.ShouldAddRelatedFee(rFee, Fee, tFeesToAdd.ToArray) Then
                            Dim dFee As cFee = pGlobals.Fees.GetByFeeID(rFee.ServiceFeeID)
                            dFee.TempQuantity = 1
                            dFee.ReCalculateTemps(0)
                            Dim tcasefee As New cFeeThumbnail(dFee, -1, False)
                            With tcasefee
                                .RelatedParentObjectCaseID = Fee.CaseID
                                .RelatedParentObjectID = Fee.CaseFeeID
                                .RelatedParentObjectCode = Fee.FeeCode
                                .RelatedParentObjectType = GetType(cFeeThumbnail)
                                .CaseID = Fee.CaseID
                            End With
                            ' In batch modes the new fee's amount moves from the parent case's cap
                            ' into its NonCase total; each Remove method reverses this when the
                            ' fee is taken away.
                            If Mode = ReceiptMode.BatchTransaction OrElse Mode = ReceiptMode.EditBatchTransaction Then
                                cCase.MaxAmountCanPayOnCaseSilent -= tcasefee.EffectiveTotalFee
                                cCase.NonCase += tcasefee.EffectiveTotalFee
                            End If
                            amounttovalidate = TotalAppliedToThisFeeAndTheOnesAfter(tcasefee.EffectiveTotalFee, Fee)
                            ' Example: a related fee of 10, where the parent and later fees have 4
                            ' and 5 applied (9 in all) and the case's pool total is 8, sets a
                            ' conundrum; with a pool total of 12 it does not. The fee is added
                            ' either way.
                            If tcasefee.EffectiveTotalFee > amounttovalidate AndAlso tcasefee.EffectiveTotalFee > cCase.TotalGlobalPaymentAmount Then
                                If Fee.Conundrum Is Nothing Then
                                    Fee.Conundrum = "The CashierRestitutionAlone setting is currently set, so only restitution payments tied to the case(s) will be assessed."
                                    Fee.Conundrum = Fee.Conundrum & vbCrLf & String.Format("FeeCode {0} contains a related fee of ${1}.  You did not provide enough payments to handle the non-case fee.  Please add an extra payment of ${1} in order for the non-case fee to be assessed.", tcasefee.RelatedParentObjectCode, tcasefee.EffectiveTotalFee)
                                Else
                                    Fee.Conundrum = String.Format("FeeCode {0} contains a related fee of ${1}.  You did not provide enough payments to handle the non-case fee.  Please add an extra payment of ${1} in order for the non-case fee to be assessed.", tcasefee.RelatedParentObjectCode, tcasefee.EffectiveTotalFee)
                                End If
                            End If
                            tFeesToAdd.Add(tcasefee)
                            lbAdded = True
                        End If
                        ' These three exits leave all loops after the first addition, so each call
                        ' adds at most one fee.
                        If lbAdded Then Exit For
                    Next
                    Array.Clear(rFees, 0, rFees.Length)
                    Array.Resize(rFees, 0)
                    rFees = Nothing
                    rFees = Nothing
                End If
                If lbAdded Then Exit For
            Next
            If lbAdded Then Exit For
        Next
        For Each ffe As cFeeThumbnail In tFeesToAdd
            Me(-1).AddNonCaseFee(ffe)
        Next
        tFeesToAdd.Clear()
        Return lbAdded
    End Function

    'Tests the amount left after current fee's fees disbursements are added.
    Private Function TotalAppliedToThisFeeAndTheOnesAfter(ByVal amountToValidate As Decimal, ByVal pfeeThumb As cFeeThumbnail) As Decimal
        ' Walks cases in collection order and their fees, starting at the given thumbnail (matched
        ' by reference), summing AmountApplied. The inner loop stops once the sum passes
        ' amountToValidate, but later cases are still entered. Example: amounts 4, 5, 3 from the
        ' parent onward with a target of 10 give 4, 9, 12, and stop at 12. If the thumbnail is
        ' never found the result is 0.
        Dim fthumbFound As Boolean = False
        Dim amountAppliedAfterTHisFee As Decimal = 0
        For Each cCase As cCaseMasterFinancial In Me
            For Each Fee As cFeeThumbnail In cCase.Fees
                If Not fthumbFound Then
                    fthumbFound = Fee Is pfeeThumb
                End If
                If fthumbFound Then
                    amountAppliedAfterTHisFee += Fee.AmountApplied
                    If amountAppliedAfterTHisFee > amountToValidate Then
                        Exit For
                    End If
                End If
            Next
        Next

        Return amountAppliedAfterTHisFee
    End Function

    ''' <summary>
    ''' Returns false without work when related fees are not wanted or the pool is empty. Otherwise
    ''' it collects fee-linked non-case fees whose parent case fee has nothing applied and has
    ''' service fees configured, removes and disposes them, and in batch modes returns each amount
    ''' to the parent case's cap.
    ''' </summary>
    Private Function RemoveRelatedFeesPerCaseFee(ByVal pGlobals As cGlobal, ByVal pbAddRelatedFees As Boolean) As Boolean
        Dim lbRemoved As Boolean = False
        If Not pbAddRelatedFees OrElse GlobalPayments.Count = 0 Then Return False
        Dim relatedFeesToRemove As New List(Of cFeeThumbnail)
        Dim ServiceFeeIDs As List(Of Int32) = Nothing
        Dim processedFeeThumbs As New List(Of cFeeThumbnail)
        For Each cCase As cCaseMasterFinancial In Me
            If cCase.CaseID <> -1 Then
                For Each Fee As cFeeThumbnail In cCase.Fees
                    If Fee.AmountApplied = 0 Then
                        ServiceFeeIDs = pGlobals.RelatedFees.GetServiceFeeIDs(Fee.FeeID)
                        If ServiceFeeIDs.Count > 0 Then
                            For Each ffee As cFeeThumbnail In Me(-1).Fees
                                If ffee.RelatedParentObjectID = Fee.CaseFeeID AndAlso ffee.RelatedParentObjectCaseID = Fee.CaseID AndAlso ffee.RelatedParentObjectType Is GetType(cFeeThumbnail) Then
                                    relatedFeesToRemove.Add(ffee)
                                End If
                            Next
                        End If
                    End If
                Next
            End If
        Next
        For Each ffee As cFeeThumbnail In relatedFeesToRemove
            ffee.RaiseTheRemoveMeEvent(True)
            ' Taken out of the non-case fees by its CaseFeeID.
            Me(-1).Fees.Remove(ffee.CaseFeeID)
            If ffee.RelatedParentObjectCaseID > 0 AndAlso (Mode = ReceiptMode.BatchTransaction OrElse Mode = ReceiptMode.EditBatchTransaction) Then
                Me.Item(ffee.RelatedParentObjectCaseID).MaxAmountCanPayOnCaseSilent += ffee.EffectiveTotalFee
                Me.Item(ffee.RelatedParentObjectCaseID).NonCase -= ffee.EffectiveTotalFee
            End If
            ffee.Dispose()
            lbRemoved = True
        Next
        relatedFeesToRemove.Clear()
        If ServiceFeeIDs IsNot Nothing Then ServiceFeeIDs.Clear()
        Return lbRemoved
    End Function
    ''' <summary>
    ''' Returns without work when no non-case entry exists. It only raises the remove event on each
    ''' fee-linked non-case fee of the given case; this method does not take them out of the
    ''' collection itself.
    ''' </summary>
    Private Sub RemoveRelatedFeesForCasePerCaseFee(ByVal pGlobals As cGlobal, ByVal pCaseID As Integer)
        If Not Me.Contains(-1) Then Exit Sub
        Dim tFeesToRemove As New List(Of cFeeThumbnail)
        Dim feesnotOnReceipt As New List(Of cFeeThumbnail)
        For Each FeeThumb As cFeeThumbnail In Me(-1).Fees
            If FeeThumb.RelatedParentObjectCaseID = pCaseID AndAlso FeeThumb.RelatedParentObjectType Is GetType(cFeeThumbnail) Then
                tFeesToRemove.Add(FeeThumb)
            End If
        Next
        For Each ffee As cFeeThumbnail In tFeesToRemove
            ffee.RaiseTheRemoveMeEvent(True)
        Next
        tFeesToRemove.Clear()
    End Sub
    Private Sub AddPaymentsForInterestReductions()
        'if interest fees are overpaid then the balances are negative and cause the rest of the logic to go astray
        'so we add payments for these overpayments
        Dim paytypeid As Int32 = 0
        ' Each overpaid interest fee gets its own INTEREST payment built from its overpaid
        ' disbursements.
        For Each Caze As cCaseMasterFinancial In Me
            If Caze.CaseID > 0 Then
                For Each fthumb In Caze.Fees
                    If fthumb.CaseFee IsNot Nothing Then
                        If fthumb.CaseFee.InterestIsOverpaid Then
                            paytypeid = fthumb.CaseFee.GlobalClass.PaymentTypes.GetByPaymentType("INTEREST").PaymentTypeID
                            Dim pmt As New cPayment(fthumb.CaseFee, fthumb.CaseFee.ListOfInterestDisbursementsOverpaid, paytypeid, 0, "")
                            GlobalPayments.Add(pmt)
                        End If
                    End If
                Next
            End If
        Next
    End Sub
    ''' <summary>
    ''' Removes and disposes INTEREST payments that have no stored ID (RealPaymentID &lt;= 0); they
    ''' are collected first so removal does not disturb the enumeration. The type comparison is
    ''' case-sensitive.
    ''' </summary>
    Private Sub RemovePaymentsForInterestReductions()
        Dim tList As New List(Of cPayment)
        For Each pmt As cPayment In GlobalPayments
            If pmt.PaymentType = "INTEREST" AndAlso pmt.RealPaymentID <= 0 Then
                tList.Add(pmt)
            End If
        Next
        For Each pmt As cPayment In tList
            GlobalPayments.Remove(pmt)
            pmt.Dispose()
        Next
    End Sub
    '---------------------------------------------------------------------------------------------
    Private Sub MakeRefundOverageFees(ByVal Globals As cGlobal)
        ' Turns each payment's Refund and Overage into non-case refund and overage fees, then pays
        ' those fees from the same payments. Bond payments are skipped. When a fee ID is already
        ' on the non-case entry its base amount grows instead of a second thumbnail being added;
        ' the two ID lists limit the final application pass to fee IDs created in this call.
        If GlobalPayments Is Nothing Then Exit Sub
        Dim cThumb As cFeeThumbnail = Nothing
        Dim lfeeRemovableDueToAdditionalPayment As cFee = Nothing
        Dim refundFeeIdList As New List(Of Int32)
        Dim overageFeeIdList As New List(Of Int32)
        Dim tFinancial As cCaseMasterFinancial = Me(-1)
        For Each cPayment As cPayment In GlobalPayments
            If String.Compare(cPayment.PaymentType, "BOND", True) <> 0 Then
                If cPayment.Refund > 0 AndAlso Not cPayment.DoNotApply Then
                    Dim tpayType As cPaymentType = Globals.PaymentTypes.GetByPaymentTypeID(cPayment.PaymentTypeID)
                    ' The refund fee comes from the payment type first, then from the first court
                    ' type without throwing, and lastly, when change is applied as refund, from
                    ' the CHECK payment type's refund fee.
                    If tpayType.RefundFeeID > 0 Then
                        lfeeRemovableDueToAdditionalPayment = Globals.Fees.GetByFeeID(tpayType.RefundFeeID)
                    Else
                        lfeeRemovableDueToAdditionalPayment = DetermineRefundFeeByCourtType(Globals, False)
                    End If
                    If lfeeRemovableDueToAdditionalPayment Is Nothing AndAlso Me.ApplyChangeAsRefund Then 'this is if apply change as refund and is cash
                        tpayType = Globals.PaymentTypes.GetByPaymentType("CHECK")
                        lfeeRemovableDueToAdditionalPayment = Globals.Fees.GetByFeeID(tpayType.RefundFeeID)
                    End If
                    If Not tFinancial.Fees.ContainsFeeID(lfeeRemovableDueToAdditionalPayment.FeeID) Then
                        Select Case Mode
                            ' Batch and unposted modes build one fee per case with unused cap, not
                            ' one per payment. A gap of at least OverageAmount becomes a CHECK
                            ' refund fee; a smaller gap becomes a CHECK overage fee, and that
                            ' amount also moves from this payment's Refund to its Overage. Example
                            ' with OverageAmount 5: cap 100 and applied 97 gives an overage fee of
                            ' 3 and Refund down by 3; cap 100 and applied 80 gives a refund fee of
                            ' 20.
                            Case ReceiptMode.BatchTransaction, ReceiptMode.EditBatchTransaction, ReceiptMode.UnpostedTransaction
                                'Can allow payment for less than full but have other fees to pay and apply refunds, etc...
                                cPayment.AllowRefundAndOverage = True
                                For Each cCase As cCaseMasterFinancial In Me
                                    If cCase.MaxAmountCanPayOnCase > cCase.TotalApplied Then
                                        If cCase.MaxAmountCanPayOnCase - cCase.TotalApplied >= Globals.Settings.OverageAmount Then
                                            lfeeRemovableDueToAdditionalPayment = Globals.Fees.GetByFeeID(Globals.PaymentTypes.GetByPaymentType("CHECK").RefundFeeID)
                                            refundFeeIdList.Add(lfeeRemovableDueToAdditionalPayment.FeeID)
                                        Else
                                            lfeeRemovableDueToAdditionalPayment = Globals.Fees.GetByFeeID(Globals.PaymentTypes.GetByPaymentType("CHECK").OverageFeeID)
                                            overageFeeIdList.Add(lfeeRemovableDueToAdditionalPayment.FeeID)
                                            cPayment.Overage += cCase.MaxAmountCanPayOnCase - cCase.TotalApplied
                                            cPayment.Refund -= (cCase.MaxAmountCanPayOnCase - cCase.TotalApplied)
                                        End If
                                        ' The same cFee object is fetched again for other cases
                                        ' and payments, so its temporary values are reset before
                                        ' and after each thumbnail is built from them.
                                        lfeeRemovableDueToAdditionalPayment.ResetTemps()
                                        lfeeRemovableDueToAdditionalPayment.TempQuantity = 1
                                        lfeeRemovableDueToAdditionalPayment.TempFeeBaseAmount = cCase.MaxAmountCanPayOnCase - cCase.TotalApplied
                                        lfeeRemovableDueToAdditionalPayment.ReCalculateTemps(0)
                                        cThumb = New cFeeThumbnail(lfeeRemovableDueToAdditionalPayment, -1, True)
                                        cThumb.CaseID = cCase.CaseID
                                        cThumb.RefundInfo = cCase.RefundInfo
                                        cThumb.DisableControl = True
                                        tFinancial.Fees.AddItem(cThumb)
                                        lfeeRemovableDueToAdditionalPayment.ResetTemps()
                                    End If
                                Next
                            ' Other modes add a single refund fee sized to this payment's Refund.
                            Case Else
                                refundFeeIdList.Add(lfeeRemovableDueToAdditionalPayment.FeeID)
                                lfeeRemovableDueToAdditionalPayment.ResetTemps()
                                lfeeRemovableDueToAdditionalPayment.TempQuantity = 1
                                lfeeRemovableDueToAdditionalPayment.TempFeeBaseAmount = cPayment.Refund
                                lfeeRemovableDueToAdditionalPayment.ReCalculateTemps(0)
                                cThumb = New cFeeThumbnail(lfeeRemovableDueToAdditionalPayment, -1, True)
                                cThumb.DisableControl = True
                                tFinancial.Fees.AddItem(cThumb)
                                lfeeRemovableDueToAdditionalPayment.ResetTemps()
                        End Select
                    Else
                        ' The fee is already present: its base amount grows by this payment's
                        ' refund.
                        cThumb = tFinancial.Fees.GetByFeeID(lfeeRemovableDueToAdditionalPayment.FeeID)
                        cThumb.ChangeFeeBaseAmount(cThumb.FeeBaseAmount + cPayment.Refund, Globals, True)
                    End If
                    ' An escrow account on the payment is copied to the thumbnail just created or
                    ' updated.
                    If cPayment.EscrowAccountID > 0 Then
                        cThumb.EscrowAccountID = cPayment.EscrowAccountID
                    End If
                End If
                ' In batch and unposted modes each payment stops here, so overage fees in those
                ' modes come only from the per-case gaps above.
                Select Case Mode
                    Case ReceiptMode.BatchTransaction, ReceiptMode.EditBatchTransaction, ReceiptMode.UnpostedTransaction
                        Continue For
                End Select
                ' The overage fee comes from the payment type, then from the first court type
                ' (which throws when none is configured), then from CHECK's overage fee when cash
                ' balances are applied as overage.
                If cPayment.Overage > 0 AndAlso Not cPayment.DoNotApply Then
                    Dim tpayType As cPaymentType = Globals.PaymentTypes.GetByPaymentTypeID(cPayment.PaymentTypeID)
                    If tpayType.OverageFeeID > 0 Then
                        lfeeRemovableDueToAdditionalPayment = Globals.Fees.GetByFeeID(tpayType.OverageFeeID)
                    Else
                        lfeeRemovableDueToAdditionalPayment = DetermineOverageFeeByCourtType(Globals)
                    End If
                    If lfeeRemovableDueToAdditionalPayment Is Nothing AndAlso _ApplyCashBalanceAsOverage Then
                        lfeeRemovableDueToAdditionalPayment = Globals.Fees.GetByFeeID(Globals.PaymentTypes.GetByPaymentType("CHECK").OverageFeeID)
                    End If
                    If Not tFinancial.Fees.ContainsFeeID(lfeeRemovableDueToAdditionalPayment.FeeID) Then
                        overageFeeIdList.Add(lfeeRemovableDueToAdditionalPayment.FeeID)
                        lfeeRemovableDueToAdditionalPayment.ResetTemps()
                        lfeeRemovableDueToAdditionalPayment.TempQuantity = 1
                        lfeeRemovableDueToAdditionalPayment.TempFeeBaseAmount = cPayment.Overage
                        lfeeRemovableDueToAdditionalPayment.ReCalculateTemps(0)
                        cThumb = New cFeeThumbnail(lfeeRemovableDueToAdditionalPayment, -1, True)
                        cThumb.DisableControl = True
                        tFinancial.Fees.AddItem(cThumb)
                        lfeeRemovableDueToAdditionalPayment.ResetTemps()
                    Else
                        cThumb = tFinancial.Fees.GetByFeeID(lfeeRemovableDueToAdditionalPayment.FeeID)
                        cThumb.ChangeFeeBaseAmount(cThumb.FeeBaseAmount + cPayment.Overage, Globals, True)
                    End If
                End If
            End If
        Next
        ' Final pass: each refund or overage fee created here is paid from every payment still
        ' holding refund or overage money, at the highest refund/overage priority, while the fee
        ' has a balance; whatever tAmtApplied holds after each call is added to the non-case
        ' entry's TotalApplied.
        Dim tAmtApplied As Decimal = 0
        For Each cThumb In tFinancial.Fees
            If refundFeeIdList.Contains(cThumb.FeeID) Then
                For Each cPayment As cPayment In GlobalPayments
                    If cThumb.Balance > 0 AndAlso cPayment.Refund > 0 AndAlso Not cPayment.DoNotApply Then
                        cThumb.ApplyPayment(cPayment, Globals, cPayment.Refund, MaxPaymentPriorityRefundOverage, tAmtApplied)
                        tFinancial.TotalApplied += tAmtApplied
                    End If
                Next
            End If
            If overageFeeIdList.Contains(cThumb.FeeID) Then
                For Each cPayment As cPayment In GlobalPayments
                    If cThumb.Balance > 0 AndAlso cPayment.Overage > 0 AndAlso Not cPayment.DoNotApply Then
                        cThumb.ApplyPayment(cPayment, Globals, cPayment.Overage, MaxPaymentPriorityRefundOverage, tAmtApplied)
                        tFinancial.TotalApplied += tAmtApplied
                    End If
                Next
            End If
        Next
    End Sub
    Private Function OverageFeeIDS(ByVal pglobals As cGlobal) As List(Of Int32)
        ' Distinct union of overage fee IDs named by payment types and listed by court types;
        ' OverageFeeCode matches non-case fees against it.
        Dim tOverageFeeIDs As New List(Of Int32)
        For Each ptype As cPaymentType In pglobals.PaymentTypes
            If ptype.OverageFeeID > 0 Then
                If Not tOverageFeeIDs.Contains(ptype.OverageFeeID) Then tOverageFeeIDs.Add(ptype.OverageFeeID)
            End If
        Next
        For Each ct As cCourtType In pglobals.CourtTypes
            For Each fid As Int32 In ct.AllOverageFeeIDs
                If Not tOverageFeeIDs.Contains(fid) Then tOverageFeeIDs.Add(fid)
            Next
        Next
        Return tOverageFeeIDs
    End Function
    Private Function RefundFeeIDS(ByVal pglobals As cGlobal) As List(Of Int32)
        ' Distinct union of refund fee IDs named by payment types and listed by court types;
        ' RefundFeeCode matches non-case fees against it.
        Dim tRefundFeeIDs As New List(Of Int32)
        For Each ptype As cPaymentType In pglobals.PaymentTypes
            If ptype.RefundFeeID > 0 Then
                If Not tRefundFeeIDs.Contains(ptype.RefundFeeID) Then tRefundFeeIDs.Add(ptype.RefundFeeID)
            End If
        Next
        For Each ct As cCourtType In pglobals.CourtTypes
            For Each fid As Int32 In ct.AllRefundFeeIDs
                If Not tRefundFeeIDs.Contains(fid) Then tRefundFeeIDs.Add(fid)
            Next
        Next
        Return tRefundFeeIDs
    End Function
    Private Function RefundOverageFeeIDs(ByVal pGlobals As cGlobal) As List(Of Int32)
        ' Refund and overage IDs together, used by DeleteRefundOverageFees to clear every such fee
        ' before a recompute.
        Dim removeFeeIds As New List(Of Int32)
        For Each ptype As cPaymentType In pGlobals.PaymentTypes
            If ptype.RefundFeeID > 0 Then
                If Not removeFeeIds.Contains(ptype.RefundFeeID) Then removeFeeIds.Add(ptype.RefundFeeID)
            End If
            If ptype.OverageFeeID > 0 Then
                If Not removeFeeIds.Contains(ptype.OverageFeeID) Then removeFeeIds.Add(ptype.OverageFeeID)
            End If
        Next
        For Each ct As cCourtType In pGlobals.CourtTypes
            For Each fid As Int32 In ct.AllRefundFeeIDs
                If Not removeFeeIds.Contains(fid) Then removeFeeIds.Add(fid)
            Next
            For Each fid As Int32 In ct.AllOverageFeeIDs
                If Not removeFeeIds.Contains(fid) Then removeFeeIds.Add(fid)
            Next
        Next
        Return removeFeeIds
    End Function
    Private Sub DeleteRefundOverageFees(ByVal pGlobals As cGlobal)
        Dim removeFeeIds As List(Of Int32) = RefundOverageFeeIDs(pGlobals)
        Dim cThumb As cFeeThumbnail = Nothing
        If Me.ContainsKey(-1) Then
            ' Walks indexes from the end, so removing an item never shifts one not yet visited.
            ' NonCaseFeeRemoved is raised before the thumbnail is disposed, letting listeners
            ' still read it.
            For nCount As Int32 = Me(-1).Fees.Count - 1 To 0 Step -1
                cThumb = Me(-1).Fees.ItemByIndex(nCount)
                If removeFeeIds.Contains(cThumb.FeeID) Then
                    Me(-1).Fees.RemoveItemByIndex(nCount)
                    RaiseEvent NonCaseFeeRemoved(cThumb, EventArgs.Empty)
                    cThumb.Dispose()
                End If
            Next
        End If
    End Sub
    'Must return the FIRST sorted CourtType by CourtTypeID after the NonCase CourtType!!!
    Private Function FirstCourtType(ByVal pglobals As cGlobal) As cCourtType
        ' Takes the court type of the second entry in insertion order when there are at least two
        ' entries and that court type is known; otherwise it falls back to the court type named
        ' noncase, compared trimmed and lower-case. Throws when neither resolves to a court type.
        Dim tReturn As cCourtType = Nothing
        Dim tCourtTypeID As Int32 = 0
        If Me.Count > 1 Then
            tCourtTypeID = Me.ElementAt(1).CourtTypeID
            If pglobals.CourtTypes.Contains(tCourtTypeID) Then
                tReturn = pglobals.CourtTypes.Item(tCourtTypeID)
                Return tReturn
            End If
        End If
        If tCourtTypeID <= 0 Then
            tCourtTypeID = pglobals.CourtTypes.Where(Function(x) x.CourtType.ToLower.Trim = "noncase").FirstOrDefault.CourtTypeID
        End If
        If pglobals.CourtTypes.Contains(tCourtTypeID) Then
            tReturn = pglobals.CourtTypes(tCourtTypeID)
        End If
        If tReturn Is Nothing Then
            Throw New Exception("Court type '" & "NONCASE" & "' does not exist!")
        End If
        Return tReturn
    End Function
    Private Function DetermineRefundFeeByCourtType(ByVal pglobals As cGlobal, Optional ThrowError As Boolean = True) As cFee
        'throw new exception if multiple choices, else get the fee that matches...
        Dim tReturn As cFee = Nothing
        ' Several refund fees leave the choice to pGlobals.SelectFeeFromList, one is used
        ' directly, and none throws unless ThrowError is False. The result is Nothing when the
        ' chosen ID is not in pGlobals.Fees.
        Dim tFeeID As Int32 = 0
        Dim tCourtType As cCourtType = FirstCourtType(pglobals)
        Dim alloverageFeeIds As List(Of Int32) = tCourtType.AllRefundFeeIDs
        If alloverageFeeIds.Count > 1 Then
            tFeeID = pglobals.SelectFeeFromList(alloverageFeeIds, False)
        ElseIf alloverageFeeIds.Count <= 0 Then
            If ThrowError Then
                Throw New Exception("No refund feeid is configured for courttype = " & tCourtType.CourtType)
            End If
        Else
            tFeeID = alloverageFeeIds(0)
        End If
        If pglobals.Fees.Contains(tFeeID) Then
            tReturn = pglobals.Fees(tFeeID)
        End If
        Return tReturn
    End Function
    Private Function DetermineOverageFeeByCourtType(ByVal pglobals As cGlobal) As cFee
        'throw new exception if multiple choices, else get the fee that matches...
        Dim tReturn As cFee = Nothing
        ' Same selection as for refunds, but an empty overage list always throws.
        Dim tFeeID As Int32 = 0
        Dim tCourtType As cCourtType = FirstCourtType(pglobals)
        Dim alloverageFeeIds As List(Of Int32) = tCourtType.AllOverageFeeIDs
        If alloverageFeeIds.Count > 1 Then
            tFeeID = pglobals.SelectFeeFromList(alloverageFeeIds, True)
        ElseIf alloverageFeeIds.Count <= 0 Then
            Throw New Exception("No overage feeid is configured for courttype = " & tCourtType.CourtType)
        Else
            tFeeID = alloverageFeeIds(0)
        End If
        If pglobals.Fees.Contains(tFeeID) Then
            tReturn = pglobals.Fees(tFeeID)
        End If
        Return tReturn
    End Function
    '---------------------------------------------------------------------------
    Private Function AddUpChange() As Decimal
        ' Sums Change on every payment without the ApplyChangeAsRefund check that TotalChange
        ' makes.
        Dim tChange As Decimal = 0
        For Each cPayment As cPayment In GlobalPayments
            tChange += cPayment.Change
        Next
        Return tChange
    End Function
    '---------------------------------------------------------------
    Private Sub RemoveBondPayments()
        GlobalPayments.RemoveBondPayments()
    End Sub
    Public Function MinPaymentPriority() As Int32
        ' Starts from 1000, so an empty collection, or one whose levels are all at or above 1000,
        ' returns 1000.
        Dim tReturn As Int32 = 1000
        Dim tMin As Int32 = 0
        For Each cf As cCaseMasterFinancial In Me
            tMin = cf.MinDisbPaymentPriority
            If tMin < tReturn Then tReturn = tMin
        Next
        Return tReturn
    End Function

    Public Function MaxPaymentPriority() As Int32
        ' Starts from 0, so an empty collection returns 0.
        Dim tReturn As Int32 = 0
        Dim tmax As Int32 = 0
        For Each cf As cCaseMasterFinancial In Me
            tmax = cf.MaxDisbPaymentPriority
            If tmax > tReturn Then tReturn = tmax
        Next
        Return tReturn
    End Function
    Public Function MaxPaymentPriorityRefundOverage() As Int32
        ' MakeRefundOverageFees applies refund and overage money at the level this returns.
        Dim tReturn As Int32 = 0
        Dim tmax As Int32 = 0
        For Each cf As cCaseMasterFinancial In Me
            tmax = cf.MaxDisbPaymentPriorityRefundOverage
            If tmax > tReturn Then tReturn = tmax
        Next
        Return tReturn
    End Function

    '----------------------------------------------------------------------
    Public Sub ResetCases()
        For Each cCase As cCaseMasterFinancial In Me
            cCase.ResetCase()
        Next
    End Sub
    '----------------------------------------------------------------------
    Public Sub ResetConundrum()
        For Each cCase As cCaseMasterFinancial In Me
            cCase.ResetConundrum()
        Next
    End Sub
    '----------------------------------------------------------------------
    Public Function TotalPaymentsUsed() As Decimal
        Dim tAmountUsed As Decimal = 0
        For Each cPay As cPayment In GlobalPayments
            tAmountUsed += cPay.AmountUsed
        Next
        Return tAmountUsed
    End Function
    Public Sub RemoveAllDisbursementPayments()
        For Each cCase As cCaseMasterFinancial In Me
            cCase.RemoveAllDisbursementPayments()
        Next
    End Sub

    Public Function ProblemMessage(ByVal globals As cGlobal) As StringBuilder
        ' Collects problem messages; the builder stays empty when no check fires. In order it
        ' checks for no money applied anywhere, unpaid non-case fees, unused payments, and
        ' balances lost for lack of a refund or overage fee, with blank lines between sections.
        Dim tMessage As New StringBuilder
        If Me.TotalPaidOnCaseWithOverageRefund = 0 Then tMessage.Append("There is no money applied to fees." & vbLf)
        'added condition to skip non case if nothing at all is applied
        If (Me(-1).TotalOutstanding(globals) - Me(-1).TotalPaidOnCase) <> 0 Then
            tMessage.AppendLine()
            tMessage.AppendLine()
            tMessage.Append("There is $" & Format(Me(-1).TotalBalance(globals), "N") & " worth of non-case fees that are unpaid." & vbLf)
            tMessage.Append("Non-case fees must be paid in full." & vbLf)
        End If
        If Me.PaymentNotUsed > 0 Then
            'add newline if this message follows the others above
            tMessage.AppendLine()
            tMessage.AppendLine()
            Dim tNumber As Int32 = Me.PaymentNotUsed
            If tNumber = 1 Then
                tMessage.Append("The following payment has not been used." & vbLf)
            Else
                tMessage.Append("The following payments have not been used." & vbLf)
            End If
            For Each cPayment As cPayment In GlobalPayments
                If cPayment.AmountUsed = 0 Then
                    tMessage.Append(cPayment.PaymentType & " payment of $" & cPayment.PaymentAmount & "." & vbLf)
                End If
            Next
            If tNumber = 1 Then
                tMessage.Append("Please delete this payment." & vbLf)
            Else
                tMessage.Append("Please delete these payments." & vbLf)
            End If
        End If
        If Me.TotalLostRefund > 0 Then
            tMessage.AppendLine()
            tMessage.AppendLine()
            For Each pmt As cPayment In GlobalPayments
                If pmt.LostMoneyDueToNoRefundFeeID > 0 Then
                    tMessage.AppendLine(String.Format("Payment of type {0} has a refund due but no refund fee can be found for this payment type.{1}", pmt.PaymentType, vbLf))
                End If
            Next
        End If
        If Me.TotalLostOverage > 0 Then
            tMessage.AppendLine()
            tMessage.AppendLine()
            For Each pmt As cPayment In GlobalPayments
                If pmt.LostMoneyDueToNoOverageFeeID > 0 Then
                    tMessage.AppendLine(String.Format("Payment of type {0} has an overage due but no overage fee can be found for this payment type.{1}", pmt.PaymentType, vbLf))
                End If
            Next
        End If
        Return tMessage
    End Function

    'set non case escrow deposit fees to the escrowaccountid of the check
    Public Sub SetEscrowAccountIDsOnNonCaseFees(ByVal escrowaccountID As Int32, ByVal thisglobalsclass As cGlobal)
        ' Only non-case fees that the court types mark as escrow deposit fees receive the account
        ' ID; nothing happens without a non-case entry.
        If Me.Contains(-1) Then
            For i As Int32 = 0 To Me(-1).Fees.Count - 1
                If thisglobalsclass.CourtTypes.IsEscrowDepositFee(Me(-1).Fees.ElementAt(i).FeeID) Then
                    Me(-1).Fees.ElementAt(i).EscrowAccountID = escrowaccountID
                End If
            Next
        End If
    End Sub
#Region "Dispose"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Cases are disposed and then cleared. Assigning Nothing to GlobalPayments goes through
        ' the property setter, which also calls DisposePayments on the pool after its Dispose and
        ' Clear. disposedValue is set on every call, whether or not disposing is true.
        If Not Me.disposedValue Then
            If disposing Then
                For Each cCase As cCaseMasterFinancial In Me
                    cCase.Dispose()
                Next
                Me.Clear()
                Me.GlobalPayments.Dispose()
                Me.GlobalPayments.Clear()
                Me.GlobalPayments = Nothing
                If Me.PaymentPlan IsNot Nothing AndAlso DisposePaymentPlan Then
                    Me.PaymentPlan.Dispose()
                    Me.PaymentPlan = Nothing
                End If
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Rebuilds the receipt from a saved transaction in three progress phases: case entries, fees
    ''' and payments, then links between non-case fees and the case fees that call for them. Mode
    ''' should be set beforehand, because the linking step moves amounts between case caps and
    ''' NonCase in edit-batch and existing-batch modes.
    ''' </summary>
    Public Sub LoadFromTransaction(ByVal pcTransaction As cTransaction, ByVal pGlobalCases As List(Of cCase))
        Dim tTransCase As cTransactionCase = Nothing
        Dim lCase As cCase = Nothing
        Dim lCaseFin As cCaseMasterFinancial = Nothing
        Dim tCounter As Int32 = 0
        Dim tMax As Int32 = 0
        Dim tGlobals As cGlobal = pcTransaction.GlobalClass
        Dim tDB As FENRIZA.SharedRemoting.FENRIZADataBase = pcTransaction._DB
        ' A transaction with a cashier date loads read-only, which turns ApplyPayments into a
        ' no-op.
        _ReadOnly = pcTransaction.CashierDate <> Date.MinValue
        Me.TransactionCashierDate = pcTransaction.CashierDate
        Me.PaymentPlan = pcTransaction.PaymentPlan
        tMax = pGlobalCases.Count
        tCounter = 0

        RaiseEvent RestartProgress("Opening Cases", tMax, 0)
        For Each pCase As cCase In pGlobalCases
            tCounter += 1
            RaiseEvent UpdateProgress(1)
            RaiseEvent UpdateMessage(String.Format("Adding case {0} of {1}", tCounter, tMax))
            If pCase IsNot Nothing Then
                'case must exist to apply payment so do not check here...
                If pCase.CaseID > 0 Then
                    Dim tFirstDefName As String = String.Empty
                    If pCase.FirstDefendantID > 0 AndAlso pCase.FirstDefendant IsNot Nothing Then
                        tFirstDefName = pCase.FirstDefendant.DisplayName
                    Else
                        tFirstDefName = "UNKNOWN"
                    End If
                    lCaseFin = New cCaseMasterFinancial(pCase.CaseID, pCase.CaseNumber, tFirstDefName, pCase.CourtTypeID, tGlobals)
                    lCaseFin.CollectionAmount = pCase.GeneralHeaderSendToCollectionAmount
                    lCaseFin.SentToCollectionDate = pCase.SentToCollectionDate
                    lCaseFin.PaymentPlanID = If(Me.PaymentPlan IsNot Nothing, Me.PaymentPlan.PaymentPlanID, 0)
                    ' A case already applied on this transaction gets its saved cap, portion and
                    ' flags back; one never applied takes its flags from the case's current fees
                    ' and state.
                    If pcTransaction.TransactionCases.ContainsCase(lCaseFin.CaseID) Then
                        'this case was applied; set flags, etc
                        tTransCase = pcTransaction.TransactionCases.GetByCaseID(lCaseFin.CaseID)
                        lCaseFin.MaxAmountCanPayOnCase = tTransCase.AppliedAmount
                        lCaseFin.Dismiss = tTransCase.Dismiss
                        lCaseFin.DismissVisible = tTransCase.DismissVisible
                        lCaseFin.PartialPayment = tTransCase.PartialPaymentFee
                        lCaseFin.Extension = tTransCase.ExtensionFee
                        lCaseFin.ReduceFine = tTransCase.ReduceFine
                        lCaseFin.TrafficSchool = tTransCase.TrafficSchool
                        lCaseFin.UseBonds = tTransCase.UseBondMoney
                        lCaseFin.MaxAmountCanPayOnCaseSilent = tTransCase.PortionApplied
                        tTransCase = Nothing
                    Else
                        'this case was never applied; set flags ...
                        lCaseFin.PartialPayment = pCase.CaseFees.HasPartialPaymentFee
                        lCaseFin.Extension = pCase.CaseFees.HasExtensionFee
                        lCaseFin.ReduceFine = pCase.FineIsReduced
                        lCaseFin.ReduceFineVisible = pCase.FineCanBeReduced
                        lCaseFin.DismissVisible = pCase.FineCanBeDismissed
                        lCaseFin.Dismiss = pCase.FineIsDismissed
                        lCaseFin.TrafficSchool = pCase.ElectedTrafficSchool()
                        lCaseFin.TrafficSchoolVisible = pCase.CanElectDrivingSchool(False)
                    End If
                Else
                    ' Entries with CaseID 0 or below, the non-case case included, are built from
                    ' the case object with the current plan.
                    lCaseFin = New cCaseMasterFinancial(pCase, Me.PaymentPlan, False)
                End If
                Me.AddItem(lCaseFin)
            End If
        Next
        lCase = Nothing
        Dim newFees As cFeeThumbnail = Nothing
        Dim newPayment As cPayment = Nothing
        Dim tDefID As Int32 = 0
        'reset max and count...
        tMax = pcTransaction.TransactionDetails.Count
        tCounter = 0
        RaiseEvent RestartProgress("Adding Fees", tMax, 0)
        Dim tMakeCaseFee As Boolean = False
        For Each tDetail As cTransactionDetail In pcTransaction.TransactionDetails
            ' Details removed from the receipt are skipped before the counter moves; deleted case
            ' fees still advance the progress count before being skipped.
            If tDetail.RemovedFromReceiptDate <> Date.MinValue Then Continue For
            tCounter += 1
            RaiseEvent UpdateProgress(1)
            RaiseEvent UpdateMessage(String.Format("Adding fees {0} of {1}", tCounter, tMax))
            If tDetail.CaseFeeDeleted Then Continue For
            If tDetail.eEntryType = eEntryType.NORMAL Then
                ' A case fee detail is linked to the live case fee when the case and fee are found
                ' in pGlobalCases; otherwise no thumbnail is made for it.
                If tDetail.CaseFeeID > 0 Then
                    lCase = GetCaseByIDFromList(pGlobalCases, tDetail.CaseID) 'was tDetail.CaseFee.CaseID
                    If lCase IsNot Nothing AndAlso lCase.CaseFees.Contains(tDetail.CaseFeeID) Then
                        tDetail.CaseFee = lCase.CaseFees.Item(tDetail.CaseFeeID)
                        tMakeCaseFee = True
                    Else
                        tMakeCaseFee = False
                    End If
                Else
                    ' Non-case details go to the case object with ID -1 in pGlobalCases; when the
                    ' list has none, lCase is Nothing and the fee is not added.
                    lCase = GetCaseByIDFromList(pGlobalCases, -1)
                    tMakeCaseFee = True
                End If
                If tMakeCaseFee Then
                    tDefID = 0
                    If Me.PaymentPlan IsNot Nothing Then
                        tDefID = Me.PaymentPlan.PaymentPlanID
                    End If
                    newFees = New cFeeThumbnail(tDetail, lCase, True, tDefID)
                    If lCase IsNot Nothing Then
                        Me.Item(lCase.CaseID).Fees.AddItem(newFees)
                        'add amountapplied to interestfees list if interest is being accrued on this fee
                        If lCase.CaseFees.Contains(newFees.CaseFeeID) Then
                            If lCase.CaseFees.Item(newFees.CaseFeeID).CaseFeeInterests.Count() > 0 Then
                                Me.Item(lCase.CaseID).AddAmountAplliedToInterestFees(lCase.CaseFees.Item(newFees.CaseFeeID).CaseFeeID, newFees.AmountApplied)
                            End If
                        End If
                    End If
                End If
            Else
                If tDetail.CaseFeeID > 0 Then
                    If GetCaseByIDFromList(pGlobalCases, cCaseFee.GetCaseIDFromCaseFeeID(tDetail.CaseFeeID)) IsNot Nothing AndAlso GetCaseByIDFromList(pGlobalCases, cCaseFee.GetCaseIDFromCaseFeeID(tDetail.CaseFeeID)).CaseFees.Contains(tDetail.CaseFeeID) Then
                        tDetail.CaseFee = GetCaseByIDFromList(pGlobalCases, cCaseFee.GetCaseIDFromCaseFeeID(tDetail.CaseFeeID)).CaseFees(tDetail.CaseFeeID)
                        tMakeCaseFee = True
                    Else
                        tMakeCaseFee = False
                    End If
                Else
                    tMakeCaseFee = True
                End If
                ' Payment details are turned into payments only when the transaction has a single
                ' detail.
                If pcTransaction.TransactionDetails.Count = 1 Then
                    'a payment no longer has a caseid; this code will not work
                    newPayment = New cPayment(tDetail)
                    Me.GlobalPayments.AddItem(newPayment)
                    If newPayment.CaseBondID > 0 Then
                        lCase = GetCaseByIDFromList(pGlobalCases, cCaseBond.CaseIDFromCaseBondID(newPayment.CaseBondID))
                        newPayment.CaseBond = lCase.CaseBonds.Item(newPayment.CaseBondID)
                    End If
                End If
            End If
            lCase = Nothing
        Next
        Dim tBondNumber As String = String.Empty
        Dim tBondCaseID As Int32 = 0
        For Each tTransPayment As cTransactionPayment In pcTransaction.TransactionPayments
            ' Every saved transaction payment joins the pool; the second argument tells the
            ' payment whether the transaction already has a receipt number.
            If tGlobals.PaymentTypes.GetByPaymentType("BOND") IsNot Nothing AndAlso tTransPayment.PaymentTypeID = tGlobals.PaymentTypes.GetByPaymentType("BOND").PaymentTypeID Then
                'get the casenumber from the bond number in the case master financial
                tBondCaseID = cCaseBond.CaseIDFromCaseBondID(tTransPayment.CaseBondID)
                tBondNumber = cCaseBond.BondNumberFromCaseBondID(tTransPayment.CaseBondID)
                newPayment = New cPayment(tTransPayment, pcTransaction.ReceiptNumber > 0)
            Else
                newPayment = New cPayment(tTransPayment, pcTransaction.ReceiptNumber > 0)
            End If
            Me.GlobalPayments.Add(newPayment)
            tBondCaseID = 0
        Next
        tMax = Me.Count
        tCounter = 0
        RaiseEvent RestartProgress("Adding Non-Case Fees", tMax, 0)
        Dim tNonCaseFeesProcessed As List(Of cFeeThumbnail) = New List(Of cFeeThumbnail)
        ' Relinks non-case fees to case fees: for each real-case fee with something outstanding
        ' and an allocation, each configured related fee looks for a matching non-case fee to
        ' claim.
        For Each cCase As cCaseMasterFinancial In Me
            tCounter += 1
            RaiseEvent UpdateProgress(1)
            RaiseEvent UpdateMessage(String.Format("Adding non-case fees for case {0} of {1}", tCounter, tMax))
            If cCase.CaseID > 0 Then
                For Each Fee As cFeeThumbnail In cCase.Fees
                    If Fee.EffectiveAmountOutstanding > 0 AndAlso Fee.AllocationAmount > 0 Then
                        Dim rFees() As cRelatedFee = tGlobals.RelatedFees.GetRelatedFeesByFeeID(Fee.FeeID, cCase.CourtTypeID)
                        If rFees.Length > 0 Then
                            For Each rfee As cRelatedFee In rFees
                                For Each fthumb In Me(-1).Fees
                                    If Me(-1).Fees.ShouldAddRelatedFee(rfee, Fee, tNonCaseFeesProcessed.ToArray) Then
                                        ' Only a non-case fee with the matching service fee ID and
                                        ' no parent yet (RelatedParentObjectID 0) is linked, so
                                        ' each one is claimed at most once.
                                        If fthumb.FeeID = rfee.ServiceFeeID AndAlso fthumb.RelatedParentObjectID = 0 Then
                                            fthumb.RelatedParentObjectID = Fee.CaseFeeID
                                            fthumb.RelatedParentObjectCaseID = cCase.CaseID
                                            fthumb.RelatedParentObjectType = GetType(cFeeThumbnail)
                                            fthumb.RelatedParentObjectCode = Fee.FeeCode
                                            ' In EditBatchTransaction and ExistingBatchTransaction
                                            ' modes the linked amount moves from the case cap to
                                            ' NonCase, as AddRelatedFeesPerCaseFee does for new
                                            ' related fees.
                                            If Mode = ReceiptMode.EditBatchTransaction OrElse Mode = ReceiptMode.ExistingBatchTransaction Then
                                                cCase.MaxAmountCanPayOnCaseSilent -= fthumb.EffectiveTotalFee
                                                cCase.NonCase += fthumb.EffectiveTotalFee
                                            End If
                                        End If
                                    End If
                                Next
                            Next
                        End If
                    End If
                Next
            End If
        Next
        tGlobals = Nothing
        tDB = Nothing
    End Sub
    Public Shared Function GetCaseByIDFromList(ByVal pList As List(Of cCase), ByVal pCaseId As Int32) As cCase
        ' Linear scan of the given list; returns the first case with a matching ID, or Nothing.
        For Each lCase As cCase In pList
            If lCase.CaseID = pCaseId Then
                Return lCase
            End If
        Next
        Return Nothing
    End Function

    Public Overrides Function ToString() As String
        ' Identifies the object by receipt number only.
        Dim tBuilder As New StringBuilder
        tBuilder.Append("cMasterFinancial (")
        tBuilder.AppendFormat("Receipt#: {0}", ReceiptNumber)
        tBuilder.Append(")")
        Return tBuilder.ToString
    End Function
End Class

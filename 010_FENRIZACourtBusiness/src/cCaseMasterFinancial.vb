' Keeps the money side of one court case: the assessed fees it may take payments on, the bonds
' that can pay them, and a cap on how much may be paid now. The first constructor loads everything
' through Initialize from a cCase and an optional payment plan, and the second builds an empty
' shell; Refresh repeats the load and ResetCase undoes an apply run. The cap has three sources,
' checked in order: a user value from MaxAmountCanPayOnCaseFromUser locks it, a payment plan value
' from MaxAmountCanPayOnCaseFromPP holds it against silent writes, and otherwise it follows the
' outstanding total. The apply methods walk the fees by payment priority tier, drawing on bonds
' first and then on the shared payment list. Every application is limited by the right-now cap,
' which the TotalApplied setter lowers as money is placed. Listeners learn of changes through
' Refactor and Update, and fee and bond events are passed on.
Imports System.Collections.ObjectModel

''' <summary>
''' Contains financial information for a case.
''' </summary>
Public Class cCaseMasterFinancial
    Implements IDisposable
    Private _BondPayments As cPayments = Nothing ''holds bond payments only. might be null (needs to be access via the BondPayments property)
    ''' <summary>
    ''' Declared WithEvents so the fee collection's AmountAppliedToFee and Refactor events reach
    ''' HandleAmountAppliedToFeeCMF and HandleRefactor; assigning a new collection here, through
    ''' Fees or in Initialize, moves those handlers to the new instance.
    ''' </summary>
    Private WithEvents _Fees As cFeeThumbnails = Nothing
    Private _CaseID As Integer = 0
    ''' <summary>
    ''' Toggled through UseBonds; while True, the apply loops first draw on BondPayments for fees
    ''' that the BOND payment type may pay.
    ''' </summary>
    Private _UseBonds As Boolean = False
    ''' <summary>
    ''' This is calculated by the ctor
    ''' </summary>
    ''' <remarks></remarks>
    Private _MaxAmountTotalCanPayOnCase As Decimal = 0
    ''' <summary>
    ''' _MaxAmountTotalCanPayOnCase minus the total applied amount.
    ''' </summary>
    ''' <remarks></remarks>
    Private _MaxAmountCanPayOnCaseRightNow As Decimal = 0
    ''' <summary>
    ''' True once a cap other than -1 has been stored through either cap setter; while False, the
    ''' apply methods replace the cap with the computed outstanding total at the start and with the
    ''' amount actually paid at the end.
    ''' </summary>
    Private _MaxSet As Boolean = False
    ''' <summary>
    ''' Running sum of the amounts the apply methods placed on fees; every write goes through the
    ''' TotalApplied setter so that the right-now figure moves with it.
    ''' </summary>
    Private _TotalApplied As Decimal = 0
    ''' <summary>
    ''' Starts as the sum of usable bond amounts found by Initialize, drops by each bond's
    ''' TempAmountUsed in HandleBondAmountUsed_Up, and is recomputed from bond balances by
    ''' ResetCase.
    ''' </summary>
    Private _BondAmountAvailable As Decimal = 0

    Private _CaseNumber As String = String.Empty
    Private _DefendantName As String = String.Empty

    Private _CourtTypeID As Integer = 0

#Region "Import Support (cimportclientfile)"
    ''' <summary>
    ''' The line number on the import file.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ImportLineNumber As Integer = 0
    ''' <summary>
    ''' The non case amount on the import file.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ImportNonCase As Decimal = 0
    ''' <summary>
    ''' Non Case Fee Added.
    ''' </summary>
    ''' <remarks></remarks>
    Private _ImportPPFeeAdded As Boolean = False
#End Region

#Region "Case Programs - cCaseProgramsDetermine"
    ''' <summary>
    ''' A case program the case parties qualify for...not the cases actual program.
    ''' </summary>
    ''' <remarks></remarks>
    Public Dismiss As Boolean = False
    ''' <summary>
    ''' The case party qualifies...does not represent the cases actual program
    ''' </summary>
    ''' <remarks></remarks>
    Public DismissVisible As Boolean = False
    ''' <summary>
    ''' Determines if the case party qualifies.
    ''' </summary>
    ''' <remarks></remarks>
    Public PartialPayment As Boolean = False
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Extension As Boolean = False
    ''' <summary>
    ''' Determines if the Fine was reduced with case party qualification.
    ''' </summary>
    ''' <remarks></remarks>
    Public ReduceFine As Boolean = False
    ''' <summary>
    ''' Determines if the case party qualifies for a traffic school program.
    ''' </summary>
    ''' <remarks></remarks>
    Public TrafficSchool As Boolean = False
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public ReduceFineVisible As Boolean = False
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public TrafficSchoolVisible As Boolean = False
#End Region
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public CollectionAmount As Decimal = 0
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public SentToCollectionDate As Date = Date.MinValue
    ''' <summary>
    ''' Refund information for the case.
    ''' </summary>
    ''' <remarks></remarks>
    Private _refundInfo As cRefundInfo = Nothing
    ''' <summary>
    ''' Contains the amount applied to Interest when the state of Interest is not Null.
    ''' </summary>
    ''' <remarks></remarks>
    Private _amountappliedToInterestFees As New Generic.SortedList(Of Integer, Decimal)

    ''' <summary>
    ''' Loads a case fully. PaymentPlanID and FromBondRelease are stored before Initialize runs
    ''' because TotalOutstanding, called inside Initialize to seed the cap, filters fees by those
    ''' two values.
    ''' </summary>
    Public Sub New(ByVal pcCase As cCase, ByVal pPaymentPlan As cPaymentPlan, Optional ByVal pfromBondRelease As Boolean = False)
        Try
            _CaseID = pcCase.CaseID
            _CaseNumber = pcCase.CaseNumber
            _CourtTypeID = pcCase.CourtTypeID
            ' Both tests must pass; a case with a positive defendant ID but no loaded defendant
            ' still gets "UNKNOWN".
            If pcCase.FirstDefendantID > 0 AndAlso pcCase.FirstDefendant IsNot Nothing Then
                _DefendantName = pcCase.FirstDefendant.DisplayName
            Else
                _DefendantName = "UNKNOWN"
            End If
            If pPaymentPlan IsNot Nothing Then
                ' The plan is cast to cBasePaymentPlan to read its ID; a null plan leaves
                ' PaymentPlanID at 0, so TotalOutstanding and TotalBalance match only fees whose
                ' PaymentPlanID is 0.
                PaymentPlanID = DirectCast(pPaymentPlan, cBasePaymentPlan).ID
            End If
            FromBondRelease = pfromBondRelease
            Initialize(pcCase, True, pPaymentPlan)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an empty shell for a case that is not loaded: no fees, a bond list built from
    ''' pGlobals, a zero cap, and no notice properties filled, so those keep their type defaults
    ''' until a caller sets them.
    ''' </summary>
    Public Sub New(ByVal piCaseID As Integer, ByVal psCaseNumber As String, ByVal pDefendantName As String, ByVal pCourtTypeID As Integer, ByVal pGlobals As cGlobal)
        _CaseID = piCaseID
        _CaseNumber = psCaseNumber
        _CourtTypeID = pCourtTypeID
        _DefendantName = pDefendantName
        Initialize(pGlobals)
    End Sub

    ''' <summary>
    ''' Only the first amount recorded for a case fee ID is kept; a second call with the same ID is
    ''' ignored rather than added. Example: (7, 5) then (7, 3) leaves 5 under key 7.
    ''' </summary>
    Public Sub AddAmountAplliedToInterestFees(casefeeid As Integer, amount As Decimal)
        If Not AmountAppliedToInterestFees.ContainsKey(casefeeid) Then
            AmountAppliedToInterestFees.Add(casefeeid, amount)
        End If
    End Sub
    ''' <summary>
    ''' Keyed by case fee ID and kept sorted by that key; the setter lets a caller swap in a whole
    ''' list, which AddAmountAplliedToInterestFees then writes into.
    ''' </summary>
    Public Property AmountAppliedToInterestFees As Generic.SortedList(Of Integer, Decimal)
        Get
            Return _amountappliedToInterestFees
        End Get
        Set(ByVal value As Generic.SortedList(Of Integer, Decimal))
            _amountappliedToInterestFees = value
        End Set
    End Property
    Public Property RefundInfo As cRefundInfo
        Get
            Return _refundInfo
        End Get
        Set(ByVal value As cRefundInfo)
            _refundInfo = value
        End Set
    End Property
    ''' <summary>
    ''' True if any interest is due on a case fee.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property NeedsToShowInterestFields() As Boolean
        Get
            ' Stops at the first fee with positive InterestOutstanding; an empty fee list gives
            ' False.
            For Each f As cFeeThumbnail In Fees
                If f.InterestOutstanding > 0 Then
                    Return True
                End If
            Next
            Return False
        End Get
    End Property
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ImportPartialPaymentFeeAdded() As Boolean
        Get
            Return _ImportPPFeeAdded
        End Get
        Set(ByVal value As Boolean)
            _ImportPPFeeAdded = value
        End Set
    End Property
    ''' <summary>
    ''' The NonCase Amount from the imported file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property NonCase() As Decimal
        Get
            Return _ImportNonCase
        End Get
        Set(ByVal value As Decimal)
            _ImportNonCase = value
        End Set
    End Property
    ''' <summary>
    ''' The line number from the imported file.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LineNumber() As Integer
        Get
            Return _ImportLineNumber
        End Get
        Set(ByVal value As Integer)
            _ImportLineNumber = value
        End Set
    End Property
    Public ReadOnly Property DefendantName() As String
        Get
            Return _DefendantName
        End Get
    End Property
    Public ReadOnly Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
    End Property

    Public Property BondAmountAvailable() As Decimal
        Get
            Return _BondAmountAvailable
        End Get
        Set(ByVal Value As Decimal)
            _BondAmountAvailable = Value
        End Set
    End Property
    ''' <summary>
    ''' Total applied to a case within payment plan or not.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property TotalApplied() As Decimal
        Get
            Return _TotalApplied
        End Get
        Set(ByVal value As Decimal)
            _TotalApplied = value
            ' Recomputes the right-now figure as the total cap minus the applied total, with no
            ' floor at zero, unlike the cap setters. Example: cap 100 with 30 applied gives 70;
            ' cap 50 with 60 applied gives -10, and the lnx > 0 checks in the apply loops then
            ' place nothing more.
            _MaxAmountCanPayOnCaseRightNow = _MaxAmountTotalCanPayOnCase - _TotalApplied
        End Set
    End Property
    ''' <summary>
    ''' The apply loops read this before each application as the most they may place. It is lowered
    ''' through the TotalApplied setter and reset by the cap setters, by
    ''' SetMaxAmountCanPayOnCaseRightNow and at the start of the apply methods.
    ''' </summary>
    Public ReadOnly Property MaxAmountCanPayOnCaseRightNow() As Decimal
        Get
            Return _MaxAmountCanPayOnCaseRightNow
        End Get
    End Property
    ''' <summary>
    ''' True when we set the MaxAmountCanPayOnCase.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxSet() As Boolean
        Get
            Return _MaxSet
        End Get
        Set(ByVal value As Boolean)
            _MaxSet = value
        End Set
    End Property
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub MaxAmountCanPayOnCaseFromPP(pamount As Decimal)
        ' Takes a cap from a payment plan unless a user cap is in force. PpSetMaxAmount is cleared
        ' first so the silent setter accepts the value, and it is raised again only when the
        ' stored cap is zero or more. A value of -1 therefore releases the plan hold and leaves
        ' MaxSet False; a positive value makes later silent writes ignored until the user path
        ' replaces it.
        If Not UserSetMaxAmount Then
            PpSetMaxAmount = False
            MaxAmountCanPayOnCaseSilent = pamount
            If _MaxAmountTotalCanPayOnCase >= 0 Then
                PpSetMaxAmount = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' Raised only during the silent write inside MaxAmountCanPayOnCaseFromUser, so a user value
    ''' can replace a cap that a payment plan is holding.
    ''' </summary>
    Private _overrideppmax As Boolean = False
    ''' <summary>	
    ''' 	
    ''' </summary>	
    ''' <remarks></remarks>	
    Public Sub MaxAmountCanPayOnCaseFromUser(pamount As Decimal)
        ' The user flag must be cleared first because the silent setter ignores every write while
        ' UserSetMaxAmount is True; without this, a second user entry could never replace the
        ' first.
        UserSetMaxAmount = False
        _overrideppmax = True
        MaxAmountCanPayOnCaseSilent = pamount
        _overrideppmax = False
        ' A non-negative value locks the cap against the plan path and both setters. A value of -1
        ' unlocks it and leaves MaxSet False, so the next apply run recomputes the cap from the
        ' outstanding fees.
        If _MaxAmountTotalCanPayOnCase >= 0 Then
            UserSetMaxAmount = True
        End If
        ' The UI event carries the stored total cap, because MaxAmountCanPayOnCase returns the
        ' total rather than the right-now figure. Refactor is raised even when the new value did
        ' not lock.
        RaiseEvent UserSetMaxAmountThrougUI(CaseID, MaxAmountCanPayOnCase)
        RaiseEvent Refactor()
    End Sub

    ''' <summary>
    ''' While True, both cap setters ignore writes and MaxAmountCanPayOnCaseFromPP does nothing;
    ''' ApplyPayments and ApplyPayments2 keep the user cap instead of recomputing it. Within this
    ''' class, only MaxAmountCanPayOnCaseFromUser clears it.
    ''' </summary>
    Public Property UserSetMaxAmount As Boolean = False
    ''' <summary>
    ''' While True, silent writes are ignored unless _overrideppmax is raised; the public
    ''' MaxAmountCanPayOnCase setter does not check this flag.
    ''' </summary>
    Public Property PpSetMaxAmount As Boolean = False
    ''' <summary>
    ''' The most that can be paid on a case at this moment. Updates and raises event Refactor on Set. Set will not be updated if UserSetMaxAmount is True.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property MaxAmountCanPayOnCase() As Decimal
        Get
            ' Returns the total cap, not the right-now figure that remains after applications.
            Return _MaxAmountTotalCanPayOnCase
        End Get
        Set(ByVal value As Decimal)
            ' Example with 30 already applied: setting 100 gives a right-now figure of 70, and
            ' setting 20 gives -10, which is floored to 0. Setting -1 stores -1 and clears MaxSet;
            ' any other value, including 0, marks the cap as set.
            If Not UserSetMaxAmount Then
                _MaxAmountTotalCanPayOnCase = value
                _MaxAmountCanPayOnCaseRightNow = _MaxAmountTotalCanPayOnCase - TotalApplied
                If _MaxAmountCanPayOnCaseRightNow <= 0 Then
                    _MaxAmountCanPayOnCaseRightNow = 0
                End If
                If _MaxAmountTotalCanPayOnCase = -1 Then
                    MaxSet = False
                Else
                    MaxSet = True
                End If
                ' Refactor fires only when the write was accepted, so a write blocked by a user
                ' cap starts no rules run.
                RaiseEvent Refactor()
            End If
        End Set
    End Property
    ''' <summary>
    ''' The same as MaxAmountCanPayOnCase but does not raise the refactor event.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>In the case of partial payment we add an adjustment fee but we do not want the rules process to run on it.</remarks>
    Public Property MaxAmountCanPayOnCaseSilent() As Decimal
        Get
            Return _MaxAmountTotalCanPayOnCase
        End Get
        Set(ByVal value As Decimal)
            ' Uses the same arithmetic as MaxAmountCanPayOnCase but has a second gate: a plan-held
            ' cap can be replaced only while _overrideppmax is True. No event is raised, so
            ' Initialize can seed the cap during loading without a Refactor.
            If Not UserSetMaxAmount Then
                If Not PpSetMaxAmount OrElse _overrideppmax Then
                    _MaxAmountTotalCanPayOnCase = value
                    _MaxAmountCanPayOnCaseRightNow = _MaxAmountTotalCanPayOnCase - TotalApplied
                    If _MaxAmountCanPayOnCaseRightNow <= 0 Then
                        _MaxAmountCanPayOnCaseRightNow = 0
                    End If
                    If _MaxAmountTotalCanPayOnCase = -1 Then
                        MaxSet = False
                    Else
                        MaxSet = True
                    End If
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Acts only when no cap is stored. The total cap becomes the sum of right-now outstanding
    ''' amounts unless a user or plan hold is active, and the right-now figure is set to the whole
    ''' cap without subtracting TotalApplied.
    ''' </summary>
    Public Sub SetMaxAmountCanPayOnCaseRightNow()
        If Not MaxSet Then
            If Not UserSetMaxAmount AndAlso Not PpSetMaxAmount Then
                _MaxAmountTotalCanPayOnCase = TotalOutstandingRightNow()
            End If
            _MaxAmountCanPayOnCaseRightNow = _MaxAmountTotalCanPayOnCase
        End If
    End Sub
    ''' <summary>
    ''' True if we apply bonds.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property UseBonds() As Boolean
        Get
            Return _UseBonds
        End Get
        Set(ByVal Value As Boolean)
            ' Raises Update and then Refactor on every assignment, even when the value does not
            ' change.
            _UseBonds = Value
            RaiseEvent Update()
            RaiseEvent Refactor()
        End Set
    End Property
    ''' <summary>
    ''' the case id.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
    End Property
    ''' <summary>
    ''' All bonds for the case.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property BondPayments() As Collection(Of cPayment)
        Get
            ' Exposes the cPayments list as a Collection(Of cPayment); after Dispose it returns
            ' Nothing, so the object must not be used once disposed.
            Return _BondPayments
        End Get
    End Property
    ''' <summary>
    ''' The collection of fees for a case.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Fees() As cFeeThumbnails
        Get
            Return _Fees
        End Get
        Set(ByVal Value As cFeeThumbnails)
            _Fees = Value
        End Set
    End Property
    ''' <summary>
    ''' The payment plan id of the payment plan we are applying payments
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property PaymentPlanID() As Integer = 0
    ''' <summary>
    ''' The total cap grows by the fee's AmountOutstanding, but MaxSet and the right-now figure are
    ''' left as they are; the right-now figure changes only at the next setter call, TotalApplied
    ''' write or apply run.
    ''' </summary>
    Public Sub AddNonCaseFee(ByVal ft As cFeeThumbnail)
        Fees.AddItem(ft)
        _MaxAmountTotalCanPayOnCase += ft.AmountOutstanding
    End Sub
    ''' <summary>
    ''' Subtracts the fee's TotalFee, not the AmountOutstanding that AddNonCaseFee added, and floors
    ''' the result at 0; for example, cap 40 and fee total 55 give 0. The fee is then removed by its
    ''' CaseFeeID.
    ''' </summary>
    Public Sub RemoveNonCaseFee(ByVal ft As cFeeThumbnail)
        Dim tmp As Decimal = _MaxAmountTotalCanPayOnCase - ft.TotalFee
        _MaxAmountTotalCanPayOnCase = Math.Max(CDec(0), tmp)
        Fees.Remove(ft.CaseFeeID)
    End Sub
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="pGlobals"></param>
    ''' <param name="pCB"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ContainsBondPaymentFee(ByVal pGlobals As cGlobal, ByVal pCB As cCaseBond) As Boolean
        ' Compares every fee with the forfeit fee that each configured bond type names for pCB;
        ' returns True at the first matching FeeID and False when Fees is empty.
        For Each cft As cFeeThumbnail In Fees
            For Each x As cBondType In pGlobals.BondTypes
                If x.ForfeitFee(pCB).FeeID = cft.FeeID Then
                    Return True
                End If
            Next
        Next
        Return False
    End Function
    Public Sub RemoveAllDisbursementPayments()
        Fees.RemoveAllDisbursementPayments()
    End Sub

    Public ReadOnly Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
    End Property
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="pcCase"></param>
    ''' <param name="pbRefactor"></param>
    ''' <remarks></remarks>
    Public Sub Refresh(ByVal pcCase As cCase, Optional ByVal pbRefactor As Boolean = True)
        ' Rebuilds from the case: the old fees and bond payments are disposed and the cap is
        ' zeroed before Initialize creates new collections. Initialize is called without a payment
        ' plan, so every fee thumbnail is built with 0 as its plan argument and no plan amount
        ' caps the case. PaymentPlanID and FromBondRelease keep their earlier values.
        Fees.Dispose()
        _MaxAmountTotalCanPayOnCase = 0

        If Not BondPayments Is Nothing Then
            For Each cp As cPayment In BondPayments
                cp.Dispose()
            Next
            BondPayments.Clear()
        End If
        Initialize(pcCase, True)
        ' UpdateCaseItems always fires after the reload; Refactor fires only when pbRefactor is
        ' True.
        RaiseEvent UpdateCaseItems()
        If pbRefactor Then
            RaiseEvent Refactor()
        End If
    End Sub
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateControl()
        ' Each fee refreshes its control state first, and then Update is raised once for the whole
        ' case.
        For Each ft As cFeeThumbnail In Fees
            ft.UpdateContol()
        Next
        RaiseEvent Update()
    End Sub
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="pFeeID"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ContainsFee(ByVal pFeeID As Integer) As Boolean
        ' Matches on FeeID, the fee type, not on CaseFeeID; an empty fee list gives False.
        For Each cft As cFeeThumbnail In Fees
            If cft.FeeID = pFeeID Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TotalPreviousPaid() As Decimal
        ' Sums EffectivePreviousPaid over every fee, refund overage fees included.
        Dim loTotal As Decimal
        loTotal = 0
        For Each ft As cFeeThumbnail In Fees
            loTotal += ft.EffectivePreviousPaid
        Next
        Return loTotal
    End Function
    ''' <summary>
    ''' Gets the sum of totalfee for all cFeeThumbnail in Fees collection except refundoverage.
    ''' </summary>
    ''' <returns>
    ''' Return as decimal.
    ''' </returns>
    ''' <remarks>
    ''' Does not count the refund overage fee for a case (if one exist).
    ''' </remarks>
    Public Function TotalFees() As Decimal
        ' Unlike TotalOutstanding, applies no payment plan or restitution filter; only refund
        ' overage fees are left out.
        Dim loTotal As Decimal
        loTotal = 0
        For Each ft As cFeeThumbnail In Fees
            If Not ft.IsRefundOverage Then
                loTotal += ft.EffectiveTotalFee
            End If
        Next
        Return loTotal
    End Function
    ''' <summary>
    ''' True only when the court setting asks cashiers to take restitution alone and the fee list
    ''' reports an unpaid restitution fee for the current PaymentPlanID. TotalOutstanding and
    ''' TotalBalance then count restitution fees only.
    ''' </summary>
    Public Function CashierRestituionAloneInAffect(globals As cGlobal) As Boolean
        If Not globals.Settings.CashierRestitutionAlone Then
            Return False
        End If
        Return Fees.HasUnpaidRestituionFee(globals, PaymentPlanID)

    End Function
    ''' <summary>
    ''' Sums amount outstanding for all fees except the RefundOverage fee type.
    ''' </summary>
    ''' <param name="globals"></param>
    ''' <returns>The totals as a decimal.</returns>
    ''' <remarks>
    ''' Ignores a refund overage fee (if one exist). And calculates other case fees.
    ''' </remarks>
    Public Function TotalOutstanding(globals As cGlobal) As Decimal
        ' A fee counts when it belongs to the current PaymentPlanID, or to any plan when
        ' FromBondRelease is True; refund overage fees never count. When interest paid exceeds
        ' interest accrued, the difference is added on top of the effective outstanding amount.
        ' Example: outstanding 40, accrued 5, paid 8 gives 43; accrued 8, paid 5 gives 40.
        Dim loTotal As Decimal
        loTotal = 0
        Dim amountOutstanding As Decimal
        ' Evaluated once before the loop, so the restitution-only choice holds for the whole sum.
        Dim showRestitutionOnly As Boolean = CashierRestituionAloneInAffect(globals)
        For Each loFt As cFeeThumbnail In Fees
            If loFt.PaymentPlanID = PaymentPlanID OrElse FromBondRelease Then
                If Not loFt.IsRefundOverage Then
                    If showRestitutionOnly Then
                        If globals.CourtTypes.IsRestitutionFee(loFt.FeeID) Then
                            amountOutstanding = loFt.EffectiveAmountOutstanding
                            If loFt.InterestAccrued < loFt.InterestPaid Then
                                amountOutstanding = amountOutstanding + (loFt.InterestPaid - loFt.InterestAccrued)
                            End If
                            loTotal += amountOutstanding
                        End If
                    Else
                        amountOutstanding = loFt.EffectiveAmountOutstanding
                        If loFt.InterestAccrued < loFt.InterestPaid Then
                            amountOutstanding = amountOutstanding + (loFt.InterestPaid - loFt.InterestAccrued)
                        End If
                        loTotal += amountOutstanding
                    End If
                End If

            End If
        Next
        Return loTotal
    End Function

    Public Function TotalOutstandingRightNow() As Decimal
        ' Sums AmountOutstandingRightNow over fees other than refund overage, with no plan or
        ' restitution filter and no interest adjustment; SetMaxAmountCanPayOnCaseRightNow uses it
        ' as the default cap.
        Dim outstanding As Decimal = 0
        For Each ft As cFeeThumbnail In Fees
            If Not ft.IsRefundOverage Then
                outstanding += ft.AmountOutstandingRightNow
            End If
        Next
        Return outstanding
    End Function
    Public Function TotalPaymentsRightNow() As Decimal
        ' Uses the same filter as TotalOutstandingRightNow but sums TotalPaymentsRightNow.
        Dim outstanding As Decimal = 0
        For Each ft As cFeeThumbnail In Fees
            If Not ft.IsRefundOverage Then
                outstanding += ft.TotalPaymentsRightNow
            End If
        Next
        Return outstanding
    End Function
    Public Function TotalNonPaymentPlanOutstanding() As Decimal
        ' Counts only fees with PaymentPlanID 0, refund overage fees included, and uses the same
        ' interest-excess rule as TotalOutstanding.
        Dim outstanding As Decimal = 0
        For Each ft As cFeeThumbnail In Fees
            If ft.PaymentPlanID = 0 Then
                If ft.InterestAccrued < ft.InterestPaid Then
                    outstanding += ft.EffectiveAmountOutstanding + (ft.InterestPaid - ft.InterestAccrued)
                Else
                    outstanding += ft.EffectiveAmountOutstanding
                End If
            End If
        Next
        Return outstanding
    End Function

    Public Function TotalBalance(globals As cGlobal) As Decimal
        ' Sums Balance instead of outstanding, with the same plan, refund overage and
        ' restitution-only filters as TotalOutstanding. FromBondRelease does not widen the plan
        ' match here.
        Dim total As Decimal = 0
        Dim showRestitutionOnly As Boolean = CashierRestituionAloneInAffect(globals)

        For Each feeThumbnail As cFeeThumbnail In Fees
            If feeThumbnail.PaymentPlanID = PaymentPlanID Then
                If Not feeThumbnail.IsRefundOverage Then
                    If showRestitutionOnly Then
                        If globals.CourtTypes.IsRestitutionFee(feeThumbnail.FeeID) Then
                            total = total + feeThumbnail.Balance
                        End If
                    Else
                        total = total + feeThumbnail.Balance
                    End If

                End If
            End If
        Next
        Return total
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TotalPaidOnCase() As Decimal
        ' Sums AmountApplied over fees other than refund overage; the apply methods use this to
        ' reset an unset cap to what was actually paid.
        Dim lnTotal As Decimal
        lnTotal = 0
        For Each loFt As cFeeThumbnail In Fees
            If Not loFt.IsRefundOverage Then
                lnTotal = lnTotal + loFt.AmountApplied
            End If
        Next
        Return lnTotal
    End Function
    Public Function TotalPaidOnCaseWithOverageRefund() As Decimal
        ' Same as TotalPaidOnCase, except that refund overage fees are counted too.
        Dim lnTotal As Decimal
        lnTotal = 0
        For Each loFt As cFeeThumbnail In Fees
            lnTotal = lnTotal + loFt.AmountApplied
        Next
        Return lnTotal
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function TotalInterestDue() As Decimal
        ' Sums InterestOutstanding over every fee with no filter.
        Dim lnTotal As Decimal

        lnTotal = 0
        For Each loFt As cFeeThumbnail In Fees
            lnTotal = lnTotal + loFt.InterestOutstanding
        Next
        Return lnTotal
    End Function
    Public Function TotalAllocate() As Decimal
        ' Sums AllocationAmount over every fee; in the apply loops, each application to a fee is
        ' limited to its AllocationAmount less its AmountApplied.
        Dim lnTotal As Decimal

        lnTotal = 0
        For Each loFt As cFeeThumbnail In Fees
            lnTotal = lnTotal + loFt.AllocationAmount
        Next
        Return lnTotal
    End Function
    ''' <summary>
    ''' Initializes bond payments and sets the MaxAmount to 0 and Fees to a new instance of _Fees
    ''' </summary>
    ''' <param name="pGlobals"></param>
    ''' <remarks></remarks>
    Private Sub Initialize(ByVal pGlobals As cGlobal)
        ' Nothing is loaded: the fee collection starts empty and the cap at 0, so every total
        ' stays 0 until fees are added.
        _Fees = New cFeeThumbnails(_CaseID)
        _MaxAmountTotalCanPayOnCase = 0
        _BondPayments = New cPayments(pGlobals, _CaseID)
    End Sub

    ''' <summary>
    ''' Fills fees if pbLoad is True. Sets MaxAmountCanPayOnCase. Initializes _BondPayments. Calculates balance due.
    ''' </summary>
    ''' <param name="pcCase"></param>
    ''' <param name="pbLoadCase"></param>
    ''' <remarks>Only loads fees and sets MaxAmountCanPayOnCase if CaseID > 0 and pbLoadCase = True.</remarks>
    Private Sub Initialize(ByVal pcCase As cCase, Optional ByVal pbLoadCase As Boolean = True, Optional ByVal pPaymentPlan As cPaymentPlan = Nothing)
        ' The notice properties come from the first defendant's party. A missing name or a missing
        ' current address blanks only its own group of fields, while a missing party blanks every
        ' field and sets DateOfBirth to Date.MinValue.
        If pcCase.CaseParties IsNot Nothing AndAlso pcCase.FirstDefendant IsNot Nothing AndAlso pcCase.FirstDefendant.Party IsNot Nothing Then
            'set first name middle name and last name
            If pcCase.FirstDefendant.Party.PrimaryPartyName IsNot Nothing Then
                FirstName = pcCase.FirstDefendant.Party.PrimaryPartyName.FirstName
                MiddleName = pcCase.FirstDefendant.Party.PrimaryPartyName.MiddleName
                LastName = pcCase.FirstDefendant.Party.PrimaryPartyName.LastOrBusinessName
            Else
                FirstName = ""
                MiddleName = ""
                LastName = ""
            End If
            ' Set Address, City, State and Zip
            If pcCase.FirstDefendant.Party.CurrentAddress IsNot Nothing Then
                Address = pcCase.FirstDefendant.Party.CurrentAddress.Address1
                City = pcCase.FirstDefendant.Party.CurrentAddress.City
                State = pcCase.FirstDefendant.Party.CurrentAddress.State
                Zip = pcCase.FirstDefendant.Party.CurrentAddress.Zip
            Else
                Address = ""
                City = ""
                State = ""
                Zip = ""
            End If
            ' Set DOB
            DateOfBirth = pcCase.FirstDefendant.Party.DOB
        Else
            FirstName = ""
            MiddleName = ""
            LastName = ""
            Address = ""
            City = ""
            State = ""
            Zip = ""
            DateOfBirth = Date.MinValue
        End If

        ' MustAppear is reset to False on every load.
        MustAppear = False
        If pcCase.CaseEvents IsNot Nothing AndAlso pcCase.CaseEvents.Count > 0 Then 'set court date
            ' The court date comes from the last item in CaseEvents by position, not from the
            ' latest date.
            CourtDate = pcCase.CaseEvents.Items(pcCase.CaseEvents.Count - 1).CaseStartDateTime
        Else
            CourtDate = Date.MinValue
        End If
        If pcCase.Citations IsNot Nothing AndAlso pcCase.Citations.Count > 0 Then 'citation and violation date
            CitationNumber = pcCase.Citations.Items(0).CitationNumber
        Else
            ' With no citation, the case number is used as the citation number.
            CitationNumber = pcCase.CaseNumber
        End If
        If pcCase.CaseCharges IsNot Nothing AndAlso pcCase.CaseCharges.Count > 0 Then
            ' Only the first charge supplies the violation date, the charge description and the
            ' statute number.
            ViolationDate = pcCase.CaseCharges.Items(0).OffenseDate
            Charge = pcCase.CaseCharges.Items(0).CurrentPhaseStatuteDescription
            If pcCase.CaseCharges.Items(0).CurrentPhaseStatute IsNot Nothing Then
                Code = pcCase.CaseCharges.Items(0).CurrentPhaseStatute.StatuteNumber
            Else
                Code = ""
            End If
        Else
            ViolationDate = Date.MinValue
            Charge = ""
            Code = ""
        End If
        ' New collections replace the old ones and the cap is zeroed before fees are loaded;
        ' assigning _Fees moves its event handlers to the new collection.
        _Fees = New cFeeThumbnails(pcCase)
        _MaxAmountTotalCanPayOnCase = 0
        _BondPayments = New cPayments(pcCase.GlobalClass, _CaseID)


        ' The program flags come straight from the case. JudgeOrderedSchool is only ever set to
        ' True here, so a Refresh never clears a True value.
        TrafficSchoolVisible = pcCase.CanElectDrivingSchool(False)
        TrafficSchool = pcCase.ElectedTrafficSchool()
        'dismiss
        Dim lookups = pcCase.GlobalClass.Lookups.Where(Function(x) String.Compare(x.LookupGroup, "schoolelection", True) = 0 AndAlso String.Compare(x.Code, pcCase.SchoolElection, True) = 0).FirstOrDefault()
        ' Group and code are matched case-insensitively; when no lookup matches,
        ' JudgeOrderedSchool is left unchanged.
        If lookups IsNot Nothing Then
            If lookups.LookupKey.ToLower() = "schoolordered" Then
                JudgeOrderedSchool = True
            End If
        End If

        ReduceFineVisible = pcCase.FineCanBeReduced()
        ReduceFine = pcCase.FineIsReduced()
        DismissVisible = pcCase.FineCanBeDismissed()
        Dismiss = pcCase.FineIsDismissed()

        'get general header info
        CollectionAmount = pcCase.GeneralHeaderSendToCollectionAmount
        SentToCollectionDate = pcCase.SentToCollectionDate


        ' Fees and bonds are loaded only for a saved case with a positive ID and only when
        ' pbLoadCase is True; otherwise the fee list stays empty and the cap stays 0 unless a
        ' payment plan sets it further down.
        If _CaseID > 0 Then 'only initialize bonds if case exist already
            If pbLoadCase Then 'only load case is we want to.
                Dim cft As cFeeThumbnail = Nothing

                'Added line to make sure that only case fees that are assessed are loaded

                For Each lcf As cCaseFee In pcCase.CaseFees
                    ' Only assessed fees are considered. cft is cleared on each pass so that a fee
                    ' failing the test below is not added with the previous fee's thumbnail.
                    If lcf.Assessed Then
                        cft = Nothing

                        Dim closedvalid As Boolean = False
                        Try
                            ' A fee may load when all charges are disposed, or when both the court
                            ' type and the fee allow payment before disposition. Otherwise it
                            ' loads only if no assessed fee that allows early payment still owes
                            ' something, counting principal plus accrued interest minus paid
                            ' interest. Example: with charges open and a court type that disallows
                            ' early payment, one early-payment fee owing 10 blocks every fee; once
                            ' it owes 0, all assessed fees load.
                            If Not pcCase.AllChargesDisposed Then
                                If pcCase.CourtType.AllowPaymentsPriorToDisposition AndAlso lcf.Fee.AllowPaymentPriorToDisposition Then
                                    closedvalid = True
                                Else
                                    closedvalid = True
                                    For Each fee In pcCase.CaseFees
                                        If fee.Assessed Then
                                            Dim outstanding As Decimal = fee.AmountOutstanding + (fee.InterestAccrued - fee.InterestPaid)
                                            If outstanding > 0 Then
                                                If fee.Fee.AllowPaymentPriorToDisposition Then
                                                    closedvalid = False
                                                    Exit For
                                                End If
                                            End If
                                        End If
                                    Next
                                End If
                            Else
                                closedvalid = True
                            End If

                            If closedvalid Then
                                ' Interest is applied to the case fee before the thumbnail is
                                ' built from it.
                                lcf.ApplyInterest()

                                Dim ppcaseid As Integer = 0
                                'add payment plan information that we need. Only set if member caseid is equal to caseid and if payment plan is not nothing
                                If pPaymentPlan IsNot Nothing Then
                                    ' A fee is tied to the plan when its CaseFeeID appears in the
                                    ' plan's case fees or in FakePaymentPlanCaseFees; otherwise 0
                                    ' is passed to the thumbnail.
                                    Dim pcf As cPaymentPlanCaseFee = pPaymentPlan.PaymentPlanCaseFees.Where(Function(x) x.CaseFeeID = lcf.CaseFeeID).FirstOrDefault
                                    If pcf IsNot Nothing OrElse pPaymentPlan.FakePaymentPlanCaseFees.CaseFees.ContainsKey(lcf.CaseFeeID) Then
                                        ppcaseid = pPaymentPlan.PaymentPlanID
                                    End If
                                End If
                                cft = New cFeeThumbnail(lcf, Nothing, ppcaseid)
                                ' AllowAllocation is copied from the court type's setting for this
                                ' fee when one exists; otherwise the thumbnail keeps its own
                                ' value.
                                If pcCase.GlobalClass.CourtTypes(pcCase.CourtTypeID).CourtTypeFees.GetByFeeID(cft.FeeID) IsNot Nothing Then
                                    cft.AllowAllocation = pcCase.GlobalClass.CourtTypes(pcCase.CourtTypeID).CourtTypeFees.GetByFeeID(cft.FeeID).AllowAllocate
                                End If

                            End If

                        Catch ex As Exception
                            Throw
                        End Try
                        If Not cft Is Nothing Then
                            Fees.AddItem(cft)
                        End If
                    End If
                Next

                ' The initial cap is the outstanding total for the current plan. It is set
                ' silently so that no Refactor fires during loading, and a user or plan hold
                ' already in force blocks it.
                MaxAmountCanPayOnCaseSilent = TotalOutstanding(pcCase.GlobalClass)

                BondAmountAvailable = 0
                Dim bondamount As cPayment = Nothing
                If pcCase.CaseBonds.Count > 0 Then
                    For Each cb As cCaseBond In pcCase.CaseBonds
                        If cb.BondType IsNot Nothing AndAlso cb.BondType.UseForFeesFines AndAlso cb.BondAmountAvailable > 0 Then
                            bondamount = New cPayment(cb, -1, -1)
                            ' A bond already in the list is not added again, but its amount is
                            ' still added to BondAmountAvailable below. The handler is removed
                            ' before it is added so that one payment never carries two
                            ' subscriptions.
                            If Not BondPaymentsContainsBondID(bondamount.CaseBondID) Then
                                RemoveHandler bondamount.BondAmountUsed_Up, AddressOf HandleBondAmountUsed_Up
                                AddHandler bondamount.BondAmountUsed_Up, AddressOf HandleBondAmountUsed_Up
                                _BondPayments.AddItem(bondamount)
                            End If
                            BondAmountAvailable += bondamount.PaymentAmount
                        End If
                    Next
                End If

            End If
        End If

        ' RefundInfo is rebuilt on every load, outside the case ID check.
        RefundInfo = New cRefundInfo(pcCase)

        If pPaymentPlan IsNot Nothing Then
            ' A payment plan sets the cap last: its amount to pay for this case replaces the
            ' outstanding total, again without an event.
            MaxAmountCanPayOnCaseSilent = pPaymentPlan.AmountToPay(CaseID, 0, Nothing)
        End If

    End Sub

    Public Function BondPaymentsContainsBondID(ByVal pBondID As Integer) As Boolean
        ' Scans the whole list without stopping early; returns False when the list is empty.
        Dim lbContains As Boolean = False
        For Each bp As cPayment In BondPayments
            If bp.CaseBondID = pBondID Then
                lbContains = True
            End If
        Next
        Return lbContains
    End Function
    ''' <summary>
    ''' Q: How much can we the user, actually pay by 'PayThisAmount'
    ''' </summary>
    ''' <param name="pcPaymentType"></param>
    ''' <returns></returns>
    ''' <remarks>Returns the filtered sum of outstanding for each fee.</remarks>
    Public Function MaxAmountByPaymentType(ByVal pcPaymentType As cPaymentType) As Decimal
        ' Sums the Balance of each fee the payment type may pay, with no plan or refund overage
        ' filter. Example: balances of 30 and 20, where only the first is payable by that type,
        ' give 30.
        Dim totalAllowed As Decimal = 0
        For Each ft As cFeeThumbnail In Fees
            If pcPaymentType.CanPayFee(ft.FeeID) Then
                totalAllowed += ft.Balance
            End If
        Next
        Return totalAllowed
    End Function

 

    ''' <summary>
    ''' Takes fees in list order. Each fee must pass filters on priority, DoNotModify, plan
    ''' membership, conundrum, void date and restitution-only mode. Then, for each payment priority
    ''' tier from the lowest to the highest found on any fee, bonds are tried first and the shared
    ''' payments after. Each application is limited to the smallest of the payment's balance, the
    ''' case's right-now cap and the fee's unallocated room.
    ''' </summary>
    Public Sub ApplyPayments(ByVal pGlobalPayments As cPayments, ByVal Globals As cGlobal, ByVal pFeePaymentPriority As Integer, ByVal pMode As ReceiptMode, PaymentPlan As cPaymentPlan, Optional ByVal frombondrelease As Boolean = False)
        Dim lAppliedAmount As Decimal = 0, lnx As Decimal = TotalOutstanding(Globals) - TotalPaidOnCase(), bIgnoreOthers As Boolean = False

        ' When no cap is stored, the cap becomes the outstanding total unless a user cap is held,
        ' and the right-now figure is set to the whole cap without subtracting TotalApplied.
        If Not MaxSet Then 'MaxSet Should be false here
            If Not UserSetMaxAmount Then
                _MaxAmountTotalCanPayOnCase = TotalOutstanding(Globals)
            End If
            _MaxAmountCanPayOnCaseRightNow = _MaxAmountTotalCanPayOnCase
        End If
        ' In restitution-alone mode, outside batch transactions, the first restitution fee that
        ' owes something has its conundrum cleared. Every non-restitution fee is then skipped
        ' unless a bond is being released.
        If Globals.Settings.CashierRestitutionAlone AndAlso pMode <> ReceiptMode.BatchTransaction Then
            For Each cft As cFeeThumbnail In Fees
                If Globals.CourtTypes.IsRestitutionFee(cft.FeeID) AndAlso cft.EffectiveAmountOutstanding > 0 Then
                    cft.Conundrum = Nothing
                    bIgnoreOthers = True
                    Exit For
                End If
            Next
        End If
        'The first thing that we are going to do is the disbursements.
        Dim llMin As Integer = MinDisbPaymentPriority
        ' The tiers run from the lowest MinPaymentPriority to the highest MaxPaymentPriority over
        ' all fees; with no fees the range is 1000 to 0 and the tier loops do not run.
        Dim llMax As Integer = MaxDisbPaymentPriority

        For Each loFt As cFeeThumbnail In Fees
            ' Fees whose priority number is above pFeePaymentPriority are skipped, so a call with
            ' 3 covers every fee at 3 or below.
            If loFt.FeePaymentPriority > pFeePaymentPriority Then
                Continue For
            End If
            If loFt.DoNotModify Then
                Continue For
            End If
            If PaymentPlan IsNot Nothing Then
                ' With a plan, a fee with a positive CaseFeeID must belong to that plan, while
                ' fees with CaseFeeID 0 or less pass regardless. Without a plan, plan fees are
                ' skipped unless a bond is being released.
                If loFt.CaseFeeID > 0 AndAlso loFt.PaymentPlanID <> PaymentPlan.PaymentPlanID Then
                    Continue For
                End If
            Else
                If loFt.PaymentPlanID > 0 AndAlso Not frombondrelease Then
                    Continue For
                End If
            End If
            If Not String.IsNullOrEmpty(loFt.Conundrum) Then
                Continue For
            End If
            ' A fee whose void date is anything other than Date.MinValue is skipped.
            If Not loFt.VoidDate = Nothing Then
                Continue For
            End If
            If bIgnoreOthers AndAlso Not Globals.CourtTypes.IsRestitutionFee(loFt.FeeID) AndAlso Not frombondrelease Then
                Continue For
            End If

            If loFt.Balance > 0 Then
                ' Bonds are used only when UseBonds is on and the BOND payment type may pay this
                ' fee; in every tier, each bond in BondPayments is tried until the fee's balance
                ' reaches 0.
                If UseBonds AndAlso Globals.PaymentTypes.GetByPaymentType("BOND").CanPayFee(loFt.FeeID) Then
                    For m As Integer = llMin To llMax
                        For Each bondPayment As cPayment In BondPayments
                            If bondPayment.DoNotApply Then
                                Continue For
                            End If
                            If bondPayment.Balance > 0 AndAlso String.Compare(bondPayment.PaymentType, "BOND", True) = 0 AndAlso loFt.Balance > 0 Then
                                ' Example: right-now cap 70, bond balance 100, fee allocation 50
                                ' with 20 already applied; lnx becomes 70, and the call receives
                                ' Min({70, 30}) = 30.
                                lnx = MaxAmountCanPayOnCaseRightNow
                                If bondPayment.Balance <= lnx Then
                                    lnx = bondPayment.Balance
                                End If
                                If lnx > 0 Then
                                    lAppliedAmount = 0
                                    ' The tier number is passed along with the capped amount;
                                    ' lAppliedAmount is zeroed before each call and read
                                    ' afterwards as the amount that was placed.
                                    loFt.ApplyPayment(bondPayment, Globals, Min({lnx, loFt.AllocationAmount - loFt.AmountApplied}), m, lAppliedAmount)
                                    If lAppliedAmount > 0 Then
                                        TotalApplied = TotalApplied + lAppliedAmount
                                        'Total applied is not used row!!! and maxamountcanpayonacaserightnow is.
                                        If Not pGlobalPayments.Contains(bondPayment) Then
                                            bondPayment.PaymentID = 0
                                            pGlobalPayments.AddItem(bondPayment)
                                            loFt.SetPaymentID(bondPayment)
                                        End If
                                    End If

                                End If
                                ' Paying off the fee leaves only the bond loop; the tier loop goes
                                ' on, but the Balance > 0 test skips every bond.
                                If loFt.Balance = 0 Then
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                End If

                ' Next, every shared payment is tried in each tier. Payments marked DoNotApply,
                ' voided payments and bond payments from other cases are skipped, the last unless
                ' a bond is being released.
                For i = llMin To llMax
                    For Each loPayment As cPayment In pGlobalPayments
                        If loPayment.DoNotApply Then
                            Continue For
                        End If
                        If String.Compare(loPayment.PaymentType, "BOND", True) = 0 AndAlso loPayment.CaseID <> CaseID AndAlso Not frombondrelease Then
                            Continue For
                        End If
                        If Not loPayment.VoidDate = Nothing Then
                            Continue For
                        End If
                        If loPayment.Balance > 0 AndAlso loFt.Balance > 0 Then
                            lnx = MaxAmountCanPayOnCaseRightNow()
                            If loPayment.Balance <= lnx Then
                                lnx = loPayment.Balance
                            End If
                            If lnx > 0 Then
                                lAppliedAmount = 0
                                loFt.ApplyPayment(loPayment, Globals, Min({lnx, loFt.AllocationAmount - loFt.AmountApplied}), i, lAppliedAmount)
                                If lAppliedAmount > 0 Then
                                    ' Writing TotalApplied also lowers the right-now cap by the
                                    ' applied amount, which limits the next payment.
                                    TotalApplied = TotalApplied + lAppliedAmount
                                End If
                            End If
                        End If
                        ' Scanning payments stops as soon as the fee is paid off, and the check
                        ' after the loop then leaves the tier loop as well.
                        If loFt.Balance = 0 Then

                            Exit For
                        End If
                    Next 'Next Payment Here.
                    If loFt.Balance = 0 Then Exit For
                Next 'Next application here.
            End If 'loft.balance >0 Then Exit For

            ' Reached only by fees that passed every filter, whether or not they received money.
            loFt.UpdateContol()

        Next


        'all of the other payment types here. GOes through each application type here. First.
        If Not MaxSet Then _MaxAmountTotalCanPayOnCase = TotalPaidOnCase()

        ' By this point an unset cap has been replaced by TotalPaidOnCase, so after the run it
        ' equals what was actually placed on fees; Update is raised once at the end.
        RaiseEvent Update()
        Return
    End Sub

    ''' <summary>
    ''' Has the same purpose and capping rules as ApplyPayments, but filters the fees once into a
    ''' list and reverses the loops, so each priority tier runs over every listed fee. It includes
    ''' only fees whose priority equals pFeePaymentPriority and that had a positive balance when
    ''' filtered. With a plan, fees with CaseFeeID 0 or less are left out.
    ''' </summary>
    Public Sub ApplyPayments2(ByVal pGlobalPayments As cPayments, ByVal Globals As cGlobal, ByVal pFeePaymentPriority As Integer, ByVal pMode As ReceiptMode, PaymentPlan As cPaymentPlan, Optional ByVal frombondrelease As Boolean = False)
        Dim lAppliedAmount As Decimal = 0, lnx As Decimal = TotalOutstanding(Globals) - TotalPaidOnCase(), bIgnoreOthers As Boolean = False

        If Not MaxSet Then 'MaxSet Should be false here
            If Not UserSetMaxAmount Then
                _MaxAmountTotalCanPayOnCase = TotalOutstanding(Globals)
            End If
            _MaxAmountCanPayOnCaseRightNow = _MaxAmountTotalCanPayOnCase
        End If
        If Globals.Settings.CashierRestitutionAlone AndAlso pMode <> ReceiptMode.BatchTransaction Then
            For Each cft As cFeeThumbnail In Fees
                If Globals.CourtTypes.IsRestitutionFee(cft.FeeID) AndAlso cft.EffectiveAmountOutstanding > 0 Then
                    cft.Conundrum = Nothing
                    bIgnoreOthers = True
                    Exit For
                End If
            Next
        End If
        'The first thing that we are going to do is the disbursements.
        Dim llMin As Integer = MinDisbPaymentPriority
        Dim llMax As Integer = MaxDisbPaymentPriority


        'The idea is to filter the fees first
        Dim processList = Fees.Where(Function(x) x.FeePaymentPriority = pFeePaymentPriority AndAlso x.Balance > 0 AndAlso Not x.DoNotModify).ToList()
        ' The filters run in this order: priority, positive balance and DoNotModify, then plan
        ' membership, then void date and conundrum, then restitution-only mode. Because the list
        ' is built once, a fee paid off in an early tier stays in it; the Balance > 0 test on
        ' shared payments skips it later.
        If PaymentPlan IsNot Nothing Then
            processList = processList.Where(Function(x) x.CaseFeeID > 0 AndAlso x.PaymentPlanID = PaymentPlan.PaymentPlanID).ToList()
        Else
            processList = processList.Where(Function(x) x.PaymentPlanID = 0 OrElse frombondrelease).ToList()
        End If
        processList = processList.Where(Function(x) x.VoidDate = Nothing AndAlso String.IsNullOrWhiteSpace(x.Conundrum)).ToList()

        If bIgnoreOthers AndAlso Not frombondrelease Then
            processList = processList.Where(Function(x) Globals.CourtTypes.IsRestitutionFee(x.FeeID)).ToList()
        End If

        ''get the bond payment type
        Dim bondpaymentype As cPaymentType = Globals.PaymentTypes.GetByPaymentType("BOND")
        ' The BOND payment type is looked up once before the loops rather than once per fee.
        For i = llMin To llMax

            For Each ft As cFeeThumbnail In processList

                If UseBonds AndAlso bondpaymentype.CanPayFee(ft.FeeID) Then
                    For Each bondPayment As cPayment In BondPayments
                        If bondPayment.DoNotApply Then
                            Continue For
                        End If

                        If bondPayment.Balance > 0 AndAlso String.Equals(bondPayment.PaymentType, "BOND", StringComparison.CurrentCultureIgnoreCase) Then

                            lnx = MaxAmountCanPayOnCaseRightNow
                            If bondPayment.Balance <= lnx Then
                                lnx = bondPayment.Balance
                            End If
                            If lnx > 0 Then
                                lAppliedAmount = 0
                                ft.ApplyPayment(bondPayment, Globals, Min({lnx, ft.AllocationAmount - ft.AmountApplied}), i, lAppliedAmount)
                                If lAppliedAmount > 0 Then
                                    TotalApplied = TotalApplied + lAppliedAmount
                                    'Total applied is not used row!!! and maxamountcanpayonacaserightnow is.
                                    If Not pGlobalPayments.Contains(bondPayment) Then
                                        bondPayment.PaymentID = 0
                                        pGlobalPayments.AddItem(bondPayment)
                                        ft.SetPaymentID(bondPayment)
                                    End If
                                End If
                            End If
                        End If
                    Next
                End If

                'if payment type is bond then do not do anything.
                For Each loPayment As cPayment In pGlobalPayments
                    If loPayment.DoNotApply Then
                        Continue For
                    End If
                    If String.Equals(loPayment.PaymentType, "BOND", StringComparison.CurrentCultureIgnoreCase) AndAlso loPayment.CaseID <> CaseID AndAlso Not frombondrelease Then
                        Continue For
                    End If
                    If Not loPayment.VoidDate = Nothing Then
                        Continue For
                    End If
                    'Q: Does the amount outstanding matter here or the balance ? what about interest outsanding?
                    If loPayment.Balance > 0 AndAlso ft.Balance > 0 Then
                        'whats the max amount we can knock off from this fee, not (payment amount not temp amount used)
                        lnx = MaxAmountCanPayOnCaseRightNow
                        'if balance is less than
                        If loPayment.Balance <= lnx Then
                            lnx = loPayment.Balance
                        End If
                        If lnx > 0 Then
                            lAppliedAmount = 0
                            ft.ApplyPayment(loPayment, Globals, Min({lnx, ft.AllocationAmount - ft.AmountApplied}), i, lAppliedAmount)
                            If lAppliedAmount > 0 Then
                                TotalApplied = TotalApplied + lAppliedAmount
                            End If

                        End If
                    End If
                Next

                ft.UpdateContol()

            Next
        Next

        'all of the other payment types here. GOes through each application type here. First.
        If Not MaxSet Then _MaxAmountTotalCanPayOnCase = TotalPaidOnCase()

        ' As in ApplyPayments, an unset cap becomes the amount actually paid before Update is
        ' raised.
        RaiseEvent Update()
        Return
    End Sub

    ''' <summary>
    ''' Adds a bond payment to BondPayments.
    ''' </summary>
    ''' <param name="pcaseBond">cCaseBond</param>
    ''' <param name="pAmount">Payment Amount.</param>
    ''' <remarks></remarks>
    Public Sub AddBondPayment_ToBeUsedInReleaseBond(ByVal pcaseBond As cCaseBond, ByVal pAmount As Decimal)
        ' Adds the bond straight to the collection with the given amount. Unlike bonds loaded by
        ' Initialize, it gets no duplicate check and no BondAmountUsed_Up handler, and
        ' BondAmountAvailable is not changed.
        BondPayments.Add(New cPayment(pcaseBond, pAmount, -1))
    End Sub
    ''' <summary>
    ''' Returns the smallest value, or 0 for an empty array; a negative entry is returned unchanged.
    ''' Example: Min({70, 30}) gives 30, and Min({-5, 10}) gives -5.
    ''' </summary>
    Public Shared Function Min(pDecimals() As Decimal) As Decimal
        Dim ldMin As Decimal = 0
        If pDecimals.Length > 0 Then
            ldMin = pDecimals(0)
        Else
            Return 0
        End If

        For Each d As Decimal In pDecimals
            If d < ldMin Then
                ldMin = d
            End If
        Next
        Return ldMin
    End Function
    ''' <summary>
    ''' Applies payments from an imported payment file with fewer checks than ApplyPayments: no user
    ''' cap, plan, DoNotModify, conundrum, fee void date, restitution or DoNotApply check, and no
    ''' bond step. When money lands on a fee that has related service fees, AddRelatedFees is raised
    ''' with their IDs.
    ''' </summary>
    Public Sub ApplyPaymentsFromPaymentFile(ByVal pGlobalPayments As cPayments, ByVal Globals As cGlobal, ByVal pFeePaymentPriority As Integer)
        Dim lAppliedAmount As Decimal = 0, lnx As Decimal = TotalOutstanding(Globals) - TotalPaidOnCase(), relatedFees As List(Of Integer)

        ' When no cap is stored, the cap becomes the outstanding total even if the user flag is
        ' set.
        If Not MaxSet Then
            _MaxAmountTotalCanPayOnCase = TotalOutstanding(Globals)
            _MaxAmountCanPayOnCaseRightNow = _MaxAmountTotalCanPayOnCase
        End If

        Dim llMin As Integer = MinDisbPaymentPriority
        Dim llMax As Integer = MaxDisbPaymentPriority
        For Each loFt As cFeeThumbnail In Fees
            If loFt.FeePaymentPriority > pFeePaymentPriority Then
                Continue For
            End If
            If loFt.Balance > 0 Then
                For i = llMin To llMax
                    For Each loPayment As cPayment In pGlobalPayments
                        ' Bond payments from other cases are always skipped here.
                        If String.Compare(loPayment.PaymentType, "BOND", True) = 0 AndAlso loPayment.CaseID <> CaseID Then
                            Continue For
                        End If
                        If Not loPayment.VoidDate = Nothing Then
                            Continue For
                        End If
                        If loPayment.Balance > 0 AndAlso loFt.Balance > 0 Then
                            lnx = MaxAmountCanPayOnCaseRightNow()
                            If loPayment.Balance <= lnx Then
                                lnx = loPayment.Balance
                            End If
                            If lnx > 0 Then
                                lAppliedAmount = 0
                                loFt.ApplyPayment(loPayment, Globals, Min({lnx, loFt.AllocationAmount - loFt.AmountApplied}), i, lAppliedAmount)
                                If lAppliedAmount > 0 Then
                                    ' Related service fee IDs are looked up only after a positive
                                    ' application, and the event fires once per such application,
                                    ' so a fee paid from two payments raises it twice.
                                    relatedFees = Globals.RelatedFees.GetServiceFeeIDs(loFt.FeeID)
                                    TotalApplied = TotalApplied + lAppliedAmount
                                    If relatedFees.Count > 0 Then
                                        RaiseEvent AddRelatedFees(loFt.CaseID, loFt.CaseFeeID, relatedFees, Globals)
                                    End If
                                End If

                            End If

                        End If
                        If loFt.Balance = 0 Then
                            Exit For
                        End If
                    Next 'Next Payment Here.
                    If loFt.Balance = 0 Then Exit For
                Next 'Next application here.
            End If 'loft.balance >0 Then Exit For

            loFt.UpdateContol()

        Next
        'all of the other payment types here. GOes through each application type here. First.
        If Not MaxSet Then _MaxAmountTotalCanPayOnCase = TotalPaidOnCase()

        ' An unset cap has already become the amount paid when Update is raised.
        RaiseEvent Update()
        Return
    End Sub
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MaxDisbPaymentPriority() As Integer
        ' Highest MaxPaymentPriority over every fee, refund overage fees included; 0 when the list
        ' is empty.
        Dim lnMax As Integer = 0, lnY As Integer = 0
        For Each cft As cFeeThumbnail In Fees
            lnY = cft.MaxPaymentPriority
            If lnY > lnMax Then lnMax = lnY
        Next
        Return lnMax
    End Function

    ''' <summary>
    ''' Counts only refund overage fees; 0 when there are none.
    ''' </summary>
    Public Function MaxDisbPaymentPriorityRefundOverage() As Integer
        Dim lnMax As Integer = 0, lnY As Integer = 0
        For Each cft As cFeeThumbnail In Fees
            If cft.IsRefundOverage Then
                lnY = cft.MaxPaymentPriority
                If lnY > lnMax Then lnMax = lnY
            End If
        Next

        Return lnMax
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MaxFeePaymentPriority() As Integer
        ' Highest FeePaymentPriority over every fee; 0 when the list is empty.
        Dim lnMax As Integer = 0, lnY As Integer = 0
        For Each cft As cFeeThumbnail In Fees
            lnY = cft.FeePaymentPriority
            If lnY > lnMax Then
                lnMax = lnY
            End If
        Next
        Return lnMax
    End Function

    ''' <summary>
    ''' Counts only refund overage fees; 0 when there are none.
    ''' </summary>
    Public Function MaxFeePaymentPriorityRefundOverage() As Integer
        Dim lnMax As Integer = 0, lnY As Integer = 0
        For Each cft As cFeeThumbnail In Fees
            If cft.IsRefundOverage Then
                lnY = cft.FeePaymentPriority
                If lnY > lnMax Then
                    lnMax = lnY
                End If
            End If
        Next
        Return lnMax
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MinDisbPaymentPriority() As Integer
        ' Lowest MinPaymentPriority over every fee, starting from 1000; an empty list, or one
        ' where every value is 1000 or more, gives 1000.
        Dim lnMin As Integer = 1000, lnY As Integer = 1000
        For Each cft As cFeeThumbnail In Fees
            lnY = cft.MinPaymentPriority
            If lnY < lnMin Then
                lnMin = lnY
            End If
        Next
        If lnY < lnMin Then
            lnMin = lnY
        End If
        Return lnMin
    End Function
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function MinFeePaymentPriority() As Integer
        ' Lowest FeePaymentPriority over every fee, starting from 1000; an empty list gives 1000.
        Dim lnMin As Integer = 1000, lnY As Integer = 1000
        For Each cft As cFeeThumbnail In Fees
            lnY = cft.FeePaymentPriority
            If lnY < lnMin Then
                lnMin = lnY
            End If
        Next
        If lnY < lnMin Then
            lnMin = lnY
        End If
        Return lnMin
    End Function

    Public Function MinRestitutionPaymentPriority() As Integer
        ' Lowest positive restitution priority among fees with restitution detail; priorities of
        ' zero or less are ignored, and 1000 comes back when none qualifies.
        Dim returnvalue As Integer = 1000
        For Each ft In Fees
            If ft.RestitutionDetail IsNot Nothing Then
                If ft.RestitutionDetail.PaymentPriority > 0 Then
                    If ft.RestitutionDetail.PaymentPriority < returnvalue Then
                        returnvalue = ft.RestitutionDetail.PaymentPriority
                    End If
                End If
            End If
        Next

        Return returnvalue
    End Function
    Public Function MaxRestitutionPaymentPriority() As Integer
        ' Highest positive restitution priority among fees with restitution detail; 0 when none
        ' qualifies.
        Dim returnvalue As Integer = 0
        For Each ft In Fees


            If ft.RestitutionDetail IsNot Nothing Then
                If ft.RestitutionDetail.PaymentPriority > 0 Then
                    If ft.RestitutionDetail.PaymentPriority > returnvalue Then
                        returnvalue = ft.RestitutionDetail.PaymentPriority
                    End If
                End If
            End If

        Next
        Return returnvalue
    End Function
    Public Sub ResetCase()
        ' Clearing TotalApplied through its setter restores the right-now figure to the whole cap.
        ' Only a case with ID -1 loses its MaxSet flag, so its cap is recomputed on the next apply
        ' run. BondAmountAvailable is read from bond balances only after those balances are reset.
        TotalApplied = 0
        If CaseID = -1 Then
            MaxSet = False
        End If

        Fees.ResetFees()
        ResetBondPayments()
        BondAmountAvailable = TotalBondAmountAvailable
    End Sub

    Public Sub ResetConundrum()
        Fees.ResetConundrum()
    End Sub
    Public Sub ResetBondPayments()
        ' Resets each bond payment's amounts; BondAmountAvailable is left alone here, and
        ' ResetCase recomputes it afterwards.
        For Each bp As cPayment In BondPayments
            bp.ResetAmounts()
        Next

    End Sub

    Public Function TotalBondAmountAvailable() As Decimal
        ' Sum of current bond balances; 0 when the list is empty.
        Dim tot As Decimal = 0
        For Each bp As cPayment In BondPayments
            tot += bp.Balance
        Next
        Return tot

    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean = False ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' disposedValue makes a second call do nothing. Fees and each bond payment are disposed,
        ' the list is cleared and the field is set to Nothing, so BondPayments returns Nothing
        ' afterwards.
        If Not disposedValue Then
            If disposing Then
                Fees.Dispose()
                For Each cp As cPayment In BondPayments
                    cp.Dispose()
                Next
                BondPayments.Clear()

                _BondPayments = Nothing
            End If

        End If
        disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Public Event BondAmountUsed_Up(sender As cPayment, e As EventArgs)
    ''' <summary>
    ''' Raised by the public cap setter, MaxAmountCanPayOnCaseFromUser, UseBonds, Refresh and
    ''' HandleRefactor; the silent setter and the apply methods never raise it.
    ''' </summary>
    Public Event Refactor()

    Public Event AmountAppliedToFeeFromCMF(pcFeethumb As cFeeThumbnail, e As EventArgs)
    ''' <summary>
    ''' Raised by UseBonds, UpdateControl and at the end of each apply method.
    ''' </summary>
    Public Event Update()
    Public Event UpdateCaseItems()
    ''' <summary>
    ''' Raised only by ApplyPaymentsFromPaymentFile, after money lands on a fee that has related
    ''' service fees.
    ''' </summary>
    Public Event AddRelatedFees(pCaseID As Integer, pCaseFeeID As Integer, pRelatedFeeIDs As List(Of Integer), pGlobals As cGlobal)
    ''' <summary>
    ''' Raised by MaxAmountCanPayOnCaseFromUser with the stored total cap.
    ''' </summary>
    Public Event UserSetMaxAmountThrougUI(caseid As Integer, amount As Decimal)
    ''' <summary>
    ''' 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub HandleAmountAppliedToFeeCMF(pcFeethumb As cFeeThumbnail, e As EventArgs) Handles _Fees.AmountAppliedToFee
        RaiseEvent AmountAppliedToFeeFromCMF(pcFeethumb, e)
    End Sub

    ''' <summary>
    ''' 
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Public Sub HandleBondAmountUsed_Up(sender As cPayment, e As EventArgs)
        'subtract the amount from the total
        BondAmountAvailable = BondAmountAvailable - sender.TempAmountUsed
        ' BondAmountAvailable has already been lowered by the bond's TempAmountUsed when the event
        ' is passed on; for example, 500 available with 120 used leaves 380. Only bonds loaded by
        ' Initialize are wired to this handler.
        RaiseEvent BondAmountUsed_Up(sender, e)
    End Sub

    Public Sub HandleRefactor() Handles _Fees.Refactor
        ' For a case with ID -1, the total cap is recomputed from the fee collection's outstanding
        ' total before Refactor is passed on; the right-now figure and MaxSet are not changed
        ' here.
        If CaseID = -1 Then
            _MaxAmountTotalCanPayOnCase = Fees.TotalAmountOustanding()
        End If
        RaiseEvent Refactor()
    End Sub

#Region "notice properties"

    ''' <summary>
    ''' Set by the first constructor before loading; when True, TotalOutstanding counts fees from
    ''' every plan, and the apply methods let plan fees and other cases' bond payments through when
    ''' their own frombondrelease argument is True.
    ''' </summary>
    Public Property FromBondRelease As Boolean = False

    ''' <summary>
    ''' Address through DateOfBirth, with the court date and charge fields, are filled by Initialize
    ''' from the case; each is blank or Date.MinValue when its source is missing.
    ''' </summary>
    Public Property Address() As String

    Public Property City() As String

    Public Property State() As String

    Public Property Zip() As String

    Public Property FirstName() As String

    Public Property MiddleName() As String

    Public Property LastName() As String

    Public Property MustAppear() As Boolean

    ''' <summary>
    ''' Not set anywhere in this class.
    ''' </summary>
    Public Property FineAmount() As Decimal

    Public Property CourtDate() As Date

    Public Property ViolationDate() As Date

    Public Property CitationNumber() As String

    Public Property Charge() As String

    Public Property Code() As String

    Public Property DateOfBirth() As Date
    ''' <summary>
    ''' True if a judge has ordered traffic school on this case.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Use this to fill the judge ordered school lable</remarks>
    Public Property JudgeOrderedSchool() As Boolean = False
    ''' <summary>
    ''' Not set anywhere in this class.
    ''' </summary>
    Public Property TotalGlobalPaymentAmount As Decimal
#End Region

End Class

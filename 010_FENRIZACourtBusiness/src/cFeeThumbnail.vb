' Represents one fee line on a payment screen. A line can be built from a catalog fee, which is
' either a priced non-case fee or a summary line holding one amount. It can also be built from a
' case fee or from a saved transaction detail. Each line keeps the fee's totals, what was paid
' before, what is outstanding, what is applied now and the remaining balance. It also owns a
' disbursement collection that is created on first use and through which payments are spread by
' priority. Writing AmountApplied recomputes Balance, ApplyPayment goes through that setter, and
' the events let the hosting control rebuild, refresh or remove the line. Every constructor
' subscribes to the shared cTransactionDetail.DoNotModifyEvent, and Dispose is what removes that
' subscription again.
Imports System.Windows.Forms

Public Class cFeeThumbnail
    Implements IDisposable

#Region " Member Variables "

    ''' <summary>
    ''' Holds -1 for lines not tied to a case. These are the catalog-fee constructor and the
    ''' non-case branch of the transaction-detail constructor.
    ''' </summary>
    Private _CaseID As Int32 = 0
    Private _CaseFeeID As Int32 = 0
    Private _FeeID As Int32 = 0
    Private _FeeType As Int16 = 0
    Private _FeePaymentPriority As Integer = 0
    Private _CaseBondID As Int32 = 0
    ''' <summary>
    ''' On drawdown case fees, this amount and the ones below are stored negated, and
    ''' _DrawdownNegated records that.
    ''' </summary>
    Private _FeeBaseAmount As Decimal = CDec(0)
    Private _Quantity As Int32 = 0
    Private _TotalFee As Decimal = CDec(0)
    Private _PreviousPaid As Decimal = CDec(0)
    Private _AmountOutstanding As Decimal = CDec(0)
    Private _InterestAccrued As Decimal = CDec(0)
    Private _InterestPaid As Decimal = CDec(0)
    Private _AmountApplied As Decimal = CDec(0)
    Private _Balance As Decimal = CDec(0)

    ''' <summary>
    ''' These restitution amounts take the place of the plain ones in the Effective* properties
    ''' whenever RestitutionDetail is set.
    ''' </summary>
    Private _RestitutionTotalFee As Decimal = CDec(0)
    Private _RestitutionAmountPaid As Decimal = CDec(0)
    Private _RestitutionAmountOutstanding As Decimal = CDec(0)

    ''' <summary>
    ''' Created on first read of Disbursements. ChangeFeeBaseAmount and ChangeQuantity drop it so
    ''' the next read starts an empty collection.
    ''' </summary>
    Private _Disbursements As cFeeDisbursementThumbnails = Nothing
    Private _FeeDescription As String = String.Empty
    Private _FeeCode As String = String.Empty
    Private _AllowMultiple As Boolean = False
    Private _AllowFeeBaseOverride As Boolean = False
    Private _DisableControl As Boolean = False

    ''' <summary>
    ''' Whether this is Nothing decides if the Effective* properties return plain or restitution
    ''' amounts.
    ''' </summary>
    Private _RestitutionDetail As cRestitutionDetail = Nothing

    ''' <summary>
    ''' Only the case-fee constructor sets this. PercentagePaid reads the saved amount paid from it.
    ''' </summary>
    Private _CaseFee As cCaseFee = Nothing
    Private _Casebond As cCaseBond = Nothing
    Private _RefundOverage As Boolean = False
    Private _Conversion As Boolean = False
    Private _ConversionReverse As Boolean = False

    ''' <summary>
    ''' The RelatedParentObject values are only stored and exposed through their properties; nothing
    ''' in this class reads them.
    ''' </summary>
    Private _RelatedParentObjectID As Int32 = 0
    Private _RelatedParentObjectCaseID As Int32 = 0
    Private _RelatedParentObjectCode As String = String.Empty
    Private _RelatedParentObjectType As System.Type

    Private _AllowAllocation As Boolean = False
    Private _AllocationAmount As Decimal = CDec(0)

    ''' <summary>
    ''' HandleDoNotModifyEvent compares this against the ID of the raised transaction detail.
    ''' </summary>
    Public TransactionDetailID As Int32 = 0
    ''' <summary>
    ''' Nothing for a Date is its minimum value, so a line without a saved detail reports that as
    ''' its void date.
    ''' </summary>
    Public VoidDate As Date = Nothing

    Private _paymentPlanID As Integer = 0

    Private _conundrum As String = String.Empty

    ''' <summary>
    ''' Created on the first read of WaivedFees. WaivedFeesString checks the field itself, so it can
    ''' return an empty string without creating the list.
    ''' </summary>
    Private _waivedFees As List(Of Integer) = Nothing
    Private _refundInfo As cRefundInfo

    Private _escrowAccountID As Integer = 0

    ''' <summary>
    ''' Set only by the case-fee constructor for drawdown fees. It makes the AmountApplied setter
    ''' negate the outstanding amount again.
    ''' </summary>
    Private _DrawdownNegated As Boolean = False

#End Region

#Region " Constructor "

    ''' <summary>
    ''' When the optional decimal stays at -1, this builds a non-case line from the fee's temp base
    ''' amount and quantity. For example, base 25 and quantity 2 give outstanding, total, balance
    ''' and allocation of 50 each. Any other value builds a summary line for that amount, with
    ''' quantity 1 and FeeID -1, and loads no disbursements.
    ''' </summary>
    Public Sub New(ByVal pcFee As cFee, _
                   Optional ByVal DoNotUseThisIfYouDontKnowWhatThisIsFor As Decimal = -1, _
                   Optional ByVal bRefundOverage As Boolean = False)

        If DoNotUseThisIfYouDontKnowWhatThisIsFor = -1 Then
            _CaseID = -1
            _CaseFeeID = 0
            _FeeID = pcFee.FeeID
            _FeeType = pcFee.FeeType
            ' The temp values must be read before CreateDisbursements runs, because it overwrites
            ' the fee's temps and resets them at the end.
            _FeeBaseAmount = pcFee.TempFeeBaseAmount
            _Quantity = pcFee.TempQuantity
            _AmountOutstanding = pcFee.TempFeeBaseAmount * CDec(pcFee.TempQuantity)
            _TotalFee = _AmountOutstanding
            _PreviousPaid = CDec(0)
            _FeeDescription = pcFee.FeeShortDescription
            _FeeCode = pcFee.FeeCode
            _AllowMultiple = pcFee.AllowMultiple
            _AllowFeeBaseOverride = pcFee.AllowFeeBaseOverride
            CreateDisbursements(pcFee)
            ' _AmountApplied is still zero here, so Balance starts equal to the outstanding
            ' amount.
            _Balance = _AmountOutstanding - _AmountApplied
            _RefundOverage = bRefundOverage
            _FeePaymentPriority = pcFee.FeePaymentPriority
            _AllocationAmount = _AmountOutstanding
        Else
            _FeeBaseAmount = DoNotUseThisIfYouDontKnowWhatThisIsFor
            _Quantity = 1
            _AmountOutstanding = _FeeBaseAmount * CDec(Me.Quantity)
            _FeeID = -1
            ' The description is padded with dashes to 85 characters.
            _FeeDescription = "TOTAL NON-CASE FEES".PadRight(85, "-"c)
        End If
        ' The event is shared by all instances, so it holds a reference to this line until Dispose
        ' removes the handler.
        AddHandler cTransactionDetail.DoNotModifyEvent, AddressOf HandleDoNotModifyEvent
    End Sub

    ''' <summary>
    ''' With no disbursement map, the line mirrors the case fee's saved totals with interest
    ''' included. With a map, its values are summed and the line counts as fully applied. For
    ''' example, a map of {5: 10, 7: 15} gives base, total, outstanding, applied and allocation of
    ''' 25 and a balance of 0.
    ''' </summary>
    Public Sub New(ByVal pcCaseFee As cCaseFee, Optional ByVal specificdisbursements As SortedList(Of Integer, Decimal) = Nothing, Optional ByVal pPaymentPlanID As Integer = 0)

        _CaseID = pcCaseFee.CaseID
        _CaseFeeID = pcCaseFee.CaseFeeID
        _FeeID = pcCaseFee.Fee.FeeID
        _FeeType = pcCaseFee.Fee.FeeType

        If specificdisbursements Is Nothing Then
            _FeeBaseAmount = pcCaseFee.AmountOutstanding
            
            ' RestitutionDetail is not assigned until further down, so the Effective* reads here
            ' return the plain fields just set, which must be assigned first. For example, a total
            ' of 100 with 30 paid and no interest stores -100 and -30, and the balance becomes
            ' -(-100 - -30) = 70.
            If pcCaseFee.DrawdownFee Then
                _TotalFee = -(pcCaseFee.TotalFee + pcCaseFee.InterestAccrued)
                _PreviousPaid = -(pcCaseFee.AmountPaid + pcCaseFee.InterestPaid)
                _AmountOutstanding = -pcCaseFee.AmountOutstanding
                _InterestAccrued = -pcCaseFee.InterestAccrued
                _InterestPaid = -pcCaseFee.InterestPaid
                _Balance = -(EffectiveTotalFee - EffectivePreviousPaid)
                _AllocationAmount = -EffectiveAmountOutstanding
                _DrawdownNegated = True
            Else
                ' For example, a total of 100 plus 5 interest, with 30 paid plus 2 interest paid,
                ' gives a total of 105, previous paid of 32 and a balance of 73.
                _TotalFee = pcCaseFee.TotalFee + pcCaseFee.InterestAccrued
                _PreviousPaid = pcCaseFee.AmountPaid + pcCaseFee.InterestPaid
                _AmountOutstanding = pcCaseFee.AmountOutstanding
                _InterestAccrued = pcCaseFee.InterestAccrued
                _InterestPaid = pcCaseFee.InterestPaid
                _Balance = EffectiveTotalFee - EffectivePreviousPaid
                _AllocationAmount = EffectiveAmountOutstanding
            End If
            _AmountApplied = CDec(0)
        Else
            For Each k As Integer In specificdisbursements.Keys
                _FeeBaseAmount += specificdisbursements.Item(k)
            Next
            _TotalFee = _FeeBaseAmount
            _PreviousPaid = CDec(0)
            _AmountOutstanding = _FeeBaseAmount
            _AmountApplied = _FeeBaseAmount
            _InterestAccrued = CDec(0)
            _InterestPaid = CDec(0)
            _Balance = CDec(0)
            _AllocationAmount = _FeeBaseAmount
        End If

        _Quantity = 1
        _FeePaymentPriority = pcCaseFee.Fee.FeePaymentPriority

        ' Restitution amounts are copied only for fees that the court types mark as restitution
        ' fees. Otherwise they stay zero and RestitutionDetail stays Nothing.
        If pcCaseFee.GlobalClass.CourtTypes.IsRestitutionFee(pcCaseFee.FeeID) Then
            _RestitutionDetail = pcCaseFee.RestitutionDetail
            _RestitutionTotalFee = pcCaseFee.RestitutionTotalFee
            _RestitutionAmountPaid = pcCaseFee.RestitutionAmountPaid
            _RestitutionAmountOutstanding = pcCaseFee.RestitutionAmountOutstanding
        End If

        ' A due date strictly inside the two bounds prefixes the description as "(short date) -
        ' short description". A date outside them leaves the plain short description.
        If pcCaseFee.DueDate > CDate(#01/01/1900#) AndAlso pcCaseFee.DueDate < CDate(#01/01/2500#) Then
            _FeeDescription = String.Format("({0}) - {1}", pcCaseFee.DueDate.ToShortDateString, pcCaseFee.Fee.FeeShortDescription)
        Else
            _FeeDescription = pcCaseFee.Fee.FeeShortDescription
        End If

        _FeeCode = pcCaseFee.Fee.FeeCode
        _AllowMultiple = False
        _AllowFeeBaseOverride = False
        ' With a map, each eligible disbursement's amount is read with SortedList.Item by its ID.
        ' The map must therefore contain every such ID, or the lookup throws.
        CreateDisbursements(pcCaseFee, specificdisbursements)
        _CaseFee = pcCaseFee
        ' An explicit positive plan ID takes precedence over the one stored on the case fee.
        If pPaymentPlanID > 0 Then
            Me.PaymentPlanID = pPaymentPlanID
        Else
            Me.PaymentPlanID = pcCaseFee.PaymentPlanID
        End If
        AddHandler cTransactionDetail.DoNotModifyEvent, AddressOf HandleDoNotModifyEvent
    End Sub

    ''' <summary>
    ''' Fee type, description, code and priority always come from the global fee catalog by FeeID.
    ''' Case settings are used only when a case is passed and the detail names a case fee. Otherwise
    ''' the line takes the catalog's multiple and override flags and gets CaseID -1 and CaseFeeID 0.
    ''' </summary>
    Public Sub New(ByVal pcTDetail As cTransactionDetail, ByVal pcCase As cCase, Optional ByVal pbLoadDisbursements As Boolean = False, Optional ByVal pPaymentPlanID As Integer = 0)

        _CaseFeeID = pcTDetail.CaseFeeID
        _FeeID = pcTDetail.FeeID
        _FeeType = pcTDetail.GlobalClass.Fees(_FeeID).FeeType
        _FeeDescription = pcTDetail.GlobalClass.Fees.Item(_FeeID).FeeShortDescription
        _FeeCode = pcTDetail.GlobalClass.Fees.Item(_FeeID).FeeCode
        _FeePaymentPriority = pcTDetail.GlobalClass.Fees(_FeeID).FeePaymentPriority

        ' Adds the detail's comma-separated waived fee IDs to WaivedFees.
        SetWaivedFees(pcTDetail.WaivedRelatedFees)

        If Not pcCase Is Nothing AndAlso _CaseFeeID > 0 Then
            _AllowMultiple = False
            _AllowFeeBaseOverride = False
            _CaseID = pcCase.CaseID
            ' AllowAllocation stays False when the case's court type does not list this fee.
            If Not pcCase.GlobalClass.CourtTypes(pcCase.CourtTypeID).CourtTypeFees.GetByFeeID(pcTDetail.FeeID) Is Nothing Then
                _AllowAllocation = pcCase.GlobalClass.CourtTypes(pcCase.CourtTypeID).CourtTypeFees.GetByFeeID(pcTDetail.FeeID).AllowAllocate
            End If
            ' The restitution detail is taken only when the case holds this case fee and that fee
            ' has a positive RestitutionID.
            If pcCase.CaseFees.Contains(_CaseFeeID) Then
                If pcCase.CaseFees(_CaseFeeID).RestitutionID > 0 Then
                    Dim pcCaseFee As cCaseFee = Nothing
                    Try
                        pcCaseFee = pcCase.CaseFees(_CaseFeeID)
                    Catch

                    End Try
                    If Not pcCaseFee Is Nothing Then
                        _RestitutionDetail = pcCase.CaseFees(_CaseFeeID).RestitutionDetail
                    End If
                End If
            End If
            If pPaymentPlanID > 0 Then
                Me.PaymentPlanID = pPaymentPlanID
            Else
                Me.PaymentPlanID = pcCase.CaseFees(pcTDetail.CaseFeeID).PaymentPlanID
            End If
        Else
            _AllowMultiple = pcTDetail.GlobalClass.Fees(_FeeID).AllowMultiple
            _AllowFeeBaseOverride = pcTDetail.GlobalClass.Fees(_FeeID).AllowFeeBaseOverride
            _CaseID = -1
            _RestitutionDetail = Nothing
            _CaseFeeID = 0
        End If

        _FeeBaseAmount = pcTDetail.FeeBaseAmount
        _Quantity = pcTDetail.Quantity

        ' Restitution lines put the detail's totals into the restitution fields and leave the
        ' plain ones at zero. The Effective* properties then return the detail's amounts.
        If Not RestitutionDetail Is Nothing Then
            _RestitutionTotalFee = pcTDetail.TotalFee
            _RestitutionAmountPaid = pcTDetail.PreviousPaid
            _RestitutionAmountOutstanding = pcTDetail.AmountOutstanding
        Else
            _TotalFee = pcTDetail.TotalFee
            _PreviousPaid = pcTDetail.PreviousPaid
            _AmountOutstanding = pcTDetail.AmountOutstanding
        End If
        
        ' The field and Balance are copied straight from the detail. The AmountApplied setter is
        ' bypassed, so Balance is not recomputed here.
        _AmountApplied = pcTDetail.AmountPaid
        _Balance = pcTDetail.Balance

        _AllocationAmount = pcTDetail.AllocationAmount
        ' Only lines built from a cCaseFee have CaseFee set. PercentagePaid reads
        ' PreviousPaid on this line instead of CaseFee.AmountPaid.
        _CaseFee = Nothing

        If pcTDetail.GlobalClass.PaymentTypes.IsRefundOrOverageFee(pcTDetail.FeeID) Then
            _RefundOverage = True
        End If

        ' Disbursements are built only when the caller asks for them and the detail is still
        ' modifiable. Otherwise the collection is created empty on first read.
        If pbLoadDisbursements AndAlso Not pcTDetail.DoNotModify Then
            If pcTDetail.CaseFeeID > 0 Then
                CreateDisbursements(pcCase.CaseFees(pcTDetail.CaseFeeID), Nothing)
            Else
                CreateDisbursements(pcTDetail.GlobalClass.Fees(pcTDetail.FeeID))
            End If
        End If

        _CaseBondID = pcTDetail.CaseBondID

        TransactionDetailID = pcTDetail.TransactionDetailID
        VoidDate = pcTDetail.VoidDate

        _escrowAccountID = pcTDetail.EscrowAccountID
        ' After this copy, HandleDoNotModifyEvent keeps the flag in step with later changes to the
        ' same detail.
        DoNotModify = pcTDetail.DoNotModify

        AddHandler cTransactionDetail.DoNotModifyEvent, AddressOf HandleDoNotModifyEvent
    End Sub


#End Region

#Region " Events "
    ''' <summary>
    ''' Through WithEvents, assigning a check here hooks its Deleting event to the handler further
    ''' down, which removes this line.
    ''' </summary>
    Private WithEvents _nsfCheck As cNSFCheck
    ''' <summary>
    ''' AmountAplliedToFee is raised after ApplyPayment uses money and after ResetDisbursements.
    ''' Refactor is raised after a base amount or quantity change unless the change is silent.
    ''' </summary>
    Public Event AmountAplliedToFee(ByVal pcFeeThumb As cFeeThumbnail, ByVal e As EventArgs)
    Public Event Refactor()
    Public Event UpdateControl()
    Public Event RemoveMe(ByVal pbSilent As Boolean)

#End Region

    Public Property DoNotModify As Boolean
    Public Property EditTransactionDate As DateTime
    Public Property EditTransactionPartyID As Integer

    Public ReadOnly Property PercentagePaid As Decimal
        Get
            ' The sum adds every payment amount held in every disbursement thumbnail. Reading
            ' Disbursements creates the collection if it does not exist yet.
            Dim PrevPaidFromDisbursements As Decimal = Me.Disbursements.Sum(Function(x) (x.Payments.Sum(Function(y) y.Amount)))
            ' Adds what this session's disbursement payments hold to the case fee's saved
            ' AmountPaid, or to PreviousPaid on lines without a case fee. For example, 40 saved
            ' plus 10 now over a total of 100 gives 0.5. A total of zero or below, including
            ' drawdown lines, returns 0 instead of dividing.
            Dim SavedPaid As Decimal = If(Me.CaseFee Is Nothing, Me.PreviousPaid, Me.CaseFee.AmountPaid)
            Return If(Me.TotalFee > 0, (SavedPaid + PrevPaidFromDisbursements) / Me.TotalFee, 0)
        End Get
    End Property

    ''' <summary>
    ''' Subtracts what this session's disbursement payments hold from the plain AmountOutstanding,
    ''' not from the restitution amount. For example, 80 outstanding with 30 paid leaves 50.
    ''' </summary>
    Public ReadOnly Property AmountOutstandingRightNow As Decimal
        Get
            Dim ActualAmountPaidFromDisbursements As Decimal = Me.Disbursements.Sum(Function(x) (x.Payments.Sum(Function(y) y.Amount)))
            Return Me.AmountOutstanding - ActualAmountPaidFromDisbursements
        End Get
    End Property
    ''' <summary>
    ''' Adds the amounts of all payments held in all disbursements of this line.
    ''' </summary>
    Public ReadOnly Property TotalPaymentsRightNow As Decimal
        Get
            Return Me.Disbursements.Sum(Function(x) (x.Payments.Sum(Function(y) y.Amount)))
        End Get
    End Property

    ''' <summary>
    ''' Replacing the check moves the WithEvents hook to the new object, and Nothing unhooks it.
    ''' </summary>
    Public Property NSFCheck As cNSFCheck
        Set(value As cNSFCheck)
            _nsfCheck = value
        End Set
        Get
            Return _nsfCheck
        End Get
    End Property



    Public Property EscrowAccountID As Integer
        Get
            Return _escrowAccountID
        End Get
        Set(ByVal value As Integer)
            _escrowAccountID = value
        End Set
    End Property

    Public Property RefundInfo() As cRefundInfo
        Get
            Return _refundInfo
        End Get
        Set(ByVal value As cRefundInfo)
            _refundInfo = value
        End Set
    End Property

#Region " Public Properites "

    ''' <summary>
    ''' Joins the waived IDs with commas and no spaces, so IDs 3 and 7 give "3,7". An empty or
    ''' never-set list gives an empty string.
    ''' </summary>
    Public ReadOnly Property WaivedFeesString() As String
        Get
            If _waivedFees Is Nothing Then Return String.Empty

            Dim sb As New System.Text.StringBuilder
            For Each fID As Integer In Me.WaivedFees
                sb.AppendFormat("{0}{1}", IIf(sb.Length > 0, ",", ""), fID)
            Next

            Return sb.ToString

        End Get
    End Property

    ''' <summary>
    ''' Never returns Nothing. It creates the list on first access, so SetWaivedFees can always add
    ''' to it.
    ''' </summary>
    Public ReadOnly Property WaivedFees() As List(Of Integer)
        Get
            If _waivedFees Is Nothing Then
                _waivedFees = New List(Of Integer)
            End If

            Return _waivedFees
        End Get
    End Property

    Public Property Conundrum() As String
        Get
            Return _conundrum
        End Get
        Set(ByVal value As String)
            _conundrum = value
        End Set
    End Property

    Public Property PaymentPlanID() As Integer
        Get
            Return _paymentPlanID
        End Get
        Set(ByVal value As Integer)
            _paymentPlanID = value
        End Set
    End Property

    Public Property CaseBondID() As Int32
        Get
            Return _CaseBondID
        End Get
        Set(ByVal value As Int32)
            _CaseBondID = value
        End Set
    End Property

    ''' <summary>
    ''' For example, 5 accrued and 2 paid leave 3. On drawdown lines both amounts are negated, so
    ''' the result comes out negative.
    ''' </summary>
    Public ReadOnly Property InterestOutstanding() As Decimal
        Get
            Return InterestAccrued - InterestPaid
        End Get
    End Property

    Public Property InterestAccrued() As Decimal
        Get
            Return _InterestAccrued
        End Get
        Set(ByVal value As Decimal)
            _InterestAccrued = value
        End Set
    End Property

    Public Property InterestPaid() As Decimal
        Get
            Return _InterestPaid
        End Get
        Set(ByVal value As Decimal)
            _InterestPaid = value
        End Set
    End Property

    Public Property AllocationAmount() As Decimal
        Get
            Return _AllocationAmount
        End Get
        Set(ByVal value As Decimal)
            _AllocationAmount = value
        End Set
    End Property

    Public Property AllowAllocation() As Boolean
        Get
            Return _AllowAllocation
        End Get
        Set(ByVal value As Boolean)
            _AllowAllocation = value
        End Set
    End Property

    Public Property FeePaymentPriority() As Integer
        Get
            Return _FeePaymentPriority
        End Get
        Set(ByVal value As Integer)
            _FeePaymentPriority = value
        End Set
    End Property

    Public Property RelatedParentObjectType() As System.Type
        Get
            Return _RelatedParentObjectType
        End Get
        Set(ByVal value As System.Type)
            _RelatedParentObjectType = value
        End Set
    End Property

    Public Property RelatedParentObjectCode() As String
        Get
            Return _RelatedParentObjectCode
        End Get
        Set(ByVal value As String)
            _RelatedParentObjectCode = value
        End Set
    End Property

    Public Property RelatedParentObjectCaseID() As Int32
        Get
            Return _RelatedParentObjectCaseID
        End Get
        Set(ByVal value As Int32)
            _RelatedParentObjectCaseID = value
        End Set
    End Property

    Public Property RelatedParentObjectID() As Int32
        Get
            Return _RelatedParentObjectID
        End Get
        Set(ByVal value As Int32)
            _RelatedParentObjectID = value
        End Set
    End Property

    Public Property ConversionReverse() As Boolean
        Get
            Return _ConversionReverse
        End Get
        Set(ByVal value As Boolean)
            _ConversionReverse = value
        End Set
    End Property

    Public Property Conversion() As Boolean
        Get
            Return _Conversion
        End Get
        Set(ByVal value As Boolean)
            _Conversion = value
        End Set
    End Property

    Public ReadOnly Property IsRefundOverage() As Boolean
        Get
            Return _RefundOverage
        End Get
    End Property

    Public Property Casebond() As cCaseBond
        Get
            Return _Casebond
        End Get
        Set(ByVal value As cCaseBond)
            _Casebond = value
        End Set
    End Property

    Public ReadOnly Property CaseFee() As cCaseFee
        Get
            Return _CaseFee
        End Get
    End Property

    Public Property RestitutionDetail() As cRestitutionDetail
        Get
            Return _RestitutionDetail
        End Get
        Set(ByVal value As cRestitutionDetail)
            _RestitutionDetail = value
        End Set
    End Property

    Public Property DisableControl() As Boolean
        Get
            Return Me._DisableControl
        End Get
        Set(ByVal value As Boolean)
            Me._DisableControl = value
        End Set
    End Property

    ''' <summary>
    ''' This and the other Set* methods write only their field and leave Balance as it was.
    ''' </summary>
    Public Sub SetPreviousPaid(ByVal amount As Decimal)
        _PreviousPaid = amount
    End Sub
    Public ReadOnly Property PreviousPaid() As Decimal
        Get
            Return _PreviousPaid
        End Get
    End Property

    Public Sub SetRestitutionPreviousPaid(ByVal amount As Decimal)
        _RestitutionAmountPaid = amount
    End Sub
    Public ReadOnly Property RestitutionPreviousPaid() As Decimal
        Get
            Return _RestitutionAmountPaid
        End Get
    End Property

    ''' <summary>
    ''' The Effective* properties return the restitution amount whenever RestitutionDetail is set,
    ''' and the plain amount otherwise.
    ''' </summary>
    Public ReadOnly Property EffectivePreviousPaid() As Decimal
        Get
            If Me.RestitutionDetail Is Nothing Then
                Return Me.PreviousPaid
            Else
                Return Me.RestitutionPreviousPaid
            End If
        End Get
    End Property

    Public Sub SetTotalFee(ByVal amount As Decimal)
        _TotalFee = amount
    End Sub
    Public ReadOnly Property TotalFee() As Decimal
        Get
            Return _TotalFee
        End Get
    End Property

    Public Sub SetRestitutionTotalFee(ByVal amount As Decimal)
        _RestitutionTotalFee = amount
    End Sub
    Public ReadOnly Property RestitutionTotalFee() As Decimal
        Get
            Return _RestitutionTotalFee
        End Get
    End Property

    Public ReadOnly Property EffectiveTotalFee() As Decimal
        Get
            If Me.RestitutionDetail Is Nothing Then
                Return Me.TotalFee
            Else
                Return Me.RestitutionTotalFee
            End If
        End Get
    End Property
    Public ReadOnly Property Quantity() As Int32
        Get
            Return _Quantity
        End Get
    End Property
    Public ReadOnly Property FeeBaseAmount() As Decimal
        Get
            Return _FeeBaseAmount
        End Get
    End Property

    Public ReadOnly Property AllowMultiple() As Boolean
        Get
            Return _AllowMultiple
        End Get
    End Property

    Public ReadOnly Property AllowFeeBaseOverride() As Boolean
        Get
            Return _AllowFeeBaseOverride
        End Get
    End Property

    Public ReadOnly Property FeeCode() As String
        Get
            Return _FeeCode
        End Get
    End Property

    Public ReadOnly Property FeeDescription() As String
        Get
            Return _FeeDescription
        End Get
    End Property

    ''' <summary>
    ''' The collection is keyed by CaseID and CaseFeeID as they are at first read. Changing those
    ''' IDs later does not reach a collection that already exists.
    ''' </summary>
    Public ReadOnly Property Disbursements() As cFeeDisbursementThumbnails
        Get
            If _Disbursements Is Nothing Then
                _Disbursements = New cFeeDisbursementThumbnails(Me.CaseID, Me.CaseFeeID)
            End If
            Return _Disbursements
        End Get
    End Property

    Public Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Int32)
            _CaseID = value
        End Set
    End Property

    Public Property CaseFeeID() As Int32
        Get
            Return _CaseFeeID
        End Get
        Set(ByVal value As Int32)
            _CaseFeeID = value
        End Set
    End Property

    Public ReadOnly Property FeeID() As Int32
        Get
            Return _FeeID
        End Get
    End Property

    Public ReadOnly Property FeeType() As Int16
        Get
            Return _FeeType
        End Get
    End Property

    Public ReadOnly Property AmountOutstanding() As Decimal
        Get
            Return _AmountOutstanding
        End Get
    End Property

    Public ReadOnly Property RestitutionAmountOutstanding() As Decimal
        Get
            Return _RestitutionAmountOutstanding
        End Get
    End Property

    Public ReadOnly Property EffectiveAmountOutstanding() As Decimal
        Get
            If Me.RestitutionDetail Is Nothing Then
                Return Me.AmountOutstanding
            Else
                Return Me.RestitutionAmountOutstanding
            End If
        End Get
    End Property


    Public Property AmountApplied() As Decimal
        Get
            Return _AmountApplied
        End Get
        Set(ByVal value As Decimal)
            _AmountApplied = value
            ' Every write through this setter recomputes Balance against the restitution or plain
            ' outstanding amount, negated back on drawdown lines. The constructors write the field
            ' directly and set Balance themselves. For example, 80 outstanding with 30 applied
            ' leaves 50.
            If _DrawdownNegated Then
                _Balance = -Me.EffectiveAmountOutstanding - _AmountApplied
            Else
                _Balance = Me.EffectiveAmountOutstanding - _AmountApplied
            End If
        End Set
    End Property

    ''' <summary>
    ''' Balance changes only in the constructors, in ChangeFeeBaseAmount and ChangeQuantity, and
    ''' through the AmountApplied setter.
    ''' </summary>
    Public ReadOnly Property Balance() As Decimal
        Get
            Return _Balance
        End Get
    End Property

#End Region

#Region " Public Methods "

    Public Sub SetTransactionDetailID(ByVal pID As Int32)
        Me.TransactionDetailID = pID
    End Sub

    ''' <summary>
    ''' Every line receives every raise of the shared event. Comparing the detail's base-class ID
    ''' with TransactionDetailID limits the update to the line built from that detail.
    ''' </summary>
    Public Sub HandleDoNotModifyEvent(ByVal ptd As cTransactionDetail, ByVal e As EventArgs)
        If Not ptd Is Nothing AndAlso DirectCast(ptd, cBaseTransactionDetail).ID = Me.TransactionDetailID Then
            Me.DoNotModify = ptd.DoNotModify
        End If
    End Sub

    ''' <summary>
    ''' Splits on commas after trimming and adds each piece with CInt, so "3,7" appends 3 and 7. IDs
    ''' already in the list are kept and duplicates are not removed. An empty or blank string adds
    ''' nothing, and a piece CInt cannot convert throws.
    ''' </summary>
    Public Sub SetWaivedFees(ByVal pwaivefeestring As String)
        If pwaivefeestring.Trim.Length = 0 Then
            Return
        End If

        Dim farray As String() = Split(pwaivefeestring.Trim, ",")
        For Each fID As String In farray
            Me.WaivedFees.Add(CInt(fID))
        Next

        Array.Clear(farray, 0, farray.Length)
        Array.Resize(farray, 0)
        farray = Nothing
    End Sub

    ''' <summary>
    ''' Raises the same event as RaiseTheUpdateControlEvent.
    ''' </summary>
    Public Sub UpdateContol()
        RaiseEvent UpdateControl()
    End Sub

    ''' <summary>
    ''' Returns False, changing nothing, for lines tied to a case fee or when the amount is
    ''' unchanged. Otherwise it recomputes from base times quantity, drops any applied amount and
    ''' rebuilds disbursements from the catalog fee. For example, changing base 10 to 12 with
    ''' quantity 3 gives total, outstanding, balance and allocation of 36.
    ''' </summary>
    Public Function ChangeFeeBaseAmount(ByVal NewBaseAmount As Decimal, _
                                        ByVal pGlobals As cGlobal, _
                                        Optional ByVal pbSilent As Boolean = False _
                                           ) As Boolean
        If Me.CaseFeeID > 0 Then
            Return False
        End If
        If Me._FeeBaseAmount <> NewBaseAmount Then
            _Disbursements = Nothing
            _FeeBaseAmount = NewBaseAmount
            _AmountOutstanding = _FeeBaseAmount * CDec(_Quantity)
            _TotalFee = _AmountOutstanding
            _AmountApplied = CDec(0)
            _Balance = _AmountOutstanding - _AmountApplied
            _AllocationAmount = _AmountOutstanding
            ' CreateDisbursements reads _Quantity and _FeeBaseAmount, so both must be updated
            ' before this call.
            CreateDisbursements(pGlobals.Fees(Me.FeeID))
            If Not pbSilent Then
                RaiseEvent Refactor()
            End If
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Works like ChangeFeeBaseAmount, but changes the quantity. For example, a base of 12 with
    ''' quantity 3 changed to 4 gives 48.
    ''' </summary>
    Public Function ChangeQuantity(ByVal NewQuantity As Int32, _
                                    ByVal pGlobals As cGlobal, _
                                    Optional ByVal pbSilent As Boolean = False _
                                   ) As Boolean
        If Me.CaseFeeID > 0 Then
            Return False
        End If
        If Me._Quantity <> NewQuantity Then
            _Disbursements = Nothing
            _Quantity = NewQuantity
            _AmountOutstanding = _FeeBaseAmount * CDec(_Quantity)
            _TotalFee = _AmountOutstanding
            _AmountApplied = CDec(0)
            _Balance = _AmountOutstanding - _AmountApplied
            _AllocationAmount = _AmountOutstanding
            CreateDisbursements(pGlobals.Fees(Me.FeeID))
            If Not pbSilent Then
                RaiseEvent Refactor()
            End If
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns 0 when there are no disbursements or none has a positive priority.
    ''' </summary>
    Public Function MaxPaymentPriority() As Integer
        Dim MaxPriority As Integer = 0
        For Each tThumb As cFeeDisbursementThumbnail In Disbursements
            If tThumb.Priority > MaxPriority Then
                MaxPriority = tThumb.Priority
            End If
        Next

        Return MaxPriority
    End Function

    ''' <summary>
    ''' Returns 1000 when there are no disbursements or every priority is 1000 or more.
    ''' </summary>
    Public Function MinPaymentPriority() As Integer
        Dim MinPriority As Integer = 1000
        For Each tThumb As cFeeDisbursementThumbnail In Disbursements
            If tThumb.Priority < MinPriority Then
                MinPriority = tThumb.Priority
            End If
        Next

        Return MinPriority
    End Function

    ''' <summary>
    ''' Runs only for positive FeeIDs, so summary lines with FeeID -1 get none. It disposes and
    ''' clears the current thumbnails and loads this line's quantity and base amount into the fee's
    ''' temp values. It then keeps the fee disbursements that pass either the date window or the
    ''' Active flag, shows warnings, and resets the fee's temps before returning.
    ''' </summary>
    Public Sub CreateDisbursements(ByVal pcFee As cFee)

        If FeeID > 0 Then
            For Each tThumb As cFeeDisbursementThumbnail In Me.Disbursements
                tThumb.Dispose()
            Next

            Disbursements.Clear()
            pcFee.ResetTemps()
            pcFee.TempQuantity = _Quantity
            pcFee.TempFeeBaseAmount = _FeeBaseAmount
            pcFee.ReCalculateTemps(0)

            ' Uses the database's current time, and only its date part, so every client applies
            ' the same window. Both the start and the end dates count as inside.
            Dim pdtm As DateTime = pcFee._DB.GetCurrentDateTime()
            Dim addItem As Boolean = False
            'Load Disbursements and check dates
            For Each cfd As cFeeDisbursement In pcFee.FeeDisbursements
                If pcFee.AddBasedOnEffectiveDates Then
                    addItem = cfd.StartEffectiveDate <= pdtm.Date AndAlso Not pdtm.Date > cfd.EndEffectiveDate
                Else
                    addItem = cfd.Active
                End If
                If addItem Then
                    Disbursements.AddItem(cfd)
                End If
            Next

            ' A fee with no qualifying disbursements still produces the line, after a warning box.
            If Me.Disbursements.Count = 0 Then
                pcFee.GlobalClass.ShowMessageBox(String.Format("Fee {0} does not have any disbursements!", pcFee.FeeCode), _
                                                 "Problem In Disbursements", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Warning)
            End If

            ' Collects the codes of qualifying disbursements without a positive MasterGLID, so one
            ' warning can list them all.
            Dim badf As New List(Of String)
            For Each tThumb As cFeeDisbursementThumbnail In Me.Disbursements
                If Not tThumb.MasterGLID > 0 Then
                    badf.Add(pcFee.FeeDisbursements(tThumb.FeeDisbursementID).DisbursementCode)
                End If
            Next

            If badf.Count > 0 Then
                pcFee.GlobalClass.ShowMessageBox(String.Format("Disbursement(s) {0} does not have a MasterGLID on Fee {1}.", Join(badf.ToArray, ","), pcFee.FeeCode), _
                                                 "Problem In Disbursements", _
                                                 MessageBoxButtons.OK, _
                                                 MessageBoxIcon.Warning)
            End If

            badf.Clear()
            badf = Nothing

            pcFee.ResetTemps()

        End If

    End Sub

    ''' <summary>
    ''' Adds to the existing collection without clearing it. Disbursements lacking both a
    ''' FeeDisbursementID and a MasterGLID are skipped, but MemoryFeeID is still set on every one.
    ''' </summary>
    Public Sub CreateDisbursements(ByVal pcCaseFee As cCaseFee, Optional ByVal specificdisbursements As SortedList(Of Integer, Decimal) = Nothing)
        For Each cfd As cCaseFeeDisbursement In pcCaseFee.CaseFeeDisbursements
            cfd.MemoryFeeID = pcCaseFee.FeeID
            If cfd.FeeDisbursementID > 0 OrElse cfd.MasterGLID > 0 Then
                If specificdisbursements Is Nothing Then
                    Me.Disbursements.AddItem(cfd, 0)
                Else
                    Me.Disbursements.AddItem(cfd, specificdisbursements.Item(cfd.ID))
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Pays only when the balance is positive and the payment type may pay this fee. The amount is
    ''' capped at the balance and spread through the disbursements at the given priority. The amount
    ''' used comes back through pTotalAmountUsed and is zero whenever nothing is paid. For example,
    ''' a balance of 50 with 80 available caps the payment at 50, and if all 50 is used the balance
    ''' drops to 0.
    ''' </summary>
    Public Sub ApplyPayment(ByVal tPayment As cPayment, _
                            ByVal Globals As cGlobal, _
                            ByVal MaxAmountCanPay As Decimal, _
                            ByVal pPriority As Integer, _
                            ByRef pTotalAmountUsed As Decimal)

        'Can we pay anything on this fee?  
        If (Me.Balance > 0) AndAlso _
            (Globals.PaymentTypes.Item(tPayment.PaymentTypeID).CanPayFee(Me.FeeID)) Then

            'Can pay an amount on this fee - Is the amount less than the balance?
            If Me.Balance <= MaxAmountCanPay Then
                ' MaxAmountCanPay is passed by value, so lowering it here does not change the
                ' caller's figure.
                MaxAmountCanPay = Me.Balance
            End If

            'Apply the payment
            Dim tAmountUsed As Decimal = CDec(0)
            Dim tInterestPaid As Decimal = CDec(0)
            Me.Disbursements.ApplyPayment(tPayment, Globals, MaxAmountCanPay, pPriority, tAmountUsed, tInterestPaid)

            'If we applied any to this fee then increase the AmountApplied and raise an event
            If tAmountUsed > 0 Then
                ' This overwrites the ByRef value with this call's amount rather than adding to
                ' it. AmountApplied then goes through its setter so Balance follows.
                pTotalAmountUsed = tAmountUsed
                Me.AmountApplied += tAmountUsed
                Me.InterestPaid += tInterestPaid
                RaiseEvent AmountAplliedToFee(Me, EventArgs.Empty)
            Else
                pTotalAmountUsed = CDec(0)
            End If

        Else
            pTotalAmountUsed = CDec(0)
        End If
    End Sub

    ''' <summary>
    ''' Unlike CreateDisbursements, this adds every case fee disbursement without filtering and
    ''' always with an amount of 0.
    ''' </summary>
    Public Sub AddDisbursements(ByVal pcCaseFee As cCaseFee)

        For Each cfd As cCaseFeeDisbursement In pcCaseFee.CaseFeeDisbursements
            cfd.MemoryFeeID = pcCaseFee.FeeID
            Me.Disbursements.AddItem(cfd, 0)
        Next

    End Sub

    ''' <summary>
    ''' Adds every fee disbursement with no date or Active filter and without loading the fee's temp
    ''' values.
    ''' </summary>
    Public Sub AddDisbursements(ByVal pcFee As cFee)

        For Each fd As cFeeDisbursement In pcFee.FeeDisbursements
            Me.Disbursements.AddItem(fd)
        Next

    End Sub


    ''' <summary>
    ''' Setting AmountApplied to 0 through the setter returns Balance to the full outstanding amount
    ''' before listeners are told.
    ''' </summary>
    Public Sub ResetDisbursements()
        For Each tThumb As cFeeDisbursementThumbnail In Me.Disbursements
            tThumb.ResetAmounts()
        Next
        Me.AmountApplied = 0
        RaiseEvent AmountAplliedToFee(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Stamps the payment's ID on every disbursement payment in this line whose BondID equals the
    ''' payment's CaseBondID, for the GL tie-in.
    ''' </summary>
    Public Sub SetPaymentID(ByVal tPayment As cPayment)

        'Get the Fee Disbursments and assign the Payment ID to it for the GL Tie-In
        For Each pcFeeDisbursement As cFeeDisbursementThumbnail In Me.Disbursements
            For Each dp As cDisbursementPayment In pcFeeDisbursement.Payments
                If dp.BondID = tPayment.CaseBondID Then
                    dp.PaymentID = tPayment.PaymentID
                End If
            Next
        Next

    End Sub


#End Region

#Region " Public Event Raisers "

    ''' <summary>
    ''' The flag tells listeners whether to remove the line silently.
    ''' </summary>
    Public Sub RaiseTheRemoveMeEvent(ByVal pbSilent As Boolean)
        RaiseEvent RemoveMe(pbSilent)
    End Sub
#Region " NSF Check "

    ''' <summary>
    ''' When the linked NSF check is deleted, this line asks to be removed, not silently.
    ''' </summary>
    Private Sub _nsfCheck_Deleting(ByVal sender As Object, ByVal e As System.EventArgs) Handles _nsfCheck.Deleting
        RaiseEvent RemoveMe(False)
    End Sub

#End Region

    Public Sub RaiseTheRefactorEvent()
        RaiseEvent Refactor()
    End Sub

    Public Sub RaiseTheUpdateControlEvent()
        RaiseEvent UpdateControl()
    End Sub

#End Region


#Region " IDisposable Support "

    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' The handler is removed on every call, even after disposal. Reading Disbursements here
    ''' creates an empty collection first if none exists, and then disposes it. Later calls skip the
    ''' inner block because disposedValue is set.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        RemoveHandler cTransactionDetail.DoNotModifyEvent, AddressOf HandleDoNotModifyEvent
        If Not Me.disposedValue Then
            If disposing Then
                Me.Disbursements.Dispose()
                _CaseFee = Nothing
                _Casebond = Nothing
                _RestitutionDetail = Nothing
                _nsfCheck = Nothing
                RemoveHandler cTransactionDetail.DoNotModifyEvent, AddressOf HandleDoNotModifyEvent
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Runs the full cleanup and skips finalization for this instance.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

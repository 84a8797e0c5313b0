' Represents one tender applied against case fees: a cash or check payment, a draw on a bond, a
' restitution or escrow transaction detail, or held-over interest. Each constructor fills the
' amount, balance, payment type and reference from a different source. The AmountUsed setter keeps
' Balance equal to PaymentAmount minus AmountUsed, and for bond-linked payments it raises
' BondAmountUsed_Up with the change held in TempAmountUsed. Refund, Change and Overage cancel one
' another unless AllowRefundAndOverage is set. ImportTransactionPayment reloads a stored payment
' into an existing object and marks it as processed and not deletable.
Imports FENRIZA.Court.BusinessLayerInterface

Public Class cPayment
    Implements System.IDisposable

    ''' <summary>
    ''' Raised only from the AmountUsed setter, when the new value differs from the old one and
    ''' CaseBondID is above 0. Handlers read the size of the change from TempAmountUsed.
    ''' </summary>
    Public Event BondAmountUsed_Up(sender As cPayment, e As System.EventArgs)
    Private _PaymentID As Integer = 0
    Private _PaymentAmount As Decimal = 0
    ''' <summary>
    ''' Unapplied remainder. Both AmountUsed setters recompute it as PaymentAmount minus AmountUsed.
    ''' Constructors that load already-recorded transactions force it to 0.
    ''' </summary>
    Private _Balance As Decimal = 0
    Private _PaymentTypeClass As cPaymentType = Nothing
    Private _PaymentTypeID As Integer = 0
    Private _PaymentType As String = String.Empty
    Private _AmountUsed As Decimal = 0
    Private _CaseBondID As Integer = 0
    ''' <summary>
    ''' Difference between the new and old AmountUsed at the last real change. For example, going
    ''' from 40 to 65 stores 25, and going from 65 to 40 stores -25.
    ''' </summary>
    Private _TempAmountUsed As Decimal = 0
    Private _BondNumber As String = String.Empty
    Private _CaseID As Integer = 0
    Private _ReferenceNumber As String = String.Empty
    Private _CaseBond As cCaseBond = Nothing
    Private _PaymentInfo As cPaymentInfo = Nothing
    Private _Refund As Decimal = 0
    Private _Change As Decimal = 0
    Private _Overage As Decimal = 0
    ''' <summary>
    ''' Set only by ImportTransactionPayment and read through PreviouslyProcesses.
    ''' </summary>
    Private _PreviouslyProcessed As Boolean = False
    Private _Processed As String = String.Empty
    Private _RealPaymentID As Integer = 0
    Private _CashierDate As Date = Date.MinValue
    Private _VoidDate As Date = Date.MinValue
    Private _CheckNumber As Integer = 0
    Private _CheckAmount As Decimal = 0
    Private _CheckIssueDate As Date = Date.MinValue
    Private _CheckID As Integer = 0
    ''' <summary>
    ''' True by default; ImportTransactionPayment clears it.
    ''' </summary>
    Private _CanDelete As Boolean = True
    Private _PaymentCategory As String = String.Empty
    Private _VoidOnly As Boolean = False
    ''' <summary>
    ''' -1 by default. Here it is only stored and returned through PayOnlyFeeType.
    ''' </summary>
    Private _PayOnlyFeeType As Integer = -1
    ''' <summary>
    ''' When False, setting any of Refund, Change or Overage zeroes the other two.
    ''' </summary>
    Private _AllowRefundAndOverage As Boolean = False
    Private _escrowAccountID As Integer = 0

    ''' <summary>
    ''' ResetAmounts sets this back to 0; the overage counterpart below is not reset there.
    ''' </summary>
    Public Property LostMoneyDueToNoRefundFeeID As Decimal
    Public Property LostMoneyDueToNoOverageFeeID As Decimal
    Public Property CaseHoldingAccountID As Integer = 0

    Private _canPayIDS As List(Of Integer) = Nothing
    Public ReadOnly Property CanPayFeeIDS As List(Of Integer)
        Get
            ' Created on first read and then reused, so the getter never returns Nothing and
            ' callers add IDs straight to the returned list.
            If _canPayIDS Is Nothing Then _canPayIDS = New List(Of Integer)
            Return _canPayIDS
        End Get
    End Property

    Public Property DoNotApply As Boolean

    Public Property OptionalCaseBondReverseDetailFeeID As Integer

    Public Property CheckName As String

    Public Property CheckPartyID As Integer


    ''' <summary>
    ''' The amount comes from the disbursements: the payment equals the sum of the SortedList
    ''' values, and the whole sum starts as balance. The disbursement list must not be Nothing,
    ''' because the loop reads it.
    ''' </summary>
    Public Sub New(pCaseFee As cCaseFee, pspecificdisbursementamounts As SortedList(Of Integer, Decimal), ppaymenttypeid As Integer, Optional pCaseHoldingAccountID As Integer = 0, Optional pref As String = "")
        'constructor to hold over payments usually from interest over payments
        CaseHoldingAccountID = pCaseHoldingAccountID
        SpecificDisbursements = pspecificdisbursementamounts
        _CaseFee = pCaseFee
        ' For example, {5: 10.00, 7: 2.50} gives PaymentAmount 12.50 and Balance 12.50.
        For Each x As Integer In SpecificDisbursements.Keys
            _PaymentAmount += SpecificDisbursements(x)
        Next
        _Balance = _PaymentAmount
        _PaymentTypeID = ppaymenttypeid
        ' Reads the PaymentTypeID property, so it must come after _PaymentTypeID is assigned. An
        ' unknown type ID leaves the type and category as empty strings.
        _PaymentTypeClass = pCaseFee.GlobalClass.PaymentTypes.GetByPaymentTypeID(PaymentTypeID)
        _PaymentType = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentType, String.Empty)

        _CaseID = pCaseFee.CaseID
        ' A blank or whitespace-only pref falls back to the generated text built from the fee code
        ' and the CaseFee ID.
        If pref.Trim.Length > 0 Then
            _ReferenceNumber = pref
        Else
            _ReferenceNumber = String.Format("Overpaid interest from {0} (CaseFeeID = {1})", pCaseFee.Fee.FeeCode, pCaseFee.ID)
        End If
        _PaymentCategory = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentCategory, String.Empty)

    End Sub

    ''' <summary>
    ''' Any pAmount above -1, including 0, is used as given. The default of -1 takes the bond's
    ''' BondAmountAvailable instead. The payment type is found by the name "BOND", and the cashier
    ''' date comes from the database clock.
    ''' </summary>
    Public Sub New(pcBond As cCaseBond, Optional pAmount As Decimal = -1, Optional pOptionalCaseBondReverseDetailFeeID As Integer = -1)
        'constructor to payment bond amount to bond type payment
        If pAmount > -1 Then
            _PaymentAmount = pAmount
        Else
            _PaymentAmount = pcBond.BondAmountAvailable
        End If
        _Balance = _PaymentAmount
        _PaymentTypeClass = pcBond.GlobalClass.PaymentTypes.GetByPaymentType("BOND")
        _PaymentTypeID = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentTypeID, 0)
        _PaymentType = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentType, String.Empty)
        _CaseBondID = pcBond.CaseBondID
        _BondNumber = pcBond.BondNumber
        _CaseID = pcBond.CaseID
        _CaseBond = pcBond
        _ReferenceNumber = "Bond Payment from Bond# " & pcBond.BondNumber
        _CashierDate = pcBond._DB.GetCurrentDateTime
        _PaymentCategory = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentCategory, String.Empty)
        ' Assigns the backing field of the OptionalCaseBondReverseDetailFeeID auto-property
        ' directly. The default of -1 is stored as-is.
        _OptionalCaseBondReverseDetailFeeID = pOptionalCaseBondReverseDetailFeeID
    End Sub

    ''' <summary>
    ''' With pbExistingTrans False, the recorded amount becomes a fresh payment whose whole amount
    ''' is balance. With True, PaymentAmount becomes the amount tendered, AmountUsed becomes the
    ''' recorded amount and Balance is 0. For example, 100 tendered with 80 applied and 20 change
    ''' gives PaymentAmount 100, AmountUsed 80 and Balance 0.
    ''' </summary>
    Public Sub New(pcTransactionPayment As cTransactionPayment, Optional pbExistingTrans As Boolean = False)
        If pbExistingTrans = False Then
            ' Writes the field directly instead of using the PaymentID setter, so RealPaymentID
            ' stays 0.
            _PaymentID = pcTransactionPayment.TransactionPaymentID
            _PaymentAmount = pcTransactionPayment.PaymentAmount
            _Balance = _PaymentAmount
            _PaymentTypeID = pcTransactionPayment.PaymentTypeID
            ' Again depends on _PaymentTypeID being assigned on the previous line.
            _PaymentTypeClass = pcTransactionPayment.GlobalClass.PaymentTypes.GetByPaymentTypeID(PaymentTypeID)
            _PaymentType = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentType, String.Empty)
            _PaymentCategory = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentCategory, String.Empty)
            _PaymentInfo = pcTransactionPayment.PaymentInfo
            _ReferenceNumber = pcTransactionPayment.ReferenceNumber
            _CashierDate = pcTransactionPayment.CashierDate
            _VoidDate = pcTransactionPayment.VoidDate
            _escrowAccountID = pcTransactionPayment.EscrowAccountID
        Else
            'we are dealing with a transaction already added to court data
            _PaymentID = pcTransactionPayment.TransactionPaymentID
            _PaymentAmount = pcTransactionPayment.PaymentAmountTendered
            _AmountUsed = pcTransactionPayment.PaymentAmount
            ' Forced to 0 instead of tendered minus used, so a recorded payment has nothing left
            ' to apply.
            _Balance = 0
            _Refund = pcTransactionPayment.Refund
            _Overage = pcTransactionPayment.Overage
            _Change = pcTransactionPayment.Change
            _PaymentTypeID = pcTransactionPayment.PaymentTypeID
            _PaymentTypeClass = pcTransactionPayment.GlobalClass.PaymentTypes.GetByPaymentTypeID(PaymentTypeID)
            _PaymentType = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentType, String.Empty)
            _PaymentCategory = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentCategory, String.Empty)
            _PaymentInfo = pcTransactionPayment.PaymentInfo
            _CaseBondID = pcTransactionPayment.CaseBondID
            _ReferenceNumber = pcTransactionPayment.ReferenceNumber
            _VoidDate = pcTransactionPayment.VoidDate
            _CashierDate = pcTransactionPayment.CashierDate
            ' Marks the loaded payment as void-only. It keeps the recorded refund, overage and
            ' change copied just above.
            _VoidOnly = True
            _escrowAccountID = pcTransactionPayment.EscrowAccountID
        End If
        ' These three values are copied in both modes.
        CheckName = pcTransactionPayment.CheckName
        CheckPartyID = pcTransactionPayment.CheckPartyID
        DoNotApply = pcTransactionPayment.DoNotApply
    End Sub

    Public Property CaseFee As cCaseFee
    Public Property SpecificDisbursements As SortedList(Of Integer, Decimal)

    ''' <summary>
    ''' Loads a recorded transaction detail as a fully used payment: the amount and AmountUsed both
    ''' equal TotalFee and Balance is 0. The fee decides the type: restitution fees become
    ''' RESTITUTION, escrow deposit fees become ESCROW, and every other fee is treated as a BOND
    ''' draw.
    ''' </summary>
    Public Sub New(pcTDetail As cTransactionDetail)
        'we are dealing with a transaction already added to court data
        _PaymentID = 0
        _PaymentAmount = pcTDetail.TotalFee
        _Balance = 0
        If pcTDetail.GlobalClass.CourtTypes.IsRestitutionFee(pcTDetail.FeeID) Then
            _PaymentTypeClass = pcTDetail.GlobalClass.PaymentTypes.GetByPaymentType("RESTITUTION")
            _PaymentTypeID = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentTypeID, 0)
            _CaseBondID = 0
            _BondNumber = String.Empty
            _CaseID = cCaseFee.GetCaseIDFromCaseFeeID(pcTDetail.CaseFeeID)
            ' Passes the check fields, including _CaseBondID, to the check lookup by transaction.
            ' CheckNumber is tested right after to choose the reference text.
            cCheck.CheckInfoByTransactionID(pcTDetail.TransactionID, _CheckNumber, _CheckAmount, _CheckIssueDate, _CaseBondID, _CheckID)
            ' A CheckNumber above 0 names the check in the reference; otherwise the reference says
            ' the check is pending.
            If CheckNumber > 0 Then
                _ReferenceNumber = "Restitution Pmt to Create Check# " & CheckNumber.ToString
            Else
                _ReferenceNumber = "Restitution Pmt to Create Pending Check"
            End If
        ElseIf pcTDetail.GlobalClass.CourtTypes.IsEscrowDepositFee(pcTDetail.FeeID) Then
            _PaymentTypeClass = pcTDetail.GlobalClass.PaymentTypes.GetByPaymentType("ESCROW")
            _PaymentTypeID = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentTypeID, 0)
            _CaseBondID = 0
            _BondNumber = String.Empty
            ' The reference is the escrow account name, indexed by the detail's EscrowAccountID.
            ' _CaseID is not set in this branch, so it stays at its prior value (0 from a new
            ' object).
            _ReferenceNumber = pcTDetail.GlobalClass.EscrowAccounts(pcTDetail.EscrowAccountID).AccountName
            _CheckNumber = 0
        Else
            _PaymentTypeClass = pcTDetail.GlobalClass.PaymentTypes.GetByPaymentType("BOND")
            _PaymentTypeID = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentTypeID, 0)
            ' CaseID and BondNumber are looked up from whatever _CaseBondID holds after this call,
            ' so the call must come first.
            cCheck.CheckInfoByTransactionID(pcTDetail.TransactionID, _CheckNumber, _CheckAmount, _CheckIssueDate, _CaseBondID, _CheckID)
            _CaseID = cCaseBond.CaseIDFromCaseBondID(_CaseBondID)
            _BondNumber = cCaseBond.BondNumberFromCaseBondID(_CaseBondID)
            If CheckNumber > 0 Then
                _ReferenceNumber = "Pmt from Bond # " & _BondNumber & " to Create Check# " & CheckNumber
            Else
                _ReferenceNumber = "Pmt from Bond # " & _BondNumber & " to Create Pending Check"
            End If
        End If
        _PaymentType = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentType, String.Empty)
        _PaymentCategory = If(_PaymentTypeClass IsNot Nothing, _PaymentTypeClass.PaymentCategory, String.Empty)
        ' AmountUsed equals TotalFee while Balance stays 0.
        _AmountUsed = pcTDetail.TotalFee
        _TempAmountUsed = 0
        _CaseBond = Nothing
        _PaymentInfo = Nothing
        _Refund = 0
        _Change = 0
        _Overage = 0
        _Processed = String.Empty
        _RealPaymentID = 0
        _CashierDate = pcTDetail.CashierDate
        _VoidDate = pcTDetail.VoidDate
        _VoidOnly = True
        ' The DoNotModify value of the detail is carried over as DoNotApply.
        Me.DoNotApply = pcTDetail.DoNotModify
    End Sub

    ''' <summary>
    ''' Builds a new, unapplied tender of the given type: the full amount is balance and nothing is
    ''' used yet. paymentType is dereferenced directly, so it must not be Nothing.
    ''' </summary>
    Public Sub New(paymentType As cPaymentType, amount As Decimal)
        'standard paymenttype constructor
        _PaymentID = 0
        _PaymentAmount = amount
        _Balance = amount
        _PaymentTypeClass = paymentType
        _PaymentTypeID = paymentType.ID
        _CaseBondID = 0
        _BondNumber = String.Empty
        _ReferenceNumber = ""
        _CheckNumber = 0
        _PaymentType = paymentType.PaymentType
        _PaymentCategory = paymentType.PaymentCategory
        _AmountUsed = 0
        _TempAmountUsed = 0
        _CaseBond = Nothing
        _PaymentInfo = Nothing
        _Refund = 0
        _Change = 0
        _Overage = 0
        _Processed = String.Empty
        _RealPaymentID = 0
        ' Assigning Nothing to a Date gives its default value, the same as Date.MinValue used by
        ' the field initialisers.
        _CashierDate = Nothing
        _VoidDate = Nothing
        _VoidOnly = True
        Me.DoNotApply = False
    End Sub

    ''' <summary>
    ''' Leaves every field at its initialiser: zero amounts, empty strings, CanDelete True and
    ''' PayOnlyFeeType -1.
    ''' </summary>
    Public Sub New()
        'blank constructor
    End Sub

    Public Property EscrowAccountID As Integer
        Get
            Return _escrowAccountID
        End Get
        Set(value As Integer)
            _escrowAccountID = value
        End Set
    End Property

    Public Property PayOnlyFeeType As Integer
        Get
            Return _PayOnlyFeeType
        End Get
        Set(value As Integer)
            _PayOnlyFeeType = value
        End Set
    End Property

    Public Property VoidOnly As Boolean
        Get
            Return _VoidOnly
        End Get
        Set(value As Boolean)
            _VoidOnly = value
        End Set
    End Property

    Public ReadOnly Property PaymentTypeClass() As cPaymentType
        Get
            Return _PaymentTypeClass
        End Get
    End Property

    Public ReadOnly Property PaymentCategory() As String
        Get
            Return _PaymentCategory
        End Get
    End Property

    Public ReadOnly Property CheckID() As Integer
        Get
            Return _CheckID
        End Get
    End Property

    Public ReadOnly Property PreviouslyProcesses() As Boolean
        Get
            Return _PreviouslyProcessed
        End Get
    End Property

    Public ReadOnly Property CanDelete() As Boolean
        Get
            Return _CanDelete
        End Get
    End Property

    Public Property CheckIssueDate() As Date
        Get
            Return _CheckIssueDate
        End Get
        Set(ByVal value As Date)
            _CheckIssueDate = value
        End Set
    End Property

    Public Property CheckAmount() As Decimal
        Get
            Return _CheckAmount
        End Get
        Set(ByVal value As Decimal)
            _CheckAmount = value
        End Set
    End Property

    Public Property CheckNumber() As Integer
        Get
            Return _CheckNumber
        End Get
        Set(ByVal value As Integer)
            _CheckNumber = value
        End Set
    End Property

    Public Property VoidDate() As Date
        Get
            Return _VoidDate
        End Get
        Set(ByVal value As Date)
            _VoidDate = value
        End Set
    End Property

    Public Property CashierDate() As Date
        Get
            Return _CashierDate
        End Get
        Set(ByVal value As Date)
            _CashierDate = value
        End Set
    End Property

    Public Property CaseBondID() As Integer
        Get
            Return _CaseBondID
        End Get
        Set(ByVal value As Integer)
            _CaseBondID = value
        End Set
    End Property

    Public Property RealPaymentID() As Integer
        Get
            Return _RealPaymentID
        End Get
        Set(ByVal value As Integer)
            _RealPaymentID = value
        End Set
    End Property

    Public Property Processed() As String
        Get
            Return _Processed
        End Get
        Set(ByVal value As String)
            _Processed = value
        End Set
    End Property

    ''' <summary>
    ''' Unless AllowRefundAndOverage is True, only one of Refund, Change and Overage can be nonzero.
    ''' For example, Change = 5 then Refund = 3 leaves Refund 3, Change 0 and Overage 0. Setting
    ''' Refund to 0 also clears the other two.
    ''' </summary>
    Public Property Refund() As Decimal
        Get
            Return _Refund
        End Get
        Set(ByVal value As Decimal)
            _Refund = value
            If _AllowRefundAndOverage = False Then
                _Overage = 0
                _Change = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same exclusivity as Refund: setting Change zeroes Refund and Overage unless
    ''' AllowRefundAndOverage is True.
    ''' </summary>
    Public Property Change() As Decimal
        Get
            Return _Change
        End Get
        Set(ByVal value As Decimal)
            _Change = value
            If _AllowRefundAndOverage = False Then
                _Overage = 0
                _Refund = 0
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same exclusivity as Refund: setting Overage zeroes Refund and Change unless
    ''' AllowRefundAndOverage is True.
    ''' </summary>
    Public Property Overage() As Decimal
        Get
            Return _Overage
        End Get
        Set(ByVal value As Decimal)
            _Overage = value
            If _AllowRefundAndOverage = False Then
                _Refund = 0
                _Change = 0
            End If
        End Set
    End Property

    Public Property PaymentInfo() As cPaymentInfo
        Get
            Return _PaymentInfo
        End Get
        Set(ByVal value As cPaymentInfo)
            _PaymentInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Setting a bond also copies its CaseBondID. Setting Nothing keeps the previous CaseBondID.
    ''' </summary>
    Public Property CaseBond() As cCaseBond
        Get
            Return _CaseBond
        End Get
        Set(ByVal value As cCaseBond)
            _CaseBond = value
            If _CaseBond IsNot Nothing Then
                _CaseBondID = value.CaseBondID
            End If
        End Set
    End Property

    Public ReadOnly Property ReferenceNumber() As String
        Get
            Return _ReferenceNumber
        End Get
    End Property

    Public ReadOnly Property TempAmountUsed() As Decimal
        Get
            Return _TempAmountUsed
        End Get
    End Property

    Public Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Integer)
            _CaseID = value
        End Set
    End Property

    ''' <summary>
    ''' Updates AmountUsed and Balance without touching TempAmountUsed or raising BondAmountUsed_Up.
    ''' ResetAmounts uses it so that a reset does not signal the bond.
    ''' </summary>
    Public WriteOnly Property AmountUsedSilent() As Decimal
        Set(ByVal value As Decimal)
            _AmountUsed = value
            _Balance = _PaymentAmount - _AmountUsed
        End Set
    End Property

    ''' <summary>
    ''' For example, with PaymentAmount 100 and AmountUsed going from 30 to 50: TempAmountUsed
    ''' becomes 20, the event fires if CaseBondID is above 0, and Balance becomes 50.
    ''' </summary>
    Public Property AmountUsed() As Decimal
        Get
            Return _AmountUsed
        End Get
        Set(ByVal value As Decimal)
            ' Assigning the same value skips the event and leaves TempAmountUsed unchanged.
            If _AmountUsed <> value Then
                _TempAmountUsed = value - _AmountUsed
                If CaseBondID > 0 Then
                    ' Raised before _AmountUsed and _Balance are updated, so handlers still see
                    ' the old AmountUsed and Balance alongside the new TempAmountUsed.
                    RaiseEvent BondAmountUsed_Up(Me, EventArgs.Empty)
                End If
            End If
            _AmountUsed = value
            _Balance = _PaymentAmount - _AmountUsed
        End Set
    End Property

    Public ReadOnly Property PaymentAmount() As Decimal
        Get
            Return _PaymentAmount
        End Get
    End Property


    Public ReadOnly Property Balance() As Decimal
        Get
            Return _Balance
        End Get
    End Property

    Public ReadOnly Property PaymentTypeID() As Integer
        Get
            Return _PaymentTypeID
        End Get
    End Property

    Public ReadOnly Property PaymentType() As String
        Get
            Return _PaymentType
        End Get
    End Property

    Public ReadOnly Property BondNumber() As String
        Get
            Return _BondNumber
        End Get
    End Property

    ''' <summary>
    ''' The setter keeps RealPaymentID in step. Constructors write _PaymentID directly, so
    ''' RealPaymentID stays 0 until this setter or the RealPaymentID setter runs.
    ''' </summary>
    Public Property PaymentID() As Integer
        Get
            Return _PaymentID
        End Get
        Set(ByVal value As Integer)
            _PaymentID = value
            _RealPaymentID = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the whole PaymentAmount to Balance without raising the bond event. Setting Change to
    ''' 0 also zeroes Refund and Overage unless AllowRefundAndOverage is True.
    ''' </summary>
    Public Sub ResetAmounts()
        AmountUsedSilent = 0
        Change = 0
        LostMoneyDueToNoRefundFeeID = 0
    End Sub

    Public Property AllowRefundAndOverage As Boolean
        Get
            Return _AllowRefundAndOverage
        End Get
        Set(ByVal value As Boolean)
            _AllowRefundAndOverage = value
        End Set
    End Property
#Region "IDisposable Support"
    ''' <summary>
    ''' Set on the first Dispose, so later calls do nothing more.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Only drops the references to the bond and payment info; it does not dispose them.
        If Not Me.disposedValue Then
            If disposing Then
                _CaseBond = Nothing
                _PaymentInfo = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' The class has no finalizer here, so this call only follows the standard pattern.
        GC.SuppressFinalize(Me)
    End Sub
#End Region


    ''' <summary>
    ''' Overwrites the current object with a stored payment. AmountUsed is set to 0, but Balance,
    ''' PaymentTypeClass and PaymentCategory keep their prior values.
    ''' </summary>
    Public Sub ImportTransactionPayment(pcTP As cTransactionPayment)
        _PaymentAmount = pcTP.PaymentAmountTendered
        _AmountUsed = 0
        _PaymentInfo = pcTP.PaymentInfo
        _PaymentID = pcTP.TransactionPaymentID
        ' The type lookup result is used without a Nothing check, so pcTP.PaymentTypeID must match
        ' a known payment type.
        _PaymentType = pcTP.GlobalClass.PaymentTypes.GetByPaymentTypeID(pcTP.PaymentTypeID).PaymentType
        _PaymentTypeID = pcTP.PaymentTypeID
        _ReferenceNumber = pcTP.ReferenceNumber
        ' These two flags are set only here; they show the payment already exists in stored data.
        _PreviouslyProcessed = True
        _CanDelete = False
        _VoidDate = pcTP.VoidDate
        _CashierDate = pcTP.CashierDate
        _CaseBondID = pcTP.CaseBondID
        DoNotApply = pcTP.DoNotApply
    End Sub

End Class

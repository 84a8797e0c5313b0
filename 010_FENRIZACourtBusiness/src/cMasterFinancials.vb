' Holds a case's receipts and, per case fee, lightweight records of each fee disbursement, and
' divides a payment across those disbursements. cFeeDisbursementThumbnail is built from either a
' case-level disbursement or a fee-level template, and it tracks how much is paid and outstanding.
' cFeeDisbursementThumbnails keeps thumbnails ordered by priority. Its ApplyPayment splits the
' payable amount pro rata among one priority group, records each share as a disbursement payment,
' and reports totals back through ByRef arguments. Reset or ResetAmounts clears applied amounts so
' a distribution can be run again.
Imports System.Collections.ObjectModel
Imports FENRIZA.Security.Business
Imports FENRIZA.Tag.Business
Imports FENRIZA.Court.DataLayer
''' <summary>
''' Receipts are keyed by ReceiptNumber, so adding two receipts with the same number throws an
''' ArgumentException from KeyedCollection.
''' </summary>
Public Class cMasterFinancials
    Inherits KeyedCollection(Of Integer, cMasterFinancial)
    Implements IDisposable

    Private _CaseID As Integer = 0
    Public Sub New(pCaseID As Integer)
        MyBase.New()
        _CaseID = pCaseID
    End Sub
    Protected Overrides Function GetKeyForItem(item As cMasterFinancial) As Integer
        Return item.ReceiptNumber
    End Function
    Public ReadOnly Property CaseID As Integer
        Get
            Return _CaseID
        End Get
    End Property
#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            ' Each receipt is disposed before the list is emptied; the flag is set even when
            ' disposing is False, so later calls do nothing.
            If disposing Then
                For Each c As cMasterFinancial In Me
                    c.Dispose()
                Next
                Me.Clear()
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(bool disposing) above.
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class

''' <summary>
''' In-memory record of one fee disbursement for a case. TotalPaid drives AmountOutstanding, and
''' Payments holds the individual shares applied to it.
''' </summary>
Public Class cFeeDisbursementThumbnail
    Implements IDisposable

    ''' <summary>
    ''' Built from an existing case fee disbursement; pAmount overrides the amount to disburse.
    ''' </summary>
    Public Sub New(pcCaseFeeDisbursement As cCaseFeeDisbursement, piCaseFeeID As Integer, piCaseID As Integer, Optional pAmount As Decimal = 0)
        _CaseFeeDisbursementID = pcCaseFeeDisbursement.CaseFeeDisbursementID
        _FeeDisbursementID = pcCaseFeeDisbursement.FeeDisbursementID
        _CaseFeeID = piCaseFeeID
        _CaseID = piCaseID
        Me.FeeID = pcCaseFeeDisbursement.MemoryFeeID
        ' A zero pAmount falls back to the record's current AmountOutstanding, so an explicit zero
        ' cannot be requested.
        If pAmount = 0 Then
            _DisburseAmount = pcCaseFeeDisbursement.AmountOutstanding
        Else
            _DisburseAmount = pAmount
        End If
        ' Goes through the TotalPaid setter, which sets AmountOutstanding to DisburseAmount; it
        ' must come after _DisburseAmount is assigned.
        Me.TotalPaid = 0
        _Priority = pcCaseFeeDisbursement.PaymentPriority
        _MasterGLID = pcCaseFeeDisbursement.MasterGLID
        _TotalAmount = pcCaseFeeDisbursement.DisburseAmount
        If _MasterGLID > 0 Then
            _OffSetMasterGLID = pcCaseFeeDisbursement.MasterGL.OffsetMasterGLID
        Else
            _OffSetMasterGLID = 0
        End If
        ' Waived amounts count as already paid when AmountOutstandingRightNow is worked out.
        _CFDAmountPaid = pcCaseFeeDisbursement.AmountPaid + pcCaseFeeDisbursement.WaivedAmount
    End Sub
    ''' <summary>
    ''' Built from a fee-level template with no case record yet; CaseFeeDisbursementID starts at 0,
    ''' so the collection's AddItem gives it a negative key.
    ''' </summary>
    Public Sub New(pcFeeDisbursement As cFeeDisbursement, piCaseFeeID As Integer, piCaseID As Integer)
        _CaseID = piCaseID
        _CaseFeeDisbursementID = 0
        _FeeDisbursementID = pcFeeDisbursement.FeeDisbursementID
        _CaseFeeID = piCaseFeeID
        Me.FeeID = pcFeeDisbursement.FeeID
        _DisburseAmount = pcFeeDisbursement.Amount
        _TotalAmount = pcFeeDisbursement.Amount
        Me.TotalPaid = 0
        _Priority = pcFeeDisbursement.PaymentPriority
        _MasterGLID = pcFeeDisbursement.MasterGLID
        _CFDAmountPaid = 0
        ' If the template has no MasterGL, the offset stays at its default of 0.
        If Not pcFeeDisbursement.MasterGL Is Nothing Then _OffSetMasterGLID = pcFeeDisbursement.MasterGL.OffsetMasterGLID
    End Sub
    Public Property FeeID As Integer
    Public ReadOnly Property CFDAmountPaid As Decimal
        Get
            Return _CFDAmountPaid
        End Get
    End Property
    Private _guid As String = String.Empty
    Private ReadOnly Property guid As String
        Get
            ' Created on first read and kept, so one instance always reports the same GUID.
            If _guid.Length = 0 Then
                _guid = System.Guid.NewGuid.ToString
            End If
            Return _guid
        End Get
    End Property
    Public ReadOnly Property ProRataID As String
        Get
            ' Saved records use their positive ID. Unsaved or negatively keyed ones get a
            ' per-instance GUID.
            If CaseFeeDisbursementID > 0 Then
                Return CaseFeeDisbursementID.ToString()
            Else
                Return guid
            End If
        End Get
    End Property
    Public ReadOnly Property PercentagePaid As Decimal
        Get
            Dim PayAmt = Payments.Sum(Function(x) x.Amount)
            ' Returns the unpaid fraction. With TotalAmount 100, AmountOutstanding 60 and payments
            ' of 10, the result is 1 - (40 + 10) / 100 = 0.5. A TotalAmount of zero or less gives
            ' 1, which sorts that item first in ApplyPayment.
            Return 1 - (If(TotalAmount > 0, ((TotalAmount - Math.Max(AmountOutstanding, 0)) + PayAmt) / TotalAmount, 0))
        End Get
    End Property
    Public Property TotalAmount As Decimal
        Get
            Return _TotalAmount
        End Get
        Set(value As Decimal)
            _TotalAmount = value
        End Set
    End Property
    Public Property Conversion As Boolean
        Get
            Return _Conversion
        End Get
        Set(value As Boolean)
            _Conversion = value
        End Set
    End Property
    Private _Conversion As Boolean = False
    Private _TotalAmount As Decimal = 0
    Private _CFDAmountPaid As Decimal = 0
    Public ReadOnly Property MasterGLID As Integer
        Get
            Return _MasterGLID
        End Get
    End Property
    Public ReadOnly Property FeeDisbursementID As Integer
        Get
            Return _FeeDisbursementID
        End Get
    End Property
    Public ReadOnly Property Payments As cDisbursementPayments
        Get
            ' Created on first use with this thumbnail's CaseFeeID; even Dispose goes through
            ' here.
            If _Payments Is Nothing Then _Payments = New cDisbursementPayments(CaseFeeID)
            Return _Payments
        End Get
    End Property
    Public Sub SetPriority(amount As Integer)
        _Priority = amount
    End Sub
    Public ReadOnly Property Priority As Integer
        Get
            Return _Priority
        End Get
    End Property
    Public ReadOnly Property CaseFeeID As Integer
        Get
            Return _CaseFeeID
        End Get
    End Property
    Public Property CaseFeeDisbursementID As Integer
        Get
            Return _CaseFeeDisbursementID
        End Get
        Set(value As Integer)
            _CaseFeeDisbursementID = value
        End Set
    End Property
    Public ReadOnly Property DisburseAmount As Decimal
        Get
            Return _DisburseAmount
        End Get
    End Property
    ''' <summary>
    ''' Changes only through the TotalPaid setter, as DisburseAmount minus TotalPaid.
    ''' </summary>
    Public ReadOnly Property AmountOutstanding As Decimal
        Get
            Return _AmountOutstanding
        End Get
    End Property
    Public ReadOnly Property AmountOutstandingRightNow As Decimal
        Get
            Dim PayAmt = Payments.Sum(Function(x) x.Amount)
            ' Uses TotalAmount rather than DisburseAmount. With TotalAmount 100, 30 already paid
            ' or waived, and payments of 20, the result is 50.
            Return _TotalAmount - _CFDAmountPaid - PayAmt
        End Get
    End Property
    Public Property TotalPaid As Decimal
        Get
            Return _TotalPaid
        End Get
        Set(value As Decimal)
            _TotalPaid = value
            ' Keeps AmountOutstanding in step with every change to TotalPaid, including += from
            ' callers.
            _AmountOutstanding = _DisburseAmount - TotalPaid
        End Set
    End Property
    Public Sub ApplyConversionPayment(pAmount As Decimal, pcPayment As cTransactionPayment)
        Dim tDisbursementPayment As New cDisbursementPayment(pcPayment, pAmount)
        ' Raising TotalPaid lowers AmountOutstanding by pAmount before the payment is recorded.
        TotalPaid += pAmount
        Payments.Add(tDisbursementPayment)
    End Sub
    Public Sub ResetAmounts()
        ' Setting TotalPaid to 0 restores AmountOutstanding to DisburseAmount.
        TotalPaid = 0
        Payments.Clear()
    End Sub
    Private _CaseID As Integer = 0
    Private _CaseFeeID As Integer = 0
    Private _CaseFeeDisbursementID As Integer = 0
    Private _FeeDisbursementID As Integer = 0
    Private _DisburseAmount As Decimal = 0
    Private _AmountOutstanding As Decimal = 0
    Private _TotalPaid As Decimal = 0
    Private _Priority As Integer = 0
    Private _Payments As cDisbursementPayments = Nothing
    Private _MasterGLID As Integer = 0
    Private _OffSetMasterGLID As Integer = 0
    ' IDisposable
    Private disposedValue As Boolean
    ' To detect redundant calls
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                ' Reading Payments here creates an empty collection if none exists and then
                ' disposes it.
                Payments.Dispose()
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
End Class

''' <summary>
''' Thumbnails for one case fee, keyed by CaseFeeDisbursementID and kept in ascending Priority order
''' by AddItem.
''' </summary>
Public Class cFeeDisbursementThumbnails
    Inherits KeyedCollection(Of Integer, cFeeDisbursementThumbnail)
    Implements IDisposable
    Public Sub New(pCaseID As Integer, pCaseFeeID As Integer)
        MyBase.New()
        _CaseID = pCaseID
        _CaseFeeID = pCaseFeeID
    End Sub
    Public ReadOnly Property CaseFeeID As Integer
        Get
            Return _CaseFeeID
        End Get
    End Property
    Public ReadOnly Property CaseID As Integer
        Get
            Return _CaseID
        End Get
    End Property
    Public Sub RemoveAllDisbursementPayments()
        ' Only the payment lists are cleared; TotalPaid and AmountOutstanding keep their values,
        ' unlike Reset.
        For Each cfdt In Me
            cfdt.Payments.Clear()
        Next
    End Sub
    Public Function GetByFeeDisbursementID(piFDID As Integer) As cFeeDisbursementThumbnail
        ' Scans in priority order and returns the first match, or Nothing when no item matches.
        For Each cfd In Me
            If cfd.FeeDisbursementID = piFDID Then
                Return cfd
            End If
        Next
        Return Nothing
    End Function
    Public Function ContainsCaseFeeDisbursementID(pKey As Integer) As Boolean
        For Each item As cFeeDisbursementThumbnail In Me
            If item.CaseFeeDisbursementID = pKey Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Function ContainsFeeDisbursementID(pKey As Integer) As Boolean
        For Each item As cFeeDisbursementThumbnail In Me
            If item.FeeDisbursementID = pKey Then
                Return True
            End If
        Next
        Return False
    End Function
    Protected Overrides Function GetKeyForItem(item As cFeeDisbursementThumbnail) As Integer
        Return item.CaseFeeDisbursementID
    End Function
    Public Function GetNextNonCaseID() As Integer
        ' Negative keys keep unsaved items apart from saved positive IDs. With three items the
        ' result is -4.
        Return -1 * (Me.Count + 1)
    End Function
    ''' <summary>
    ''' Inserts the thumbnail in priority order and gives it a key if it has none; a key already
    ''' present throws from KeyedCollection.
    ''' </summary>
    Public Function AddItem(pcFeeDisbursementThumbnail As cFeeDisbursementThumbnail) As cFeeDisbursementThumbnail
        If pcFeeDisbursementThumbnail.CaseFeeDisbursementID = 0 Then
            pcFeeDisbursementThumbnail.CaseFeeDisbursementID = GetNextNonCaseID()
        End If
        Dim inserted As Boolean = False
        For i As Integer = 0 To Me.Count - 1
            ' The item goes before the first one with a strictly higher priority number, so equal
            ' priorities keep the order they were added in.
            If pcFeeDisbursementThumbnail.Priority < Items(i).Priority Then
                MyBase.InsertItem(i, pcFeeDisbursementThumbnail)
                inserted = True
                Exit For
            End If
        Next
        ' A priority higher than or equal to every existing one, or an empty collection, appends
        ' at the end.
        If Not inserted Then Me.Add(pcFeeDisbursementThumbnail)
        Return pcFeeDisbursementThumbnail
    End Function

    ''' <summary>
    ''' Both overloads wrap their source in a thumbnail carrying this collection's CaseFeeID and
    ''' CaseID.
    ''' </summary>
    Public Function AddItem(pcFeeDisbursement As cFeeDisbursement) As cFeeDisbursementThumbnail
        Dim tcFeeDisbursementThumbnail As New cFeeDisbursementThumbnail(pcFeeDisbursement, CaseFeeID, CaseID)
        Return AddItem(tcFeeDisbursementThumbnail)
    End Function
    Public Function AddItem(pcCaseFeedisbursement As cCaseFeeDisbursement, Optional pAmount As Decimal = 0) As cFeeDisbursementThumbnail
        Dim tcFeeDisbursementThumbnail As New cFeeDisbursementThumbnail(pcCaseFeedisbursement, CaseFeeID, CaseID, pAmount)
        Return AddItem(tcFeeDisbursementThumbnail)
    End Function

    ''' <summary>
    ''' Rounds the quotient to three places, away from zero, then drops the third digit, which
    ''' truncates to two places. For example, 20 / 3 gives 6.667 and then 6.66, and 5 gives 5.000
    ''' and then 5.00. A zero divisor throws.
    ''' </summary>
    Public Function DivideWithCommonSense(numerator As Decimal, divisor As Decimal) As Decimal
        Dim rval = Math.Round(numerator / divisor, 3, MidpointRounding.AwayFromZero)
        Dim s As String = rval.ToString(System.Globalization.CultureInfo.InvariantCulture)
        ' Pads whole numbers and short fractions so the string always has exactly three decimals
        ' before the last digit is removed.
        If Not s.Contains(".") Then s += ".000"
        Dim i As Integer = s.LastIndexOf(".")
        Dim digitsAfterDecimal As Integer = 3 - ((s.Length - 1) - i)
        For z As Integer = 1 To digitsAfterDecimal
            s += "0"
        Next
        rval = Convert.ToDecimal(s.Substring(0, s.Length - 1), System.Globalization.CultureInfo.InvariantCulture)
        Return rval
    End Function
    ''' <summary>
    ''' Divides a payment among the thumbnails of one priority. AmountUsed and
    ''' pTotalAppliedToInterest are accumulated, not reset, so callers can sum across priorities;
    ''' MaxAmountCanPay is ByVal and reused below as the per-item share.
    ''' </summary>
    Public Sub ApplyPayment(tPayment As cPayment, globals As cGlobal, MaxAmountCanPay As Decimal, PaymentPriority As Integer, ByRef AmountUsed As Decimal, ByRef pTotalAppliedToInterest As Decimal)
        Dim DanglingCents As Decimal = 0
        Dim tToApplyPayment As New List(Of cFeeDisbursementThumbnail)
        Dim tTotalAmount As Decimal = 0
        Dim tTotalOutstanding As Decimal = 0
        For Each tfdt As cFeeDisbursementThumbnail In Me
            ' Only items at exactly this priority with something still owed are included.
            If tfdt.Priority = PaymentPriority AndAlso tfdt.AmountOutstanding > 0 Then
                tToApplyPayment.Add(tfdt)
                tTotalAmount += tfdt.TotalAmount
                tTotalOutstanding += tfdt.AmountOutstanding
            End If
        Next
        ' The amount to spread is capped by both the payment's balance and the caller's limit.
        Dim PayAmount As Decimal = Math.Min(tPayment.Balance, MaxAmountCanPay)

        ' The Integer Count acts as a Boolean here: any nonzero count is True.
        If PayAmount > 0 AndAlso tToApplyPayment.Count Then
            If tTotalAmount > 0 Then
                Dim proRataSorted As New SortedList(Of Integer, Decimal)
                ' Items with the largest unpaid fraction get their share first; the one last in
                ' this order gets the remainder.
                Dim proRataSorted_ByOutstanding = From x In tToApplyPayment Order By x.PercentagePaid Descending
                Dim amt As Decimal = 0
                Dim appliedSoFar As Decimal = 0
                Dim index As Integer = 0
                For Each cdft In proRataSorted_ByOutstanding
                    amt = 0
                    ' The last item absorbs the cents lost to truncation. With outstanding 100 and
                    ' 200 and PayAmount 100, the first gets 33.33 and the last gets 66.67.
                    If index = proRataSorted_ByOutstanding.Count - 1 Then
                        amt = PayAmount - appliedSoFar
                    ElseIf PayAmount >= tTotalOutstanding Then
                        amt = cdft.AmountOutstanding
                    Else
                        ' Divides by 1 / PayAmount, so the share is this item's AmountOutstanding
                        ' over the group's total outstanding, times PayAmount. For example,
                        ' 100 / 300 with PayAmount 60 gives 20.00.
                        amt = DivideWithCommonSense((cdft.AmountOutstanding / tTotalOutstanding), 1 / PayAmount)
                    End If
                    ' Each share is clamped to the range 0 to the item's outstanding, so the
                    ' remainder can never overpay the last item.
                    amt = Math.Max(0, amt)
                    amt = Math.Min(amt, cdft.AmountOutstanding)
                    appliedSoFar += amt
                    ' Shares are keyed by CaseFeeDisbursementID, which the collection's keys keep
                    ' unique.
                    proRataSorted.Add(cdft.CaseFeeDisbursementID, amt)
                    index += 1
                Next
                proRataSorted_ByOutstanding = Nothing
                ' Shares are applied in the collection's priority order, not in the pro rata sort
                ' order.
                For Each tDisbursementThumbnail As cFeeDisbursementThumbnail In tToApplyPayment
                    MaxAmountCanPay = proRataSorted(tDisbursementThumbnail.CaseFeeDisbursementID)

                    If tPayment.Balance > 0 AndAlso MaxAmountCanPay > 0 Then
                        If tDisbursementThumbnail.AmountOutstanding > 0 AndAlso tDisbursementThumbnail.Priority <= PaymentPriority Then
                            ' The share is cut down to whatever is left on the payment.
                            If tPayment.Balance < MaxAmountCanPay Then MaxAmountCanPay = tPayment.Balance
                            ' An item whose outstanding fits in the share is paid in full, rounded
                            ' to cents. Otherwise it takes the whole share.
                            If tDisbursementThumbnail.AmountOutstanding <= MaxAmountCanPay Then
                                DanglingCents = Math.Round(tDisbursementThumbnail.AmountOutstanding, 2)
                                AmountUsed += Math.Round(tDisbursementThumbnail.AmountOutstanding, 2)
                                tPayment.AmountUsed += Math.Round(tDisbursementThumbnail.AmountOutstanding, 2)
                                MaxAmountCanPay -= Math.Round(tDisbursementThumbnail.AmountOutstanding, 2)
                                tDisbursementThumbnail.TotalPaid += Math.Round(tDisbursementThumbnail.AmountOutstanding, 2)
                            Else
                                ' DanglingCents holds the amount applied to this item, so the
                                ' interest total and the payment record both use it.
                                DanglingCents = MaxAmountCanPay
                                AmountUsed += MaxAmountCanPay
                                tDisbursementThumbnail.TotalPaid += MaxAmountCanPay
                                tPayment.AmountUsed += MaxAmountCanPay
                                MaxAmountCanPay = 0
                            End If
                            ' Amounts paid toward interest-rate disbursements are also added to
                            ' pTotalAppliedToInterest.
                            If globals.Fees(tDisbursementThumbnail.FeeID).FeeDisbursements.Contains(tDisbursementThumbnail.FeeDisbursementID) Then
                                If globals.Fees(tDisbursementThumbnail.FeeID).FeeDisbursements(tDisbursementThumbnail.FeeDisbursementID).FeeCalculationType = eFinanceEnum.eFeeCalculationType.eInterestRate Then
                                    pTotalAppliedToInterest += DanglingCents
                                End If
                            End If
                            tDisbursementThumbnail.Payments.AddDisbursementPayment(tPayment, DanglingCents)
                            DanglingCents = 0
                        End If
                    End If
                Next
            End If
        End If
    End Sub
    Private _CaseID As Integer = 0
    Private _CaseFeeID As Integer = 0
    ''' <summary>
    ''' Calls ResetAmounts on each item, clearing both TotalPaid and the payments, so ApplyPayment
    ''' can be run again from the start.
    ''' </summary>
    Public Sub Reset()
        For Each x As cFeeDisbursementThumbnail In Me
            x.ResetAmounts()
        Next
    End Sub
#Region "IDisposable Support"
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Each thumbnail is disposed before ClearItems empties the collection.
                For Each c As cFeeDisbursementThumbnail In Me
                    c.Dispose()
                Next
                MyBase.ClearItems()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class

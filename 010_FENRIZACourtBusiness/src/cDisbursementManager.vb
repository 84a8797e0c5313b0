''' <summary>
''' Tracks a set of case fees and check recipients and splits one amount to disburse among them.
''' Each fee sits at one index shared by six parallel lists (fee, applied amount, outstanding,
''' selected, max, user max), which AddCaseFee and RemoveCaseFee keep in step. Setting
''' AmountToDisburse or ClaimRemainderForCounty, or calling SelectAllFees, reruns Disburse. Disburse
''' picks the Muni or Court allocation by IsMuniSystem, fills FeeAmounts, subtracts the check
''' amounts, and puts what is left into either the depositor refund or the claimed remainder.
''' CopyFromMasterFinancial instead loads applied amounts from an existing financial record.
''' </summary>
Public Class cDisbursementManager
    Implements IDisposable

    ''' <summary>
    ''' _fees and the five lists below it are parallel, so index i of each describes the same fee
    ''' and any add or remove must touch all six.
    ''' </summary>
    Private _fees As New List(Of cCaseFee)
    Private _feeAmounts As New List(Of Decimal)
    Private _feeMax As New List(Of Decimal)
    Private _feeMaxUser As New List(Of Decimal)
    Private _feeOutstanding As New List(Of Decimal)
    Private _feeSelected As New List(Of Boolean)
    ''' <summary>
    ''' _checks and _checkAmounts are parallel in the same way, one amount per recipient.
    ''' </summary>
    Private _checks As New List(Of cCheckRecipient)
    Private _checkAmounts As New List(Of Decimal)
    Private _claimRemainder As Boolean = False
    Private _claimRemainderAmount As Decimal = 0.0
    Private _amountToDisburse As Decimal = 0.0
    Private _depositorAmount As Decimal = 0.0
    Private _disburseBonds As Boolean = False
    Public Property IsMuniSystem As Boolean = False
    Public Sub New(ByVal pIsMuniSystem As Boolean, Optional pDisburseBonds As Boolean = False)
        _disburseBonds = pDisburseBonds
        IsMuniSystem = pIsMuniSystem
    End Sub
    Public ReadOnly Property DisburseBonds As Boolean
        Get
            Return _disburseBonds
        End Get
    End Property
    Public ReadOnly Property Checks As List(Of cCheckRecipient)
        Get
            Return _checks
        End Get
    End Property
    Public ReadOnly Property CheckAmounts As List(Of Decimal)
        Get
            Return _checkAmounts
        End Get
    End Property
    Public Property ClaimRemainderForCounty As Boolean
        Get
            Return _claimRemainder
        End Get
        Set(ByVal value As Boolean)
            _claimRemainder = value
            ' Reallocating at once moves the leftover between the depositor refund and the claimed
            ' remainder as soon as the flag changes.
            Disburse()
        End Set
    End Property
    Public ReadOnly Property ClaimRemainderAmount As Decimal
        Get
            Return _claimRemainderAmount
        End Get
    End Property
    Public ReadOnly Property AmountToRefundToDepositor As Decimal
        Get
            Return _depositorAmount
        End Get
    End Property
    Public Property AmountToDisburse As Decimal
        Get
            Return _amountToDisburse
        End Get
        Set(ByVal value As Decimal)
            _amountToDisburse = value
            ' Each new amount triggers a full reallocation from zero rather than adjusting the
            ' previous split.
            Disburse()
        End Set
    End Property
    Public ReadOnly Property CaseFees As List(Of cCaseFee)
        Get
            Return _fees
        End Get
    End Property
    Public ReadOnly Property FeeAmounts As List(Of Decimal)
        Get
            Return _feeAmounts
        End Get
    End Property
    Public ReadOnly Property FeeOutstandingAmounts As List(Of Decimal)
        Get
            Return _feeOutstanding
        End Get
    End Property
    Public ReadOnly Property FeeMax As List(Of Decimal)
        Get
            Return _feeMax
        End Get
    End Property
    Public ReadOnly Property FeeMaxUser As List(Of Decimal)
        Get
            Return _feeMaxUser
        End Get
    End Property
    Public ReadOnly Property FeeSelected As List(Of Boolean)
        Get
            Return _feeSelected
        End Get
    End Property
    ''' <summary>
    ''' Only the first fee with a matching ID changes, and an unknown ID changes nothing. Disburse
    ''' is not rerun, so FeeAmounts reflect the old selection until the next reallocation.
    ''' </summary>
    Public Sub SelectFee(pcaseFeeID As Integer, pselect As Boolean)
        Dim mCaseFee = CType(Nothing, cCaseFee)

        For i As Integer = 0 To Me.CaseFees.Count - 1
            mCaseFee = Me.CaseFees.Item(i)
            If (mCaseFee.CaseFeeID = pcaseFeeID) Then
                Me.FeeSelected.Item(i) = pselect
                Exit For
            End If
        Next

        mCaseFee = Nothing
    End Sub
    Public ReadOnly Property ContainsCaseFeeID(pcasefeeid As Integer) As Boolean
        Get
            For Each item In CaseFees
                If item.CaseFeeID = pcasefeeid Then Return True
            Next
            Return False

        End Get
    End Property

    ''' <summary>
    ''' For each entry with CaseID &gt; 0, copies AmountApplied onto fees already present with the
    ''' same CaseFeeID and marks them selected when the amount is positive. Fees that were never
    ''' added are ignored.
    ''' </summary>
    Public Sub CopyFromMasterFinancial(mf As cMasterFinancial)
        Dim mTotalDisbursements As Decimal
        Dim mTotalChecks As Decimal

        If mf IsNot Nothing Then
            For Each mCMF In mf
                If mCMF.CaseID > 0 Then
                    'Add the fees for his case
                    Dim eem As Integer = 0
                    Dim foundfee As cCaseFee = Nothing
                    Dim index As Integer = 0
                    For Each fee In mCMF.Fees
                        eem = fee.CaseFeeID
                        foundfee = (From f In _fees Where f.CaseFeeID = eem).FirstOrDefault
                        If foundfee IsNot Nothing Then
                            index = _fees.IndexOf(foundfee)
                            If index >= 0 Then
                                FeeAmounts(index) = fee.AmountApplied
                                FeeSelected(index) = fee.AmountApplied > 0
                            End If
                        End If
                    Next
                End If
            Next
        End If

        If mf Is Nothing Then Exit Sub
        ' Leftover is the sum of global payment balances minus each check amount. For example,
        ' balances of 100 and 50 with one check of 30 leave 120 for the depositor, or for the
        ' claimed remainder when that flag is set. A negative result becomes zero.
        mTotalDisbursements = mf.GlobalPayments.Sum(Function(x) x.Balance)
        mTotalChecks = 0.0
        For i As Integer = 0 To _checks.Count - 1
            mTotalDisbursements -= _checkAmounts(i)
        Next

        If Not _claimRemainder Then
            _claimRemainderAmount = 0.0
            _depositorAmount = mTotalDisbursements
            If _depositorAmount < 0.0 Then _depositorAmount = 0.0
        Else
            _depositorAmount = 0.0
            _claimRemainderAmount = mTotalDisbursements
            If _claimRemainderAmount < 0.0 Then _claimRemainderAmount = 0.0
        End If

    End Sub
    ''' <summary>
    ''' ndx counts the fees before the match. With no match it equals the fee count and nothing is
    ''' written. CInt and CDec throw on non-numeric strings. Disburse is not rerun.
    ''' </summary>
    Public Sub SetFeeMaxUser(amount As String, caseFeeId As String)
        Dim cid As Integer
        Dim ndx = 0

        For Each f In _fees
            cid = f.CaseFeeID

            If cid = CInt(caseFeeId) Then
                Exit For
            End If

            ndx += 1
        Next

        If ndx < FeeMaxUser.Count Then FeeMaxUser.Item(ndx) = CDec(amount)
    End Sub
    ''' <summary>
    ''' Moves pAmount from the depositor refund onto an already added recipient, keeping the list
    ''' entry and the recipient's own Amount equal. An unknown recipient leaves every value
    ''' unchanged.
    ''' </summary>
    Public Sub SplitDepositorAmount(pAmount As Decimal, CheckRecipient As cCheckRecipient)
        Dim index As Integer

        index = _checks.IndexOf(CheckRecipient)
        If index >= 0 Then
            _checkAmounts(index) += pAmount
            CheckRecipient.Amount = _checkAmounts(index)
            _depositorAmount -= pAmount
        End If
    End Sub
    Public Sub AddCaseFee(pCase As cCase, Optional ByVal selectfees As Boolean = False)
        For Each mCaseFee As cCaseFee In pCase.CaseFees
            AddCaseFee(mCaseFee, selectfees)
        Next

    End Sub
  ''' <summary>
  ''' Only assessed fees are added, and a fee already present is skipped. A court type's restitution
  ''' fee is added only if the BOND payment type can pay it, and it is sized by
  ''' RestitutionAmountOutstanding. Other fees, or fees with no parent case or court type, use
  ''' EffectiveAmountOutstanding. Each new fee starts with an applied amount of zero and a user max
  ''' equal to its max.
  ''' </summary>
  Public Sub AddCaseFee(pCaseFee As cCaseFee, Optional ByVal selectfees As Boolean = False)

    If pCaseFee IsNot Nothing Then
      Dim MyGlobal As cGlobal = pCaseFee.GlobalClass
      If pCaseFee.Assessed Then
        If pCaseFee.ParentCaseFees IsNot Nothing AndAlso
           pCaseFee.ParentCaseFees.ParentCase IsNot Nothing AndAlso
           pCaseFee.ParentCaseFees.ParentCase.CourtType IsNot Nothing Then
          Dim mCourtType = pCaseFee.ParentCaseFees.ParentCase.CourtType
          If mCourtType.RestitutionFeeID = pCaseFee.FeeID Then
            If MyGlobal.PaymentTypes.GetByPaymentType("BOND").CanPayFee(pCaseFee.Fee) Then
              If Not _fees.Contains(pCaseFee) Then
                _fees.Add(pCaseFee)
                _feeAmounts.Add(0.0)
                _feeOutstanding.Add(pCaseFee.RestitutionAmountOutstanding)
                _feeSelected.Add(selectfees)
                _feeMax.Add(pCaseFee.RestitutionAmountOutstanding)
                _feeMaxUser.Add(pCaseFee.RestitutionAmountOutstanding)
              End If
            End If
          Else
            If Not _fees.Contains(pCaseFee) Then
              _fees.Add(pCaseFee)
              _feeAmounts.Add(0.0)
              _feeOutstanding.Add(pCaseFee.EffectiveAmountOutstanding)
              _feeSelected.Add(selectfees)
              _feeMax.Add(pCaseFee.EffectiveAmountOutstanding)
              _feeMaxUser.Add(pCaseFee.EffectiveAmountOutstanding)
            End If
          End If
        Else
          If Not _fees.Contains(pCaseFee) Then
            _fees.Add(pCaseFee)
            _feeAmounts.Add(0.0)
            _feeOutstanding.Add(pCaseFee.EffectiveAmountOutstanding)
            _feeSelected.Add(selectfees)
            _feeMax.Add(pCaseFee.EffectiveAmountOutstanding)
            _feeMaxUser.Add(pCaseFee.EffectiveAmountOutstanding)
          End If
        End If
      End If
    End If

  End Sub
  ''' <summary>
  ''' A recipient already present keeps its first amount, and the new amount is ignored.
  ''' </summary>
  Public Sub AddCheckRecipient(pCheckRecipient As cCheckRecipient, pCheckAmount As Decimal)
    If Not _checks.Contains(pCheckRecipient) Then
      _checks.Add(pCheckRecipient)
      _checkAmounts.Add(pCheckAmount)
    End If
  End Sub
  Public Sub RemoveCaseFee(pCase As cCase)
    If pCase IsNot Nothing Then
      For Each mCaseFee In pCase.CaseFees
        RemoveCaseFee(mCaseFee)
      Next
    End If
  End Sub
  ''' <summary>
  ''' The fee is removed from all six lists at the same index so the remaining entries stay aligned.
  ''' </summary>
  Public Sub RemoveCaseFee(pCaseFee As cCaseFee)
    If pCaseFee IsNot Nothing Then
      If _fees.Contains(pCaseFee) Then
        Dim index As Integer = _fees.IndexOf(pCaseFee)
        If index >= 0 Then
          _fees.Remove(pCaseFee)
          _feeAmounts.RemoveAt(index)
          _feeOutstanding.RemoveAt(index)
          _feeSelected.RemoveAt(index)
          _feeMax.RemoveAt(index)
          _feeMaxUser.RemoveAt(index)
        End If
      End If
    End If

  End Sub
  ''' <summary>
  ''' Sets the applied amount directly without reallocating. The next Disburse recomputes and
  ''' overwrites it.
  ''' </summary>
  Public Sub SetAmountForFee(pcasefee As cCaseFee, pAmount As Decimal)
    Dim index As Integer
    If pcasefee Is Nothing Then Exit Sub

    If _fees.Contains(pcasefee) Then
      index = _fees.IndexOf(pcasefee)
      If index >= 0 Then _feeAmounts(index) = pAmount
    End If

  End Sub

  ''' <summary>
  ''' The recipients are not disposed here, unlike in Dispose, and the depositor and remainder
  ''' amounts keep their values until the next Disburse.
  ''' </summary>
  Public Sub ClearCheckRecipients()
    For i As Integer = _checks.Count - 1 To 0 Step -1
      _checks(i) = Nothing
    Next
    _checks.Clear()
    _checkAmounts.Clear()
  End Sub
  Public Sub Disburse()
    If IsMuniSystem Then
      DisburseMuni()
    Else
      DisburseCourt()
    End If
  End Sub
  ''' <summary>
  ''' Runs two passes. The first pass takes only BondAndCash disbursements and the second takes any
  ''' type. Within each pass, priorities run from -5 to 100 and fees go in list order. Each match
  ''' takes the smallest of its own outstanding, the fee's unapplied outstanding and the fee's
  ''' unused user max, limited by what is left. Example: with 50 left, a fee outstanding 80 with a
  ''' user max of 60, and disbursements of 40 then 30, the first gets 40. The second is capped at
  ''' min(30, 40, 20) = 20, but only 10 is left, so it adds 10.
  ''' </summary>
  Public Sub DisburseMuni()
    Dim mRemainderAmount As Decimal = AmountToDisburse
    Dim mAmount As Decimal

    mAmount = 0.0
    'reset disbursements
    For i As Integer = 0 To FeeAmounts.Count - 1
      FeeAmounts(i) = 0.0
    Next
    ' The caps are measured against FeeAmounts, so a fee's total never exceeds its outstanding
    ' amount or user max across both passes.
    For payType As Integer = 1 To 2
      For i As Integer = -5 To 100
        For fidx As Integer = 0 To _fees.Count - 1
            If Not _fees(fidx) Is Nothing AndAlso _feeSelected(fidx) Then
                For Each cfd In _fees(fidx).CaseFeeDisbursements
                    If cfd.PaymentPriority = i AndAlso
                     mRemainderAmount > 0 AndAlso
                     ((payType = 1 AndAlso cfd.FeeDisbursementType = DBConstants.DisbType.BondAndCash) OrElse payType = 2) Then

                        mAmount = Math.Min(cfd.AmountOutstanding, _feeOutstanding(fidx) - FeeAmounts(fidx))
                        mAmount = Math.Min(mAmount, FeeMaxUser(fidx) - FeeAmounts(fidx))

                        If mRemainderAmount >= mAmount Then
                            _feeAmounts(fidx) += mAmount
                            mRemainderAmount -= mAmount
                        Else
                            _feeAmounts(fidx) += mRemainderAmount
                            mRemainderAmount = 0.0
                        End If

                    End If

                    ' Exit For leaves only this fee's disbursement loop. The outer loops keep
                    ' running but add nothing once the remainder is zero.
                    If mRemainderAmount = 0.0 Then Exit For
                Next

            Else
                ' An unselected fee is reset to zero on every pass.
                _feeAmounts(fidx) = 0.0
            End If
        Next

        Next
    Next

    ' Checks are paid only from what the fees left. The result then goes to the depositor or to
    ' the claimed remainder, and a negative value becomes zero.
    For i As Integer = 0 To _checks.Count - 1
      mRemainderAmount -= _checkAmounts(i)
    Next

    If Not _claimRemainder Then
      _claimRemainderAmount = 0.0
      _depositorAmount = mRemainderAmount
      If _depositorAmount < 0.0 Then _depositorAmount = 0.0
    Else
      _depositorAmount = 0.0
      _claimRemainderAmount = mRemainderAmount
      If _claimRemainderAmount < 0.0 Then _claimRemainderAmount = 0.0
    End If

  End Sub
  ''' <summary>
  ''' Fills the selected fees in list order, each up to its full outstanding amount, ignoring
  ''' priorities and FeeMaxUser. Example: with 100 to disburse and selected fees outstanding 60 and
  ''' 70, the first gets 60 and the second gets 40.
  ''' </summary>
  Public Sub DisburseCourt()
    Dim mRemainderAmount As Decimal = AmountToDisburse
    Dim mAmount As Decimal

    mAmount = 0.0
    'reset disbursements
    For i As Integer = 0 To _fees.Count - 1
      If Not _fees(i) Is Nothing AndAlso _feeSelected(i) Then
        mAmount = _feeOutstanding(i)
        If mRemainderAmount >= mAmount Then
          _feeAmounts(i) = mAmount
          mRemainderAmount -= mAmount
        Else
          _feeAmounts(i) = mRemainderAmount
          mRemainderAmount = 0.0
        End If
      Else
        _feeAmounts(i) = 0.0
      End If
    Next
    For i As Integer = 0 To _checks.Count - 1
      mRemainderAmount -= _checkAmounts(i)
    Next

    If Not _claimRemainder Then
      _claimRemainderAmount = 0.0
      _depositorAmount = mRemainderAmount
      If _depositorAmount < 0.0 Then _depositorAmount = 0.0
    Else
      _depositorAmount = 0.0
      _claimRemainderAmount = mRemainderAmount
      If _claimRemainderAmount < 0.0 Then _claimRemainderAmount = 0.0
    End If

  End Sub
  ''' <summary>
  ''' Every fee gets the same flag, and the amounts are reallocated at once.
  ''' </summary>
  Public Sub SelectAllFees(pselect As Boolean)
    For i As Integer = 0 To _feeSelected.Count - 1
      _feeSelected(i) = pselect
    Next
    Disburse()
  End Sub


#Region "IDisposeable"
  Private disposedValue As Boolean = False        ' To detect redundant calls

  ' IDisposable
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    ' Disposes each check recipient, then clears the check and fee lists. The flag makes any later
    ' call do nothing.
    If Not Me.disposedValue Then
      If disposing Then
        For Each item In _checks
          item.Dispose()
        Next
        _checks.Clear()
        _fees.Clear()
      End If
    End If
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

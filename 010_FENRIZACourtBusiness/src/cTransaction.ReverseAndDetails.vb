' Reverses a receipt's transaction details and undoes their side effects on case fees, case bonds,
' restitution checks, escrow accounts, realized forfeiture amounts and liens. It also builds
' warning text that, when asked, splits payments or invalidates check details before a receipt is
' changed, and it creates temporary transaction details from case fees or plain fees.
' ReverseEntries first links related fees through SetRelatedRestitutionFees, then walks
' TransactionDetails, calling each detail's own ReverseEntries before adjusting linked objects by
' fee category. DetermineChecks sends each detail to one checking helper and joins their messages.
' SplitPaymentForDetail relies on the per-payment GL totals and on SplitPayment.
#Region " Imports "

Imports System.Drawing.Printing
Imports System.Text
Imports System.Resources
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Trust.Business
Imports FENRIZA.eRecord.Business
Imports FENRIZA.Core
Imports FENRIZA.Integrations.Jail.Business
Imports FENRIZA.Tag.Business
Imports FENRIZA.Magistrate

#End Region

#Region " cTransaction Partial Class "

Partial Public Class cTransaction
    Inherits cBaseTransaction
    Implements IImageClass

#Region " Methods not IDisposible "

#Region " Reverse Entries "

    ''' <summary>
    ''' Reverses every transaction detail in order and raises progress events, one step per detail.
    ''' Most bond and escrow changes are made in memory and left for the caller to save; forfeiture
    ''' bonds and restitution checks are saved here. Exceptions are rethrown unchanged.
    ''' </summary>
    Private Shadows Sub ReverseEntries(ByVal dReverseDate As DateTime, _
                                   ByVal piReverseByUserID As Integer, _
                                   Optional ByVal ignoreEscrowReverse As Boolean = False)
        Dim dTemp As DateTime = DateTime.MinValue
        Dim iByuser As Integer = 0
        Dim de As DictionaryEntry = Nothing
        dTemp = dReverseDate
        iByuser = piReverseByUserID

        ' When the receipt was cashiered on the same calendar day as the reversal, the cashier's
        ' user ID is used as the reversing user instead of piReverseByUserID.
        If Me.CashierDate.Date = dReverseDate.Date Then
            iByuser = Me.CashierByUserID
        End If

        Dim iTotal As Integer = TransactionDetails.Count
        Dim iIndex As Integer = 0
        Dim decOld As Decimal = 0

        Try
            ' The progress bar is started with iTotal steps, and each pass of the loop below
            ' advances it by one.
            RaiseEvent RestartProgress(String.Format( _
                "Reversing entries for {0} details.", iTotal), iTotal, 0)
            iIndex = 0
            ' Runs once before the loop, so each related detail already carries IsRelatedFee and
            ' MemoryCaseFee when its own ReverseEntries is called.
            SetRelatedRestitutionFees()

            For Each ptd As cTransactionDetail In TransactionDetails
                iIndex += 1
                RaiseEvent UpdateProgress(1)
                RaiseEvent UpdateMessage(String.Format( _
                                    "Reversing entries on detail {0} of {1}.", iIndex, iTotal))

                ' ReversedAmount is cleared before the detail's ReverseEntries call, because the
                ' bond, escrow and restitution branches below read it after that call. Skipped
                ' details keep it at 0.
                ptd.ReversedAmount = 0

                ' REVERSE entries for pay-bond fees are skipped on outgoing-check transactions,
                ' and REVERSE restitution entries are always skipped. Skipped entries get no GL
                ' reversal, no compliance update and no lien check.
                If ptd.eEntryType = eEntryType.REVERSE Then
                    If GlobalClass.BondTypes.IsPayBondFeeID(ptd.FeeID) Then
                        If OutgoingCheckTransaction Then
                            Continue For
                        End If
                    ElseIf GlobalClass.CourtTypes.IsRestitutionFee(ptd.FeeID) Then
                        Continue For
                    End If
                End If

                'Reversing GL Entries brings down the total disposition fee if paid through the disposition
                'If this happens, the reverse detail disposition will not be added to the disposition,
                'because it already throws the check.  Therefore, save the original balance
                Dim decModded As Decimal = 0
                Dim decOrig As Decimal = 0

                ' The outstanding amount is captured before the reversal so the change it causes
                ' can be measured afterwards.
                If ptd.CaseFee IsNot Nothing Then
                    decOrig = ptd.CaseFee.AmountOutstanding
                End If
                ptd.ReverseEntries(dReverseDate, iByuser, Me.CashierDate, Me.PaymentPlan)

                If ptd.CaseFee IsNot Nothing Then
                    ' decModded is the old outstanding minus the new one. For example, 40 before
                    ' and 100 after gives -60, which is passed on with the receipt number as the
                    ' note.
                    decModded = Decimal.Subtract(decOrig, ptd.CaseFee.AmountOutstanding)
                    ptd.CaseFee.UpdateComplianceRequiredAmounts(decModded, "Reversal of receipt # " & Me.ReceiptNumber)
                End If

                ' The bond is taken from the detail if one is attached. Otherwise its case is
                ' opened through GlobalClass and the bond is read from that case's collection.
                ' Only when no case opens is a standalone bond loaded by ID.
                If GlobalClass.BondTypes.IsPayBondFeeID(ptd.FeeID) Then
                    Dim casebond As cCaseBond = Nothing
                    Dim scase As cCase = Nothing

                    If ptd.CaseBond Is Nothing Then
                        Dim iCaseID As Integer = 0
                        iCaseID = cCaseBond.CaseIDFromCaseBondID( _
                            ptd.CaseBondID)
                        scase = GlobalClass.OpenGlobalCase(iCaseID)
                        If scase IsNot Nothing Then

                            'Need to get from collection and NOT A LOAD
                            'THIS WOULD CAUSE OTHER DATA TOO FROM SAME CASE
                            'TO BE OVER WRITTEN.
                            If scase.CaseBonds.Contains(ptd.CaseBondID) Then
                                casebond = scase.CaseBonds(ptd.CaseBondID)
                            End If
                        Else
                            casebond = New cCaseBond(_DB_, GlobalClass)
                            casebond.Load(ptd.CaseBondID)
                        End If
                    Else
                        casebond = ptd.CaseBond
                    End If

                    ' NORMAL entries take the reversed amount off both available and paid. For
                    ' example, available 500 and paid 500 with 200 reversed become 300 and 300.
                    If ptd.eEntryType = eEntryType.NORMAL Then
                        'Do not save - save all at end - in a withheld
                        'transaction many checks could be reversed and this
                        'could be a synch overload.  Best to save all
                        'at once when all is done.  I do not ever set 
                        'AvailableForPayment because that value must be set by
                        'the realize stuff.
                        casebond.BondAmountAvailable = Decimal.Subtract(casebond.BondAmountAvailable, _
                            ptd.ReversedAmount)
                        casebond.BondAmountPaid = Decimal.Subtract(casebond.BondAmountPaid, _
                            ptd.ReversedAmount)
                    Else

                        'Recycle amount available
                        If casebond.CashBondBehavior Then
                            ' For non-NORMAL entries, the reversed amount is added back to the
                            ' amount available, and only for bonds that behave as cash bonds. For
                            ' example, 300 plus 200 gives 500.
                            casebond.BondAmountAvailable = Decimal.Add(casebond.BondAmountAvailable, _
                                    ptd.ReversedAmount)
                        End If
                    End If

                    ' Only a case opened in this branch is closed here. Bonds taken from the
                    ' detail or loaded on their own are left as they are.
                    If scase IsNot Nothing Then
                        GlobalClass.CloseGlobalCase(scase, False)
                    End If
                    scase = Nothing
                    casebond = Nothing

                ElseIf GlobalClass.CourtTypes.IsRestitutionFee(ptd.FeeID) Then
                    ' Only NORMAL restitution entries undo the escrow hold-out and the restitution
                    ' check.
                    If ptd.eEntryType = eEntryType.NORMAL Then
                        'When the user was creating the ICR cases from the restitution detail, the amount
                        'of money held out of escrow was also not being reversed.  So lets do both.
                        If ptd.CaseFee.RestitutionDetail IsNot Nothing Then
                            ptd.CaseFee.UpdateResponsibleCases()
                            ' Outstanding is recomputed from the restitution's own totals rather
                            ' than from the reversed amount. For example, restitution 1000 with
                            ' 250 paid gives 750.
                            ptd.CaseFee.RestitutionDetail.AmountOutstanding = Decimal.Subtract(ptd.CaseFee.RestitutionDetail.RestitutionAmount, ptd.CaseFee.RestitutionDetail.AmountPaid)
                            ' The check is found by restitution detail ID and the absolute
                            ' reversed amount, so the sign of ReversedAmount does not matter. An
                            ' ID of 0 or less means no check matched, and the step is skipped.
                            Dim iCheckID As Integer = cCheck.CheckIDFromRestitutionDetailID(ptd.CaseFee.RestitutionDetailID,
                                                                                             Math.Abs(ptd.ReversedAmount))

                            If iCheckID > 0 Then
                                Dim rdCheck As New cCheck(_DB_, GlobalClass)
                                rdCheck.Load(iCheckID)

                                'If check number is 0, that implies that the maintenance on the restitution
                                'paid from an incoming check could not be performed when trying to create the
                                'cases, because customer did not enter the attributes.  They will later and then this
                                'will be an accounting check.
                                If rdCheck.CheckNumber = 0 Then
                                    'If we found the check id, lets make sure the check is invalidated and removed
                                    'from the restitution detail
                                    Dim rdCheckDetail As cCheckDetail = Nothing
                                    rdCheckDetail = rdCheck.CheckDetails.GetByRestitutionDetailID(ptd.CaseFee.RestitutionDetailID)
                                    If rdCheckDetail IsNot Nothing Then
                                        'This should always be invalidated.  It is always removed from ICR's
                                        rdCheck.InvalidateDetail(rdCheckDetail.CheckDetailID, _
                                                                 (Not TransactionID = rdCheckDetail.TransactionID))
                                    End If
                                    rdCheckDetail = Nothing
                                End If

                                ' The check is saved and disposed whether or not its number was 0,
                                ' so an invalidated detail is stored at once.
                                rdCheck.Save()
                                rdCheck.Dispose()
                            End If
                        End If
                    End If

                ElseIf GlobalClass.CourtTypes.IsEscrowDepositFee(ptd.FeeID) Then
                    ' Callers can pass ignoreEscrowReverse to leave escrow balances untouched.
                    If Not ignoreEscrowReverse Then
                        Dim escrowAccount As cEscrowAccount
                        escrowAccount = GlobalClass.EscrowAccounts.GetByEscrowAccountID(ptd.EscrowAccountID)
                        If escrowAccount IsNot Nothing Then
                            If ptd.eEntryType = eEntryType.NORMAL Then

                                'Do not save - want to wait and save until transaction of
                                'entries - ok in withheld transaction
                                escrowAccount.SubtractFromEscrow(Math.Abs(ptd.ReversedAmount))
                            Else
                                'Do not save - want to wait and save until transaction of
                                'entries - ok in withheld transaction
                                escrowAccount.AddToEscrow(Math.Abs(ptd.ReversedAmount))

                            End If
                        End If
                    End If

                ElseIf GlobalClass.BondTypes.IsForfeitureRealizationFeeID(ptd.FeeID) Then
                    ' Unlike the pay-bond branch, the realized amount is saved to the bond right
                    ' away, and only for NORMAL entries that have a bond attached. For example,
                    ' realized 400 with 150 reversed becomes 250.
                    If ptd.CaseBond Is Nothing = False Then
                        If ptd.eEntryType = eEntryType.NORMAL Then
                            ptd.CaseBond.BondAmountRealized = Decimal.Subtract(ptd.CaseBond.BondAmountRealized, Math.Abs(ptd.ReversedAmount))

                            'The amount is only changed when we are reversing the transaction.  Added to void lien case.
                            ptd.CaseBond.Save()
                        End If
                    End If
                End If

                'Determine if we need to mark the Lien as unsatisfied
                If ptd.CaseFee IsNot Nothing Then
                    ' The lien check runs after the detail's reversal and its category
                    ' adjustments, so it sees the updated case fee.
                    If decOld = 0 Then
                        ptd.CaseFee.MarkLienAsUnSatisfiedIfNecessary()
                    End If
                End If
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs only when the IncludeRelatedFeesInPaymentPlan setting is on. For each detail that was
    ''' paid, the related fees are looked up by fee ID and by the court type of the detail's case.
    ''' If several paid details point to the same related fee, the detail handled last sets
    ''' MemoryCaseFee.
    ''' </summary>
    Private Sub SetRelatedRestitutionFees()
        'When SHERIFF info fees are dragged over due to a amount due to <other> or bail receipt, we need to make sure we set the ICA
        If GlobalClass.Settings.IncludeRelatedFeesInPaymentPlan Then
            For Each ptd As cTransactionDetail In TransactionDetails
                If ptd.AmountPaid > 0 Then
                    'Get the court type id
                    Dim iCourtTypeID As Integer = 0
                    iCourtTypeID = cCase.CourtTypeIDByCaseID(ptd.CaseID)

                    Dim aRelatedFees() As cRelatedFee = GlobalClass.RelatedFees.GetRelatedFeesByFeeID(ptd.FeeID, iCourtTypeID)
                    If aRelatedFees.Length > 0 Then
                        For Each relFee As cRelatedFee In aRelatedFees
                            ' Only the first detail in the transaction with the related fee ID is
                            ' marked. Other details with the same fee ID are left unchanged.
                            Dim deRelated As cTransactionDetail = (From cTransactionDetail As cTransactionDetail In TransactionDetails() _
                                                                  Where cTransactionDetail.FeeID = relFee.RelatedFeeID).FirstOrDefault
                            If deRelated IsNot Nothing Then

                                deRelated.IsRelatedFee = True
                                Dim caseFee As cCaseFee = ptd.CaseFee
                                ' The related detail is given the paying detail's case fee, which
                                ' may be Nothing if that detail has no case fee.
                                deRelated.MemoryCaseFee = caseFee
                            End If
                        Next
                    End If
                End If
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Moved code from PaymentController.  Getting the transactiondetails from a given payment id on reversing.  Code refactoring
    ''' </summary>
    ''' <param name="pPaymentID">The transaction payment id that the code uses to get cTransactionDetail</param>
    ''' <param name="pcolReversingGLDetails">Collection containing cGLDetail objects you want to get cTransactionDetail objects from.</param>
    ''' <returns>Collection of cTransactionDetail objects</returns>
    Public Function AffectedDetails(ByVal pPaymentID As Integer, ByVal pcolReversingGLDetails As Collection(Of cGLDetail)) As Collection(Of cTransactionDetail)
        Dim colDetails As New Collection(Of cTransactionDetail)
        Dim cTransDetail As cTransactionDetail = Nothing

        ' GL lines for other payments are ignored. Several GL lines that point to the same detail
        ' add that detail once, in the order first seen.
        For Each item As cGLDetail In pcolReversingGLDetails
            If item.TransactionPaymentID = pPaymentID Then

                cTransDetail = TransactionDetails(item.TransactionDetailID)
                If (Not colDetails.Contains(cTransDetail)) Then colDetails.Add(cTransDetail)
            End If
        Next

        Return colDetails
    End Function

    ''' <summary>
    ''' Each detail goes only to the first category it matches: registry, garnishment, escrow,
    ''' DoNotModify, then the unprinted-check test. Registry fees therefore never reach the registry
    ''' branch of CheckForUnPrintedChecks from here. Only SplitPaymentForDetail and
    ''' CheckForUnPrintedChecks act on doaction. The result is empty when no helper returns text.
    ''' </summary>
    Public Function DetermineChecks(doaction As Boolean) As StringBuilder
        DetermineChecks = New StringBuilder
        Dim sbchecks As StringBuilder = Nothing
        For Each ptd As cTransactionDetail In TransactionDetails
            If GlobalClass.CourtTypes.IsRegistryFee(ptd.FeeID) Then
                sbchecks = CheckRegistryDetail(ptd, doaction)
                If sbchecks.Length > 0 Then DetermineChecks.Append(sbchecks)
            ElseIf GlobalClass.CourtTypes.IsGarnishmentFee(ptd.FeeID) Then
                sbchecks = CheckGarnishmenDetail(ptd, doaction)
                If sbchecks.Length > 0 Then DetermineChecks.Append(sbchecks)
            ElseIf GlobalClass.CourtTypes.IsEscrowDepositFee(ptd.FeeID) Then
                sbchecks = CheckEscrowDetail(ptd, doaction)
                If sbchecks.Length > 0 Then DetermineChecks.Append(sbchecks)
            ElseIf ptd.DoNotModify Then
                sbchecks = SplitPaymentForDetail(ptd, doaction)
                If sbchecks.Length > 0 Then DetermineChecks.Append(sbchecks)
            Else
                sbchecks = CheckForUnPrintedChecks(ptd, doaction)
                If sbchecks.Length > 0 Then DetermineChecks.Append(sbchecks)
            End If
        Next
    End Function

    ''' <summary>
    ''' Loop through the Gl records.  For each transaction payment, get the amount paid.
    ''' </summary>
    ''' <param name="ptd">Transaction detail to check</param>
    Public Function PaymentAmountPerTransactionPaymentIDForTransactionDetail(ByVal ptd As cTransactionDetail) As SortedList(Of Integer, Decimal)
        ' Returns an empty list for a missing detail or for any entry type other than NORMAL. The
        ' list is sorted, so callers see payment IDs in ascending order.
        Dim list = New SortedList(Of Integer, Decimal)
        If ptd Is Nothing OrElse Not ptd.eEntryType = eEntryType.NORMAL Then Return list

        For Each gldetail As cGLDetail In ptd.GLDetails
            Select Case gldetail.MasterGL.MasterAccount.eAccountType
                ' Credit minus debit is summed per payment over liability, revenue and expense
                ' lines, and asset and equity lines are ignored. For example, for payment 7, a
                ' liability credit of 30 and a revenue credit of 20 give 50.
                Case eAccountType.LIABILITY, eAccountType.REVENUEINCOME, eAccountType.EXPENSE
                    If Not list.ContainsKey(gldetail.TransactionPaymentID) Then
                        list.Add(gldetail.TransactionPaymentID, Decimal.Subtract(gldetail.CreditAmount, gldetail.DebitAmount))
                    Else
                        list(gldetail.TransactionPaymentID) = Decimal.Add(list(gldetail.TransactionPaymentID),
                                                                         Decimal.Subtract(gldetail.CreditAmount, gldetail.DebitAmount))
                    End If
                Case eAccountType.ASSET
                Case eAccountType.EQUITYCAPITAL
            End Select
        Next

        Return list

    End Function

    ''' <summary>
    ''' Split a Payment based on the 'splitamount'. Create a new payment and Update the original payment
    ''' </summary>
    ''' <param name="payment">Payment to split</param>
    ''' <param name="splitamount">Ammount to split by</param>
    ''' <param name="addtoreference">Text that gets appended on the new payment reference number field</param>
    ''' <returns>the new trasnaction payment</returns>
    Public Function SplitPayment(ByVal payment As cTransactionPayment, _
    ByVal splitamount As Decimal, _
    ByVal addtoreference As String) _
    As cTransactionPayment
        Dim newPayment As cTransactionPayment = Nothing

        ' When the whole payment is being split off, no new payment is made. The original is
        ' marked DoNotApply and returned unsaved.
        If payment.PaymentAmount = splitamount Then
            newPayment = payment
            payment.DoNotApply = True
            Return newPayment
        End If

        ' The new payment starts as a copy of the original. The original is reduced by splitamount
        ' in both paid and tendered amounts and is not saved here; the caller saves it.
        newPayment = TransactionPayments.CreateNew
        payment.CopyTo(newPayment, Nothing)
        With payment
            .PaymentAmount = Decimal.Subtract(.PaymentAmount, splitamount)
            .PaymentAmountTendered = Decimal.Subtract(.PaymentAmountTendered, splitamount)
        End With
        With newPayment
            .PaymentAmount = splitamount
            .PaymentAmountTendered = splitamount
            .Refund = splitamount
            .DoNotApply = True
            ' For example, splitting 30 from a payment of 100 leaves the original at 70. The new
            ' payment holds 30 as amount, tendered and refund, with the reason text placed before
            ' the copied reference number.
            .ReferenceNumber = addtoreference & .ReferenceNumber
            .Save()
        End With
        Return newPayment
    End Function

    Public Function SplitPaymentForDetail(ByVal ptd As cTransactionDetail, _
        ByVal doaction As Boolean) As StringBuilder
        SplitPaymentForDetail = New StringBuilder
        ' Only NORMAL details are handled, and only when a check created from the detail exists
        ' and is still valid. The check number is read before the Using block disposes the check.
        If ptd Is Nothing OrElse Not ptd.eEntryType = eEntryType.NORMAL Then Return SplitPaymentForDetail
        Dim iCheckNumber As String = String.Empty, bInvalid As Boolean = False
        Using chk As cCheck = cTransactionDetail.CheckRecordThatContainsCheckDetailCreatedByTransactionDetail(ptd)
            If chk Is Nothing Then Return SplitPaymentForDetail
            iCheckNumber = chk.CheckNumber.ToString
            bInvalid = Not chk.Valid
        End Using

        If bInvalid Then
            Return SplitPaymentForDetail
        End If

        ' Each payment's net GL amount for this detail is what gets split off.
        Dim list As SortedList(Of Integer, Decimal) = PaymentAmountPerTransactionPaymentIDForTransactionDetail(ptd)
        Dim sformat As String = String.Empty

        ' I made this yucky because the code below cannot determine if the transaction detail is a refund
        If GlobalClass.PaymentTypes.IsRefundFeeID(ptd.FeeID) Then
            sformat = "Split payment from {0} due to check issued for refund. "
        ElseIf GlobalClass.CourtTypes.IsRestitutionFee(ptd.FeeID) Then
            sformat = "Split payment from {0} due to check issued for restitution. "
        Else
            sformat = "Split payment from {0} due to check issued. "
        End If

        Dim pay As cTransactionPayment = Nothing
        Dim payNew As cTransactionPayment = Nothing
        Dim decpayamount As Decimal = Nothing
        If list.Count > 0 Then
            For Each ipayid As Integer In list.Keys
                decpayamount = list(ipayid)
                pay = TransactionPayments.GetByID(ipayid)
                ' Payments with no positive amount, or already marked DoNotApply, are skipped. A
                ' payment that was split earlier is therefore not split again.
                If pay IsNot Nothing AndAlso decpayamount > 0 AndAlso Not pay.DoNotApply Then
                    ' The message differs depending on whether the whole payment or only part of
                    ' it paid the check.
                    If pay.PaymentAmount = decpayamount Then
                        SplitPaymentForDetail.AppendFormat("Payment {0} will not be available for redistribution as it was used to pay check {1}.{2}{3}", pay.ID, iCheckNumber, vbCrLf, vbCrLf)
                        SplitPaymentForDetail.AppendFormat("If the check has not been mailed or has been returned to the court and you would like to reverse the full amount, select No.  You must Void the referenced check first then modify this transaction again to reverse the full amount.{0}{1}", vbCrLf, vbCrLf)
                    Else
                        SplitPaymentForDetail.AppendFormat("Payment {0} will have {1} split to a new payment which will not be available for redistribution as it was used to pay check {2}.{3}{4}", pay.ID, Format(decpayamount, "N"), iCheckNumber, vbCrLf, vbCrLf)
                        SplitPaymentForDetail.AppendFormat("If the check has not been mailed or has been returned to the court and you would like to reverse the full amount, select No.  You must Void the referenced check first then modify this transaction again to reverse the full amount.{0}{1}", vbCrLf, vbCrLf)
                    End If

                    If doaction Then
                        ' When doaction is True, the payment is split, then this detail's GL lines
                        ' are moved from the old payment to the new one. The GL details are saved
                        ' first and the original payment last. Without this move, a later reversal
                        ' would credit the original payment.
                        payNew = SplitPayment(pay, decpayamount, String.Format(sformat, pay.ID))

                        'Need to change any of the payments to the newly split payment - otherwise the payment detail will
                        'be reversed back to the original payment and not the newly split payment.
                        With payNew
                            For Each gld As cGLDetail In ptd.GLDetails
                                If gld.TransactionPaymentID = pay.ID Then
                                    gld.TransactionPaymentID = .ID
                                End If
                            Next
                        End With
                        ptd.GLDetails.Save()
                        payNew = Nothing
                        pay.Save()
                    End If

                    payNew = Nothing

                End If
            Next
        End If

    End Function

    ''' <summary>
    ''' Works only on NORMAL details with a case fee; if none is attached, the fee is loaded by ID,
    ''' and an ID of 0 or less ends the check. doaction is not used.
    ''' </summary>
    Public Function CheckGarnishmenDetail(ByVal ptd As cTransactionDetail, _
                                    ByVal doaction As Boolean) As StringBuilder
        CheckGarnishmenDetail = New StringBuilder
        Const ERRORMESSAGE As String = _
        "WARNING: Modification of this receipt which causes less than {0} to be payed to {1} will result in a garnishment overdraw.{2}"
        If ptd Is Nothing OrElse Not ptd.eEntryType = eEntryType.NORMAL Then Return CheckGarnishmenDetail
        Dim cf As cCaseFee = ptd.CaseFee
        Dim decImpact As Decimal = 0
        If cf Is Nothing Then
            cf = New cCaseFee(_DB_, GlobalClass)
            cf.Load(ptd.CaseFeeID)
        End If
        If Not cf.CaseFeeID > 0 Then Return CheckGarnishmenDetail

        Dim decTotalPaid As Decimal = cf.ParentCaseFees.ParentCase.AmountPaidToGarnishment()
        Dim decTotalSpent As Decimal = cf.ParentCaseFees.ParentCase.AmountPaidFromGarnishment()
        Dim decAvalibleToSpend As Decimal = Decimal.Subtract(decTotalPaid, decTotalSpent)
        ' Available is the case's garnishment paid in minus paid out. For example, 500 in and 420
        ' out give 80; a detail that paid 100 leaves a shortfall of 20, which is shown in the
        ' warning.
        decImpact = Decimal.Subtract(ptd.AmountPaid, decAvalibleToSpend)

        If decAvalibleToSpend < ptd.AmountPaid Then

            CheckGarnishmenDetail.AppendFormat(ERRORMESSAGE, Format(decImpact, "N"), GlobalClass.Fees.Item(ptd.FeeID).FeeCode, vbCrLf)

        End If

    End Function

    ''' <summary>
    ''' Works like the garnishment check but uses the case's registry totals. doaction is not used,
    ''' and an empty builder means no overdraw.
    ''' </summary>
    Public Function CheckRegistryDetail(ByVal ptd As cTransactionDetail, _
                                    ByVal doaction As Boolean) As StringBuilder
        CheckRegistryDetail = New StringBuilder
        Const ERRORMESSAGE As String = _
        "WARNING: Modification of this receipt which causes less than {0} to be payed to {1} will result in a registry overdraw.{2}"
        If ptd Is Nothing OrElse Not ptd.eEntryType = eEntryType.NORMAL Then Return CheckRegistryDetail
        Dim cf As cCaseFee = ptd.CaseFee
        Dim decImpact As Decimal = 0
        If cf Is Nothing Then
            cf = New cCaseFee(_DB_, GlobalClass)
            cf.Load(ptd.CaseFeeID)
        End If
        If Not cf.CaseFeeID > 0 Then Return CheckRegistryDetail

        Dim decTotalPaid As Decimal = cf.ParentCaseFees.ParentCase.AmountPaidToRegistry()
        Dim decTotalSpent As Decimal = cf.ParentCaseFees.ParentCase.AmountPaidFromRegistry()
        Dim decAvalibleToSpend As Decimal = Decimal.Subtract(decTotalPaid, decTotalSpent)
        ' For example, 1000 paid into the registry and 900 paid out leave 100; a detail that paid
        ' 150 triggers a warning with an impact of 50.
        decImpact = Decimal.Subtract(ptd.AmountPaid, decAvalibleToSpend)

        If decAvalibleToSpend < ptd.AmountPaid Then

            CheckRegistryDetail.AppendFormat(ERRORMESSAGE, Format(decImpact, "N"), GlobalClass.Fees.Item(ptd.FeeID).FeeCode, vbCrLf)

        End If

    End Function
    ''' <summary>
    ''' Only NORMAL details are checked. A missing escrow account gives no warning, and doaction is
    ''' not used.
    ''' </summary>
    Public Function CheckEscrowDetail(ByVal ptd As cTransactionDetail, ByVal doaction As Boolean) As StringBuilder
        CheckEscrowDetail = New StringBuilder
        If ptd Is Nothing OrElse Not ptd.eEntryType = eEntryType.NORMAL Then Return CheckEscrowDetail
        Dim sformat As String = "WARNING: Escrow account {0} could be left with a balance of {1} if the payment used to pay escrow is voided. This is lower than the minimum balance of {2}.{3}"
        Dim oEscrowAccount As cEscrowAccount = GlobalClass.EscrowAccounts.GetByID(ptd.EscrowAccountID)
        ' The warning fires when the balance minus the detail's total fee is below the minimum.
        ' For example, a balance of 300 with a fee of 250 leaves 50, which is below a minimum of
        ' 100.
        If oEscrowAccount IsNot Nothing AndAlso oEscrowAccount.EscrowBalance - ptd.TotalFee < oEscrowAccount.MinEscrowBalance Then
            CheckEscrowDetail.AppendFormat(sformat, oEscrowAccount.AccountName, Format(Decimal.Subtract(oEscrowAccount.EscrowBalance, ptd.TotalFee), "N"), Format(oEscrowAccount.MinEscrowBalance, "N"), vbCrLf)
        End If
        oEscrowAccount = Nothing
    End Function
    ''' <summary>
    ''' Unlike the other checks, this one accepts any entry type. Restitution and refund fees look
    ''' at the check created by the detail, registry fees look at pending registry checks, and all
    ''' other fees return an empty builder.
    ''' </summary>
    Public Function CheckForUnPrintedChecks(ByVal ptd As cTransactionDetail, ByVal doaction As Boolean) As StringBuilder
        CheckForUnPrintedChecks = New StringBuilder
        If ptd Is Nothing Then Return CheckForUnPrintedChecks
        Dim chk As cCheck = Nothing
        If GlobalClass.CourtTypes.IsRestitutionFee(ptd.FeeID) OrElse GlobalClass.PaymentTypes.IsRefundFeeID(ptd.FeeID) Then
            chk = cTransactionDetail.CheckRecordThatContainsCheckDetailCreatedByTransactionDetail(ptd)
            ' Checks that are already mailed or void are left alone.
            If chk IsNot Nothing AndAlso chk.Status <> eCheckStatus.MAILED AndAlso chk.Status <> eCheckStatus.VOID Then
                For Each ckd As cCheckDetail In chk.CheckDetails
                    ' The first check detail whose net amount equals what this detail paid is
                    ' used. Exit For makes sure at most one check detail is invalidated per call.
                    If ckd.NetAmount = ptd.AmountPaid Then
                        ' If the whole check equals the amount paid, the entire check is reported;
                        ' otherwise only this detail's total fee is reported.
                        If chk.CheckAmount = ptd.AmountPaid Then
                            CheckForUnPrintedChecks.AppendFormat("Check ID {0} ({1}) will be invalidated.{2}", chk.ID, Format(chk.CheckAmount, "N"), vbCrLf)
                        Else
                            CheckForUnPrintedChecks.AppendFormat("Check ID {0} will have {1} invalidated.{2}", chk.ID, Format(ptd.TotalFee, "N"), vbCrLf)
                        End If
                        If doaction Then
                            chk.InvalidateDetail(ckd.ID, True)
                        End If
                        Exit For
                    End If
                Next
            End If
            ' The check is disposed here whether or not anything was invalidated.
            If chk IsNot Nothing Then chk.Dispose()
        ElseIf GlobalClass.CourtTypes.IsRegistryFee(ptd.FeeID) Then
            Dim cf As cCaseFee = ptd.CaseFee
            Dim decImpact As Decimal = 0
            If cf Is Nothing Then
                cf = New cCaseFee(_DB_, GlobalClass)
                cf.Load(ptd.CaseFeeID)
            End If
            If Not cf.CaseFeeID > 0 Then Return CheckForUnPrintedChecks

            ' This detail's total fee is taken off the amount paid into the registry, as if the
            ' payment were already removed. For example, 1000 in minus a fee of 200 minus 500 out
            ' leaves 300.
            Dim decTotalPaid As Decimal = Decimal.Subtract(cf.ParentCaseFees.ParentCase.AmountPaidToRegistry(), ptd.TotalFee)
            Dim decTotalSpent As Decimal = cf.ParentCaseFees.ParentCase.AmountPaidFromRegistry()
            Dim decAvalibleToSpend As Decimal = Decimal.Subtract(decTotalPaid, decTotalSpent)
            Dim list As List(Of cCheckDetail) = cCase.GetUnprintedRegistryCheckDetails(cf.CaseID)
            Dim decTotalPending As Decimal = Nothing
            For Each ckd As cCheckDetail In list
                decTotalPending = Decimal.Add(decTotalPending, ckd.NetAmount)
            Next
            ' Pending unprinted registry check details are summed. For example, 350 pending
            ' against the 300 available produces the warning.
            If decTotalPending > decAvalibleToSpend Then
                CheckForUnPrintedChecks.AppendFormat("WARNING: There is {0} in pending registry checks.  Removing the payment from registry fee {1} ({2}) and printing the check(s) will cause the registry to be overdrawn.{3}", Format(decTotalPending, "N"), ptd.Fee.FeeCode, Format(ptd.TotalFee, "N"), vbCrLf)
            End If


        End If
    End Function

#Region " Add Detail "

    ''' <summary>
    ''' Builds an unpaid detail from a case fee: AmountPaid is 0, and Balance and AllocationAmount
    ''' both start at the case fee's outstanding amount. The detail is added to
    ''' TempTransactionDetails and returned.
    ''' </summary>
    Public Overloads Function AddCaseFeeDetail(ByVal pcCaseFee As cCaseFee, _
                                    ByVal peEntryType As eEntryType, ByVal piCasebondID As Integer) _
                                    As cTransactionDetail
        Dim cTemp As New cTransactionDetail(_DB_, _GlobalClass)

        With cTemp
            .CaseBondID = piCasebondID
            .Quantity = 1
            .FeeID = pcCaseFee.FeeID
            .CaseID = pcCaseFee.CaseID
            .CaseFee = pcCaseFee
            .Quantity = 1

            .TotalFee = pcCaseFee.TotalFee

            .PreviousPaid = pcCaseFee.AmountPaid
            .AmountOutstanding = pcCaseFee.AmountOutstanding
            .FeeBaseAmount = pcCaseFee.Fee.FeeBaseAmount

            .AmountPaid = 0

            .Balance = .AmountOutstanding
            .AllocationAmount = .Balance

            ' CaseBondID is reassigned here from the detail's CaseBond property, or set to -1 when
            ' that property returns Nothing.
            If Not cTemp.CaseBond Is Nothing Then
                .CaseBondID = cTemp.CaseBond.CaseBondID
            Else
                .CaseBondID = -1
            End If

            .eEntryType = peEntryType
        End With


        ' The detail is added to TempTransactionDetails only if it is not already there, and it is
        ' returned either way.
        If Not TempTransactionDetails.Contains(cTemp) Then
            TempTransactionDetails.Add(cTemp)
        End If

        Return cTemp

    End Function

    ''' <summary>
    ''' Restitution fees with no base item use the restitution of the case charge, so the detail
    ''' links to a restitution detail. A bond or restitution detail base item is attached and saved
    ''' before the amounts are set.
    ''' </summary>
    Public Overloads Function AddCaseFeeDetail(ByVal pAmount As Decimal,
                                               ByVal pcCaseFee As cCaseFee,
                                               ByVal peEntryType As eEntryType,
                                               Optional ByVal pcBaseItem As FENRIZABaseClassItem = Nothing,
                                               Optional ByVal piCheckAccountMasterGLID As Integer = 0,
                                               Optional ByVal pComment As String = "",
                                               Optional pcheckfeeid As Integer = 0,
                                               Optional pDisbursementAmountList As SortedList(Of Integer, Decimal) = Nothing) As cTransactionDetail
        Dim cTemp As New cTransactionDetail(_DB_, _GlobalClass)

        If _GlobalClass.CourtTypes.IsRestitutionFee(pcCaseFee.FeeID) AndAlso pcBaseItem Is Nothing Then
            pcBaseItem = pcCaseFee.ParentCaseFees.ParentCase.CaseCharges(pcCaseFee.CaseChargeID).Restitution
        End If

        Select Case True
            Case TypeOf pcBaseItem Is cCaseBond
                cTemp.CaseBond = DirectCast(pcBaseItem, cCaseBond)
                'Save needs to be called to get a case bond id after a new case bond is inserted into the database.
                cTemp.CaseBond.Save()
            Case TypeOf pcBaseItem Is cRestitutionDetail
                cTemp.RestitutionDetail = DirectCast(pcBaseItem, cRestitutionDetail)
                'Save needs to be called to get a Restitution Detail id after a new case bond is inserted into the database.
                cTemp.RestitutionDetail.Save()
        End Select

        With cTemp
            .Quantity = 1
            ' A nonzero pcheckfeeid replaces the case fee's own fee ID on the detail, while the
            ' amounts still come from the case fee.
            If pcheckfeeid = 0 Then
                .FeeID = pcCaseFee.FeeID
            Else
                .FeeID = pcheckfeeid
            End If
            .CaseID = pcCaseFee.CaseID
            .CaseFee = pcCaseFee
            .Quantity = 1

            .TotalFee = pcCaseFee.TotalFee

            .PreviousPaid = pcCaseFee.AmountPaid
            .AmountOutstanding = pcCaseFee.AmountOutstanding
            .FeeBaseAmount = pcCaseFee.Fee.FeeBaseAmount

            ' REVERSE entries are sized entirely from pAmount, with PreviousPaid set to 0. For
            ' example, a reversal of 25 sets AmountPaid, TotalFee, AmountOutstanding,
            ' FeeBaseAmount, Balance and AllocationAmount all to 25. NORMAL entries keep the case
            ' fee figures and pay nothing yet.
            If peEntryType = eEntryType.REVERSE Then
                .AmountPaid = pAmount
                .TotalFee = pAmount
                .AmountOutstanding = pAmount
                .FeeBaseAmount = pAmount

                .AmountOutstanding = pAmount
                .PreviousPaid = 0
            Else
                .AmountPaid = 0
            End If

            .Balance = .AmountOutstanding
            .AllocationAmount = .Balance

            If Not cTemp.CaseBond Is Nothing Then
                .CaseBondID = cTemp.CaseBond.CaseBondID
            Else
                .CaseBondID = -1
            End If

            .eEntryType = peEntryType
            .CheckAccountMasterGLID = piCheckAccountMasterGLID
            .Comment = pComment
        End With

        ' Each entry in the list becomes one fee disbursement on the detail; the key is the
        ' FeeDisbursementID and the value is its amount.
        If pDisbursementAmountList IsNot Nothing AndAlso pDisbursementAmountList.Count > 0 Then
            For Each keyvalue As KeyValuePair(Of Integer, Decimal) In pDisbursementAmountList
                Dim ptdfd As New cTransactionDetailFeeDisbursement(MyBase._DB, _GlobalClass)
                ptdfd.Amount = keyvalue.Value
                ptdfd.TransactionDetailID = cTemp.TransactionDetailID
                ptdfd.FeeDisbursementID = keyvalue.Key

                cTemp.TransactionDetailFeeDisbursements.Add(ptdfd)
            Next
        End If

        If Not TempTransactionDetails.Contains(cTemp) Then
            TempTransactionDetails.Add(cTemp)
        End If

        Return cTemp

    End Function

    ''' <summary>
    ''' Builds a detail for a fee with no case fee, so CaseFeeID is -1. A bond passed as the base
    ''' item is attached and saved, and its IDs are copied onto the detail.
    ''' </summary>
    Public Function AddFeeDetail(ByVal pcFee As cFee, _
                                    ByVal piQuantity As Integer, _
                                    ByVal pdBaseAmount As Decimal, _
                                    ByVal peEntryType As eEntryType, _
                                  Optional ByRef pcBaseItem As FENRIZABaseClassItem = Nothing, _
                                  Optional ByVal piCheckAccountMasterGLID As Integer = 0, _
                                  Optional ByVal pComment As String = "") _
                                  As cTransactionDetail

        Dim cTemp As New cTransactionDetail(_DB_, _GlobalClass)

        Select Case True
            Case TypeOf pcBaseItem Is cCaseBond
                cTemp.CaseBond = DirectCast(pcBaseItem, cCaseBond)
                'Save needs to be called to get a case bond id after a new case bond is inserted into the database.
                cTemp.CaseBond.Save()
        End Select

        With cTemp
            .Fee = pcFee
            .CaseFeeID = -1
            .Quantity = piQuantity
            .FeeBaseAmount = pdBaseAmount

            ' For example, a quantity of 3 at a base of 15 gives a TotalFee of 45, and
            ' Outstanding, Balance and AllocationAmount all start at 45. Only REVERSE entries also
            ' mark the 45 as paid.
            .TotalFee = .Quantity * .FeeBaseAmount
            .PreviousPaid = 0
            .AmountOutstanding = .TotalFee

            If peEntryType = eEntryType.REVERSE Then
                .AmountPaid = .TotalFee
            Else
                .AmountPaid = 0
            End If
            .Balance = .AmountOutstanding
            .AllocationAmount = .Balance

            ' The fee's temporary base amount is set to the detail total and its temporary values
            ' are recalculated from it.
            .Fee.TempFeeBaseAmount = .TotalFee
            .Fee.ReCalculateTemps(0)

            If Not cTemp.CaseBond Is Nothing Then
                .CaseBondID = cTemp.CaseBond.CaseBondID
                ' When a bond is attached, the case ID is taken from the bond, because this
                ' overload has no case fee to supply it.
                .CaseID = cTemp.CaseBond.CaseID
            Else
                .CaseBondID = -1
            End If

            .eEntryType = peEntryType
            .Comment = pComment
        End With

        If Not TempTransactionDetails.Contains(cTemp) Then
            TempTransactionDetails.Add(cTemp)
        End If

        Return cTemp

    End Function

#End Region

#End Region

End Class

#End Region

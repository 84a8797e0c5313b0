Imports System.Collections.ObjectModel
Imports System.Math
Imports System.Windows.Forms

Imports FENRIZA
Imports FENRIZA.Core
Imports FENRIZA.Utilities
Imports FENRIZA.Utilities.StringManipulation
Imports FENRIZA.Utilities.ExceptionManagement
Imports FENRIZA.CreditCard
Imports FENRIZA.DataPersistence

Partial Public Class cTransaction
    Inherits cBaseTransaction
    Implements IImageClass

    ''' <summary>
    ''' RestartProgress starts a new phase with a message, a total and a start value.
    ''' UpdateProgress then advances it by one for each item.
    ''' </summary>
    Public Event UpdateProgress As UpdateProgressEventHandler
    Public Event UpdateMessage As UpdateMessageEventHandler
    Public Event RestartProgress As RestartProgressEventHandler

    '
    'cTransaction is saved here
    '
    Public Function SaveTransaction(ByVal pAssignCashierDate As Boolean, Optional ByVal peStatus As eTransactionStatus = eTransactionStatus.NOTSET, Optional ByVal cashBondPostDate As Date = Nothing) As Integer
        ' The save order matters: the transaction, then cases, details, NSF checks, payments,
        ' ledger entries, related items, refund and payee checks, and finally status and
        ' cashier. Each step needs IDs assigned by the step before it. The return value adds
        ' up the results of the base, detail, payment and ledger saves.
        Dim iReturn As Integer = 0
        ' This counts only the temp details, before they are merged into TransactionDetails,
        ' so progress totals reflect the newly added details.
        Dim iTotalDetails As Integer = TempTransactionDetails.Count
        Dim iProgressCounter As Integer = 0

        '
        'save transaction will copy the fees in the memory class to the actual class item
        '

        iReturn += MyBase.Save()

        '
        'cast Transaction ID
        '

        For Each Tran As cTransactionCase In TransactionCases
            Tran.TransactionID = TransactionID
        Next

        TransactionCases.Save()

        'Add the temp details to the master collection
        For Each Detail As cTransactionDetail In TempTransactionDetails
            Detail.TransactionID = TransactionID

            ' The Contains check keeps a repeated save from adding the same detail to the
            ' master collection twice.
            If TransactionDetails.Contains(Detail) = False Then
                TransactionDetails.Add(Detail)
            End If
        Next

        'save details first
        RaiseEvent RestartProgress(String.Format("Saving Details...({0})", iTotalDetails), iTotalDetails, 0)

        iProgressCounter = 0
        Dim Tran1 As cTransactionDetail = Nothing

        For lCounter As Integer = 0 To TransactionDetails.Count() - 1
            Tran1 = TransactionDetails.Items(lCounter)

            iProgressCounter += 1
            RaiseEvent UpdateProgress(1)
            RaiseEvent UpdateMessage(String.Format("Saving Detail # {0} of {1}", iProgressCounter, iTotalDetails))

            iReturn += Tran1.Save()
        Next

        iReturn += TransactionDetails.Save()

        'save NSF Check record
        For Each Tran1 In TransactionDetails
            If Tran1.NSFCheck IsNot Nothing Then
                ' The detail ID exists only after the detail saves above, so the NSF check
                ' record is linked here and not earlier.
                Tran1.NSFCheck.TransactionDetailID = DirectCast(Tran1, cBaseTransactionDetail).ID
                Tran1.NSFCheck.Save()
            End If

            Tran1.UpdateIDOnCorrespindingFeeThumb()
        Next

        'payments may include NSF Check info
        'save them after the transactiondetails
        'have been saved ((to assign the newly
        'created IDs to the corresponding payments)).
        For Each Tran2 As cTransactionPayment In TempTransactionPayments

            Tran2.TransactionID = TransactionID

            ' The default date means the payment has not been cashiered yet. Only those
            ' payments get the post date or the transaction cashier date, plus the current
            ' cashier. Payments already cashiered keep their own values.
            If Tran2.CashierDate = #12:00:00 AM# Then
                Tran2.CashierDate = If(cashBondPostDate = Nothing, CashierDate, cashBondPostDate)
                Tran2.CashierByUserID = CashierByUserID
            End If

            ' The pre-save ID is kept because saving a new payment replaces its temporary ID
            ' with the stored one.
            Dim lOldPaymentID As Integer = Tran2.TransactionPaymentID

            iReturn += Tran2.Save()

            'the transactionpayment is updated above, with
            'its ID.  If it's not in the collection, add it.
            If TransactionPayments.Contains(Tran2) = False Then
                TransactionPayments.Add(Tran2)
            End If

            'The payment ID changes when the payment is saved, so any transaction detail
            'still pointing at the old payment ID is updated to the new one here.

            Dim lNewPaymentID As Integer = Tran2.TransactionPaymentID

            ' Details are remapped and saved again only when the ID actually changed.
            ' Otherwise a re-save would rewrite every detail for nothing.
            If lNewPaymentID <> lOldPaymentID Then
                For Each tranDetail As cTransactionDetail In TransactionDetails
                    If tranDetail.TransactionPaymentID = lOldPaymentID Then
                        tranDetail.TransactionPaymentID = lNewPaymentID
                        tranDetail.Save()
                    End If
                Next
            End If
        Next

        'now update the details
        Dim tempPayment As cTransactionPayment = Nothing
        Dim TotalPaymentsReceived As Decimal = Decimal.Zero

        RaiseEvent RestartProgress(String.Format("Updating Details...({0})", iTotalDetails), iTotalDetails, 0)

        iProgressCounter = 0

        For Each Detail As cTransactionDetail In TransactionDetails
            iProgressCounter += 1

            RaiseEvent UpdateProgress(1)
            RaiseEvent UpdateMessage(String.Format("Updating Detail # {0} of {1}", iProgressCounter, iTotalDetails))

            Dim decTotalPaid As Decimal = Decimal.Zero

            For Each Tran3 As cGLDetail In Detail.TempGLDetails

                ' An unstamped ledger entry gets the post date or cashier date. Stamping any
                ' entry also clears the detail's void date and void user, so the paid-amount
                ' step below treats the detail as not void.
                If Tran3.CashierDate = #12:00:00 AM# Then
                    Tran3.CashierDate = If(cashBondPostDate = Nothing, CashierDate, cashBondPostDate)

                    ' While modifying, a user whose only access is RepostAsOriginalCashier
                    ' reposts under the original cashier, provided one is known.
                    If Status = "MODIFYING" AndAlso GlobalClass.LoggedInParty.Rights.OnlyCanAccess("RepostAsOriginalCashier") AndAlso OriginalCashierByUserID > 0 Then
                        Tran3.CashierID = OriginalCashierByUserID
                    Else
                        Tran3.CashierID = CashierByUserID
                    End If

                    Detail.VoidDate = #12:00:00 AM#
                    Detail.VoidByUserID = Nothing
                End If

                If Detail.GLDetails.Contains(Tran3) = False Then
                    Detail.GLDetails.Add(Tran3)
                End If

                ' TransactionDetailID is available here because the details were saved earlier
                ' in this method.
                Tran3.TransactionDetailID = Detail.TransactionDetailID

                ' A negative payment ID is a temporary ID from a payment that was unsaved when
                ' this entry was built. The payment loop above has now given it a stored ID.
                If Tran3.TransactionPaymentID < 0 Then
                    'the transactionpayment is updated above, with
                    'its ID.  Update it here.

                    If Tran3.CaseBondID > 0 Then
                        ' For bond entries, the payment with the same CaseBondID is preferred,
                        ' and the last match in the collection wins. The temporary-ID lookup
                        ' is used only when no payment is found this way.
                        tempPayment = Nothing
                        For Each lPayment As cTransactionPayment In TransactionPayments
                            If lPayment.CaseBondID = Tran3.CaseBondID Then
                                tempPayment = lPayment
                            End If
                        Next
                        If tempPayment Is Nothing Then
                            tempPayment = TransactionPayments.GetByTempID(Tran3.TransactionPaymentID)
                        End If
                    Else
                        tempPayment = TransactionPayments.GetByTempID(Tran3.TransactionPaymentID)
                    End If

                    If tempPayment IsNot Nothing Then
                        Tran3.TransactionPaymentID = tempPayment.TransactionPaymentID

                        Tran3.CaseBondID = tempPayment.CaseBondID
                    End If
                End If

                iReturn += Tran3.Save()

                ' Only credit-normal entries count toward the amount paid, as credit minus
                ' debit. For example, a credit of 50 and a debit of 10 add 40. Debit-normal
                ' entries add nothing.
                If Tran3.NormalEntry = eNormalEntry.CREDIT Then
                    decTotalPaid += Tran3.CreditAmount
                    decTotalPaid += -Tran3.DebitAmount
                End If
            Next

            'This amount paid column needs to be populated for reports.
            'Also, it assists with other reports.

            If Detail.eEntryType <> eEntryType.REVERSE AndAlso Detail.VoidDate = #12:00:00 AM# AndAlso VoidDate = #12:00:00 AM# Then
                ' For example, 100 outstanding with 40 paid gives a balance of 60. Reversals
                ' and voided details keep their stored AmountPaid and Balance.
                Detail.AmountPaid = decTotalPaid
                Detail.Balance = Detail.AmountOutstanding - Detail.AmountPaid

                'Do not update the compliance required amounts with the amount paid unless this cTransactionDetail
                'is not void by another detail on this trans doc and the parent transaction is not void.
                'To check if the cTransactionDetail is void by another detail on this trans doc, verify 
                'cTransactionDetail.EntryTYpe <> REVERSE

                'Verify the cTransactionDEtail.VoidDate = 12:00
                'Verify the cTransaction.VoidDate = 12:00

                If Detail.CaseFee IsNot Nothing Then
                    'Update the cCaseFee amounts and create the msg
                    '"Cashiered on {0} {1}" to reflect the current AmountOutstanding on the
                    'cCaseFee item after being cashiered.

                    Detail.CaseFee.UpdateComplianceRequiredAmounts(decTotalPaid, String.Format("Cashiered on {0} {1}", CashierDate.ToShortDateString, CashierDate.ToShortTimeString))

                End If
            End If
        Next

        ' This is needed only by the reversal holding-account step below, but it is created
        ' before the related-items loop.
        If HoldAccountInfos Is Nothing Then
            HoldAccountInfos = New cHoldingAccountInfos(GlobalClass, GlobalClass.Database)
        End If

        RaiseEvent RestartProgress(String.Format("Updating related items ({0})", iTotalDetails), iTotalDetails, 0)

        iProgressCounter = 0

        'Now check the case fee items and if they are paid in full, mark them.
        If CashierDate <> #12:00:00 AM# Then   'transaction needs to be cashiered first, then perfom this step

            ' This loop runs only when CashierDate was already set before this call. Any
            ' cashier date assigned near the end of this method comes after this check.
            For Each Detail As cTransactionDetail In TransactionDetails

                iProgressCounter += 1

                RaiseEvent UpdateProgress(1)
                RaiseEvent UpdateMessage(String.Format("Updating related item # {0} of {1}", iProgressCounter, iTotalDetails))

                If Detail.CaseFeeID > 0 Then

                    Detail.CaseFee.Save()   'save case fee items payment and outstanding amounts

                    Detail.CaseFee.CaseFeeDisbursements.Save()

                End If

                If Detail.eEntryType = eEntryType.NORMAL Then

                    ' Paying the bond's pay-bond fee marks the full bond amount as paid,
                    ' whatever this detail's amount is.
                    If Detail.CaseBond IsNot Nothing AndAlso Detail.FeeID = Detail.CaseBond.PayBondFeeID Then

                        Detail.CaseBond.BondAmountPaid = Detail.CaseBond.BondAmount

                        If Detail.CaseBond.CashBondBehavior = True Then
                            'When a cash bond gets paid, the amount available is the full bond amount.
                            Detail.CaseBond.BondAmountAvailable = Detail.CaseBond.BondAmount
                        Else

                            ' For a non-cash bond, any payment on the transaction forfeits the
                            ' bond to this transaction and releases it at the cashier date.
                            ' With no payments, the paid, forfeit and release fields are
                            ' cleared back to their defaults.
                            If TransactionPayments.TotalPayments > Decimal.Zero Then
                                Detail.CaseBond.ForfeitTransactionID = TransactionID
                                Detail.CaseBond.ReleasedDate = CashierDate
                                Detail.CaseBond.ReleaseByUserID = CashierByUserID
                                'Increment the status
                                If Detail.CaseBond.BondType.SavePayEstreatureTransaction = True Then
                                    'increment the status if the bond amount is paid
                                    Detail.CaseBond.IncrementStatusWhenSavedPayEstreatureTransactionPaid()
                                End If

                            Else
                                Detail.CaseBond.BondAmountPaid = 0
                                Detail.CaseBond.ForfeitTransactionID = 0
                                Detail.CaseBond.ReleasedDate = CDate(Nothing)
                                Detail.CaseBond.ReleaseByUserID = 0
                                'decrement the status
                                If Detail.CaseBond.BondType.SavePayEstreatureTransaction = True Then
                                    'decrement the status if the bond amount is not paid
                                    Detail.CaseBond.DecrementStatusWhenSavedPayEstreatureTransactionUnPaid()
                                End If

                            End If
                        End If

                    End If

                    'need to get the owed to the case fee creditor for restitution and write a check
                    'to pay them
                    If Detail.RestitutionDetail IsNot Nothing Then

                        ' A restitution check is written only for a positive amount paid. A
                        ' case that is not already attached is opened here and closed again
                        ' after the check step.
                        If Detail.AmountPaid > Decimal.Zero Then
                            Dim vCase As cCase = Nothing
                            Dim bCaseNeedsToBeClosed As Boolean = False

                            If Detail.CaseFee.ParentCaseFees Is Nothing OrElse Detail.CaseFee.ParentCaseFees.ParentCase Is Nothing Then
                                'try to open case
                                vCase = GlobalClass.OpenGlobalCase(cCaseFee.GetCaseIDFromCaseFeeID(Detail.CaseFeeID))
                                bCaseNeedsToBeClosed = True
                            Else
                                vCase = Detail.CaseFee.ParentCaseFees.ParentCase
                            End If

                            If vCase IsNot Nothing Then
                                'see if we have already created a check
                                'here before.
                                Dim oTempCheck As cCheck = New cCheck(GlobalClass.Database, GlobalClass)
                                ' An existing valid check matching case, restitution detail,
                                ' originating transaction, check account and amount prevents a
                                ' duplicate on re-save. A different paid amount does not
                                ' match, so it creates another check.
                                oTempCheck.Load(String.Format("SELECT {0} FROM {1} WHERE CheckID=(SELECT TOP 1 CheckID FROM tblCheckDetail WHERE CaseID={2} AND RestitutionDetailID={3} AND Valid=1 AND OriginatingTransactionID={4}) AND CheckAccountID={5} AND CheckAmount={6}",
                                                                  oTempCheck.GetCSVListofDBFields(), oTempCheck.GetTableName, vCase.CaseID, Detail.RestitutionDetail.RestitutionDetailID, TransactionID, vCase.CourtType.RestitutionCheckAccountID, Detail.AmountPaid))
                                If oTempCheck.CheckID <= 0 Then
                                    'we have not created this check
                                    Detail.RestitutionDetail.CreateCheckRecord(Detail, vCase.CourtType.RestitutionCheckAccountID, vCase.CaseID, TransactionID)
                                End If
                                oTempCheck.Dispose()
                                oTempCheck = Nothing
                            End If

                            ' Responsible cases are updated whether or not the case could be
                            ' opened.
                            Detail.CaseFee.UpdateResponsibleCases()

                            If vCase IsNot Nothing AndAlso bCaseNeedsToBeClosed = True Then
                                GlobalClass.CloseGlobalCase(vCase, False)
                            End If
                            vCase = Nothing

                        End If
                    End If

                    'Handle all cases garnished wages
                    Dim caseFee As cCaseFee = Detail.CaseFee

                    'Garnished Wages:
                    'IF cCaseFee.CheckPayeePartyID >0 AND
                    ' the case fee is a garnishment fee AND
                    ' the court type creates garnishment checks when a payment is made THEN
                    '  Create a check to the payee party for the amount paid

                    'The court type must hold a courtTypeFee whose FeeID matches the current detail.feeID
                    '(cCourtTypeFee has no CheckFeeID of its own)

                    If Detail.AmountPaid > Decimal.Zero AndAlso caseFee IsNot Nothing AndAlso caseFee.CheckPayeePartyID > 0 AndAlso caseFee.IsGarnishmentFee() Then
                        'only create this transaction if the code says it should
                        If caseFee.ParentCase.CourtType.CreateGarnishmentCheckWhenPaymentIsMade _
                            AndAlso caseFee.ParentCase.CourtType.CourtTypeFees.Where(Function(xx) (xx.FeeID = Detail.FeeID)).Count > 0 Then

                            ' This court type fee supplies DefaultComplianceDays for the
                            ' garnishment check's due date.
                            Dim ctf As cCourtTypeFee = caseFee.ParentCase.CourtType.CourtTypeFees.Where(Function(xx) (xx.FeeID = Detail.FeeID)).FirstOrDefault()

                            Dim extraTransaction As New cCheck(_DB, GlobalClass)
                            ' An existing check detail for this transaction and amount means
                            ' the garnishment check was already made on an earlier save.
                            extraTransaction.Load(String.Format("SELECT * FROM tblCheckDetail WHERE OriginatingTransactionID = {0} AND  InvoiceAmount = {1}", Detail.TransactionID, Detail.AmountPaid.ToString()))
                            If DirectCast(extraTransaction, cBaseCheck).ID <= 0 Then
                                'we have not created this check here before
                                extraTransaction.Dispose()
                                extraTransaction = Nothing

                                'These items need to come from the payee party
                                Dim payee As New cParty(_DB, GlobalClass)
                                payee.Load(caseFee.CheckPayeePartyID)
                                Dim payeeAddress As cPartyAddress = payee.CurrentAddress

                                'create a new trasaction
                                'create a check in the payee name for the amount paid
                                Dim newCheck As New FENRIZA.Court.Business.cCheck(_DB, GlobalClass, GlobalClass.CourtTypes(DirectCast(caseFee.ParentCase.CourtType, cBaseCourtType).ID).GarnishmentCheckAccountID, payee.DisplayName(), If(payeeAddress Is Nothing, "", payeeAddress.Address1), If(payeeAddress Is Nothing, "", payeeAddress.Address2), _
                If(payeeAddress Is Nothing, "", payeeAddress.City), If(payeeAddress Is Nothing, "", payeeAddress.State), If(payeeAddress Is Nothing, "", payeeAddress.Zip))
                                ' The check is saved once here and again after its detail is
                                ' added. The detail needs the TransactionID of the offsetting
                                ' transaction.
                                newCheck.PartyID = payee.PartyID
                                newCheck.DisburseImmediately = True
                                newCheck.Save()

                                'We need to create the new Transaction Doc
                                Dim tranNewCheck As New cTransaction(_DB, GlobalClass)
                                tranNewCheck.TransactionName = payee.DisplayName()
                                tranNewCheck.Address1 = If(payeeAddress Is Nothing, "", payeeAddress.Address1)
                                tranNewCheck.Address2 = If(payeeAddress Is Nothing, "", payeeAddress.Address2)
                                tranNewCheck.City = If(payeeAddress Is Nothing, "", payeeAddress.City)
                                tranNewCheck.State = If(payeeAddress Is Nothing, "", payeeAddress.State)
                                tranNewCheck.Zip = If(payeeAddress Is Nothing, "", payeeAddress.Zip)

                                tranNewCheck.Comment = ""

                                'Need to create an offsetting transaction to net the cash out
                                tranNewCheck.AddCaseFeeDetail(Detail.AmountPaid, caseFee, eEntryType.REVERSE, Nothing, GlobalClass.CheckAccounts(GlobalClass.CourtTypes(caseFee.ParentCase.CourtType.CourtTypeID).GarnishmentCheckAccountID).MasterGLID, "", 0, Nothing)
                                'add the transfer from amount
                                If caseFee.GarnishmentMismatch = True Then
                                    'cannot reverse garnishments that did not actually make payments.
                                    tranNewCheck.AddPayment(GlobalClass.PaymentTypes.GetByPaymentType("TRANSFER"), Detail.AmountPaid, String.Format("Payment from Garnishment Case Fee {0}", caseFee.CaseFeeID))
                                    Dim cacccta As cCheckAccount = GlobalClass.CheckAccounts(caseFee.ParentCaseFees.ParentCase.CourtType.GarnishmentCheckAccountID)
                                    ' The reverse and normal pair on the check account fee
                                    ' cancel each other out. Together with the transfer
                                    ' payment, this lets the offsetting transaction balance
                                    ' when the garnishment made no actual payment.
                                    tranNewCheck.AddFeeDetail(GlobalClass.Fees(cacccta.FeeID), 1, Detail.AmountPaid, eEntryType.REVERSE, Nothing, "")
                                    tranNewCheck.AddFeeDetail(GlobalClass.Fees(cacccta.FeeID), 1, Detail.AmountPaid, eEntryType.NORMAL, Nothing, "")
                                    cacccta = Nothing
                                End If
                                ' The offsetting transaction goes through this same method,
                                ' with no cashier date assigned and a final status of
                                ' PENDINGCHECK.
                                tranNewCheck.SaveTransaction(False, eTransactionStatus.PENDINGCHECK)

                                'add the new check details to the trans doc
                                newCheck.AddDetail(caseFee.ParentCase.CaseID, 0, 0, Detail.AmountPaid, "Garnishment Check", tranNewCheck.TransactionID, 0, 0, "")

                                If ctf.DefaultComplianceDays > 0 Then
                                    ' The due date is today plus the compliance days, with the
                                    ' time dropped. For example, 30 days from the 1st at 3 PM
                                    ' gives the 31st at midnight.
                                    newCheck.DueDate = GlobalClass.GetCurrentDateTime.AddDays(ctf.DefaultComplianceDays).Date()
                                End If

                                newCheck.Save()

                            Else
                                'we have already created this check here before
                                extraTransaction.Dispose()
                                extraTransaction = Nothing
                            End If

                        End If
                    End If

                    'A detail that is an escrow fee is money included and not money out (a reversal).
                    'When cashed, escrow fees need special attention outside of the standard GL items that get created.
                    If GlobalClass.CourtTypes.IsEscrowDepositFee(Detail.FeeID()) = True AndAlso Detail.VoidDate = #12:00:00 AM# Then
                        ' Deposit fees can be stored as negative amounts, so the absolute
                        ' value is added. For example, a TotalFee of -25 adds 25 to the escrow
                        ' account.
                        Dim escAcct As cEscrowAccount = GlobalClass.EscrowAccounts.GetByEscrowAccountID(Detail.EscrowAccountID)
                        If escAcct IsNot Nothing Then
                            'adjust the outstanding escrow amounts on this account based on the transaction type
                            escAcct.AddToEscrow(Math.Abs(Detail.TotalFee))

                            'save this account updates
                            escAcct.Save()
                        End If
                        escAcct = Nothing
                    End If

                    'update the lien if this is a case fee
                    If Detail.CaseFeeID > 0 Then
                        'need to update the lien amount on the case 
                        If Detail.CaseFee.ParentCaseFees IsNot Nothing Then
                            If Detail.CaseFee.ParentCaseFees.ParentCase IsNot Nothing Then
                                Detail.CaseFee.ParentCaseFees.ParentCase.CaseLiens.UpdateLien(Detail, CashierDate)
                            End If
                        End If

                    End If

                    ' CDate(Nothing) is the same default date as #12:00:00 AM#, so only
                    ' unvoided details add to BondAmountRealized.
                    If GlobalClass.BondTypes.IsForfeitureRealizationFeeID(Detail.FeeID) = True AndAlso Detail.VoidDate = CDate(Nothing) Then
                        'needs to be a check detail to forefit the bond
                        If Detail.CaseBond IsNot Nothing Then
                            Detail.CaseBond.BondAmountRealized += Detail.TotalFee
                        End If
                    End If

                    'Only if the new transaction is being saved... 
                    'Do not assign issued bonds if this is a pending transaction, we will get them
                    'when the transaction is finalized
                    If eStatus <> eTransactionStatus.PENDINGTRANS Then

                        'Only assign the transactionIDs to the records with issued bonds if the transaction is not pending
                        If GlobalClass.CourtTypes.GetByCourtType("NONCASE").IssueBondsFeeID > 0 AndAlso Detail.FeeID = GlobalClass.CourtTypes.GetByCourtType("NONCASE").IssueBondsFeeID Then
                            ' Issued bonds are tied to this transaction only once it is not
                            ' pending. A pending save picks them up when it is finalized.
                            cCaseBond.AssignTransactionIDForIssuedBonds(TransactionID)
                        End If
                    End If

                    If Detail.CaseBond IsNot Nothing Then
                        ' The bond and restitution records are saved only after every
                        ' adjustment above, so the changes are stored once.
                        Detail.CaseBond.Save()
                    End If

                    If Detail.RestitutionDetail IsNot Nothing Then
                        Detail.RestitutionDetail.Save()
                    End If

                    'Update NSF Checks
                    If Detail.FeeID = GlobalClass.CourtTypes.GetByCourtType("NONCASE").NSFCheckFeeID Then
                        TransactionPayments.UpdateNSFChecks(Detail, CashierDate)
                    End If

                ElseIf Detail.eEntryType = eEntryType.REVERSE Then

                    ' Available bond money drops by the absolute reversal amount. This applies
                    ' only to cash bonds, and to surety bonds that can release estreated
                    ' amounts.
                    If Me.VoidDate = #12:00:00 AM# AndAlso Detail.CaseBond IsNot Nothing AndAlso (Detail.FeeID = Detail.CaseBond.CheckFeeID OrElse Detail.FeeID = Detail.CaseBond.PayBondFeeID) Then
                        'Only release amounts if this is a surety bond based bond 
                        'or this is a cash bond case
                        If (Detail.CaseBond.SuretyBondBehavior AndAlso Detail.CaseBond.CanReleaseEstreated = True) OrElse Detail.CaseBond.CashBondBehavior = True Then
                            Detail.CaseBond.BondAmountAvailable -= Abs(Detail.TotalFee)
                        End If
                    End If

                    If Me.VoidDate = #12:00:00 AM# AndAlso Detail.CaseBond IsNot Nothing Then
                        'reverse the check fee
                        'the bond amount pay will handle setting this for pay fees
                        If TransactionDetails.Count() = 1 Then
                            Detail.CaseBond.BondAmountReleased += Abs(Detail.TotalFee)

                        End If
                    End If

                    If Me.VoidDate = #12:00:00 AM# AndAlso Detail.EscrowAccountID > 0 Then
                        Dim escAcct As cEscrowAccount = GlobalClass.EscrowAccounts.GetByEscrowAccountID(Detail.EscrowAccountID)
                        If escAcct IsNot Nothing AndAlso Detail.VoidDate = #12:00:00 AM# Then
                            ' The account is refreshed after saving so that later lookups of
                            ' the same escrow account see the stored amounts.
                            escAcct.SubtractFromEscrow(Abs(Detail.TotalFee))
                            escAcct.Save()
                            escAcct.Refresh()
                        End If
                        escAcct = Nothing
                    End If

                    If Detail.CaseFeeID > 0 Then
                        'need to update the lien amount on the case
                        'This must follow the above escrow code since that cEscrowAccount
                        'code uses the cCaseFee information.

                        If Detail.CaseFee.ParentCaseFees IsNot Nothing Then
                            If Detail.CaseFee.ParentCaseFees.ParentCase IsNot Nothing Then
                                Detail.CaseFee.ParentCaseFees.ParentCase.CaseLiens.UpdateLien(Detail, CashierDate)
                            End If
                        End If
                    End If

                    'Update the interest paid on the reversal of a case fee
                    If Me.VoidDate = #12:00:00 AM# AndAlso Detail.CaseFee IsNot Nothing Then
                        ' Reversals on outgoing check transactions and on holding-account
                        ' details do not reduce InterestPaid.
                        If Me.OutgoingCheckTransaction = False _
                            AndAlso Detail.CaseHoldingAccountID <= 0 Then
                            Detail.CaseFee.InterestPaid -= Detail.FeeBaseAmount
                        End If
                    End If

                    ' When a case fee is present, the case's holding account is reduced
                    ' directly. Otherwise, the negated disbursed amounts on holding-account
                    ' ledgers are collected per case and ledger.
                    If Detail.VoidDate = #12:00:00 AM# AndAlso Detail.CaseHoldingAccountID > 0 Then
                        'need to subtract the amount mapped on the transactiondetail from 
                        'the holding account
                        If Detail.CaseFee IsNot Nothing Then
                            'originally we could only make this call if there
                            'were case fees and thus parent cases
                            If Detail.CaseFee.ParentCaseFees IsNot Nothing Then
                                If Detail.CaseFee.ParentCaseFees.ParentCase IsNot Nothing Then
                                    If Detail.CaseFee.ParentCaseFees.ParentCase.CaseHoldingAccounts.Contains(Detail.CaseHoldingAccountID) Then
                                        Detail.CaseFee.ParentCaseFees.ParentCase.CaseHoldingAccounts(Detail.CaseHoldingAccountID).TotalAmount -= Detail.FeeBaseAmount
                                        Detail.CaseFee.ParentCaseFees.ParentCase.CaseHoldingAccounts(Detail.CaseHoldingAccountID).Save()
                                    End If
                                End If
                            End If
                        ElseIf Detail.CaseID > 0 Then
                            For Each gl As cGLDetail In Detail.GLDetails
                                If gl.DisburseAmount > 0 AndAlso gl.MasterGL.HoldingAccount = True Then
                                    HoldAccountInfos.AddAmount(Detail.CaseID, gl.MasterGLID, (-1 * gl.DisburseAmount), (-1 * gl.DisburseAmount))
                                End If
                            Next
                        End If
                    End If

                    If Detail.CaseBond IsNot Nothing Then
                        Detail.CaseBond.Save()
                    End If

                    If Detail.RestitutionDetail IsNot Nothing Then
                        Detail.RestitutionDetail.Save()
                    End If
                End If
            Next
        End If

        ' A refund check failure is only shown to the user. The save continues and the status
        ' is still set below.
        Try
            'refund checks and counter collection refund portion
            CreateRefundChecks(cPaymentType.RefundCheckAmountsPerCheckAccountID(Me, CashierDate))
        Catch ex As Exception
            GlobalClass.ShowMessageBox(String.Format("Failed to make refund checks {0}{1}", vbLf, ex.Message), "Refund Checks Not Made", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Try

        ' Payment plan check errors are rethrown, so the save stops before the status, cashier
        ' and final transaction save.
        If GlobalClass.Settings.GeneratePaymentPlanPayeeChecks AndAlso TransactionDetailFeeDisbursementList IsNot Nothing AndAlso TransactionDetailFeeDisbursementList.Count > 0 Then
            Try
                CreatePaymentPlanPayeeChecks()
            Catch ex As Exception
                Throw
            End Try
        End If

        ' An explicit status always wins. Otherwise a modify becomes MODIFIED, and any other
        ' status becomes OK.
        If peStatus <> eTransactionStatus.NOTSET Then
            eStatus = peStatus
        Else

            If eStatus = eTransactionStatus.MODIFYING OrElse eStatus = eTransactionStatus.MODIFIED Then
                eStatus = eTransactionStatus.MODIFIED

                If OriginalCashierByUserID > 0 Then
                    CashierByUserID = OriginalCashierByUserID
                    ' Resetting the value to zero stops a later save from restoring the
                    ' original cashier again or reposting under that cashier.
                    OriginalCashierByUserID = Nothing
                End If
            Else
                eStatus = eTransactionStatus.OK
            End If
        End If

        If pAssignCashierDate = True Then
            ' Every step above used the CashierDate held before this call. Only the final save
            ' stores the new date and cashier.
            CashierDate = If(cashBondPostDate = Nothing, _DB.GetCurrentDateTime(), cashBondPostDate)
            CashierByUserID = _DB.CurrentUser.PartyID
        End If

        'save cTransaction for status and cashier ID
        RaiseEvent RestartProgress("Saving Transaction...", 1, 0)
        ' This save stores the status and cashier. Its result is not included in the returned
        ' total.
        Save()

        RaiseEvent UpdateProgress(1)

        Return iReturn

    End Function

    ''' <summary>
    ''' Adds the reversed escrow amounts back to their escrow accounts
    ''' when the transaction is not void.
    ''' </summary>
    Public Sub AddEscrowPaymentsFromModify()
        ' Void transactions are skipped, so escrow is never restored for them.
        If Me.VoidDate <> CDate(Nothing) Then Return

        For Each oTD As cTransactionDetail In TransactionDetails
            If oTD.eEntryType = FENRIZA.Court.Business.eEntryType.REVERSE Then
                If oTD.EscrowAccountID > 0 Then
                    'This handles void transaction that involves Escrow Deposit Fee(s)
                    Dim escAcct As cEscrowAccount = GlobalClass.EscrowAccounts.GetByEscrowAccountID(oTD.EscrowAccountID)

                    ' Only unvoided reversals add back, by the absolute amount. This undoes
                    ' the subtraction made for the same reversal in SaveTransaction.
                    If escAcct IsNot Nothing AndAlso oTD.VoidDate = #12:00:00 AM# Then
                        escAcct.AddToEscrow(Math.Abs(oTD.TotalFee))
                        escAcct.Save()
                        escAcct.Refresh()
                    End If
                    escAcct = Nothing
                End If

            End If
        Next

    End Sub

End Class

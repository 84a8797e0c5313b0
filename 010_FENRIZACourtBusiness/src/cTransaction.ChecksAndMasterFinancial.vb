' Stages and creates the follow-up records of a court cash transaction: refund checks, payee
' checks for payment-plan disbursements, and the details and payments loaded from a master
' financial. Both check builders follow the same order. They save a new cTransaction with status
' PENDINGCHECK, then add a check detail that links that new transaction's ID to this transaction's
' ID. LoadFromMasterFinancial saves nothing itself. It fills TransactionCases and stages fee
' details, GL details and payments in the temporary collections (TempTransactionDetails,
' TempGLDetails, AddTempTransactionPayment) for later saving. Cases are read through the
' GlobalClass case cache, and each OpenGlobalCase is paired with a CloseGlobalCase in a Finally
' block.
Imports System.Data.SqlClient
Imports FENRIZA.Court.MasterDLInterface
Imports FENRIZA.Court.ChargeAdapter

Partial Public Class cTransaction
    Inherits cBaseTransaction
    Implements IImageClass

    ''' <summary>
    ''' The outer key is the check account ID; it sets CheckAccountID and picks the MasterGLID from
    ''' GlobalClass.CheckAccounts. Each inner cRefundInfo produces exactly one check and one refund
    ''' transaction, and the inner key is never read. An empty outer dictionary returns at once.
    ''' </summary>
    Private Sub CreateRefundChecks(ByVal col As Dictionary(Of Integer, Dictionary(Of Integer, cRefundInfo)))
        If col.Count = 0 Then
            Return
        End If

        ' Stays zero when this transaction has no cases; otherwise every refund check detail below
        ' points at the first case of this transaction.
        Dim firstCaseID As Integer = 0
        If Me.TransactionCases.Count() > 0 Then
            firstCaseID = Me.TransactionCases.Items(0).CaseID
        End If

        Dim pair As KeyValuePair(Of Integer, Dictionary(Of Integer, cRefundInfo))
        Dim pair1 As KeyValuePair(Of Integer, cRefundInfo)
        Dim pair2 As KeyValuePair(Of Integer, Decimal)
        Dim newCheck As cCheck = Nothing
        Dim newTransaction As cTransaction = Nothing
        Dim enumerator As System.Collections.IEnumerator = Nothing
        Dim total As Decimal = 0

        For Each pair In col
            total = 0
            ' The inner dictionary is walked through a non-generic enumerator, so each Current
            ' value must be cast back to KeyValuePair(Of Integer, cRefundInfo).
            enumerator = pair.Value.GetEnumerator()
            enumerator.Reset()
            While enumerator.MoveNext
                pair1 = CType(enumerator.Current, KeyValuePair(Of Integer, cRefundInfo))
                ' Reset for each refund entry so a check carries only its own fee amounts: fee
                ' amounts 25.00 and 10.00 give a check detail of 35.00.
                total = 0
                newCheck = New cCheck(_DB_, Me.GlobalClass)
                With newCheck
                    ' A positive PartyID supplies the payee name and address; otherwise the check
                    ' is made out to this transaction's own name and address and PartyID is left
                    ' unset.
                    If pair1.Value.PartyID > 0 Then
                        .PartyID = pair1.Value.PartyID
                        .CheckName = pair1.Value.Name
                        .Address1 = pair1.Value.Address1
                        .Address2 = pair1.Value.Address2
                        .City = pair1.Value.City
                        .State = pair1.Value.State
                        .Zip = pair1.Value.Zip
                    Else
                        .CheckName = Me.TransactionName
                        .Address1 = Me.Address1
                        .Address2 = Me.Address2
                        .City = Me.City
                        .State = Me.State
                        .Zip = Me.Zip
                    End If

                    .CheckAccountID = pair.Key
                    ' The check is saved before the refund transaction is built so that its
                    ' CheckID exists for the transaction comment text.
                    .Save()
                End With

                newTransaction = New cTransaction(_DB_, Me.GlobalClass)
                With newTransaction
                    ' Name and address are copied from the check, so the refund transaction
                    ' matches whichever branch filled the check.
                    .TransactionName = newCheck.CheckName
                    .Address1 = newCheck.Address1
                    .Address2 = newCheck.Address2
                    .City = newCheck.City
                    .State = newCheck.State
                    .Zip = newCheck.Zip
                    .Comment = "Transaction created for refund checkID " & newCheck.CheckID
                    .RefundReason = Me.RefundReason
                    .Save()
                End With

                For Each pair2 In pair1.Value.colFeeAmounts
                    ' Each amount is booked as a REVERSE entry. The fee comes from the check's
                    ' CheckAccount.FeeID and the GL from the check account of the outer key.
                    newTransaction.AddFeeDetail(Me.GlobalClass.Fees.Item(newCheck.CheckAccount.FeeID), 1, pair2.Value, eEntryType.REVERSE, Nothing, Me.GlobalClass.CheckAccounts.Item(pair.Key).MasterGLID, "Refund")
                    total = total + pair2.Value
                Next

                ' Saving with status PENDINGCHECK gives the refund transaction its TransactionID,
                ' which the check detail on the next line records.
                newTransaction.SaveTransaction(False, eTransactionStatus.PENDINGCHECK, DateTime.MinValue)
                newCheck.AddDetail(firstCaseID, 0, 0, total, String.Format("Refund from receipt# {0}", Me.ReceiptNumber), newTransaction.TransactionID, Me.TransactionID, 0, Me.RefundReason)
                ' An image link is written only when this transaction already has an ID. It ties
                ' the check's first detail, which is the one just added, to this transaction's
                ' tblTransaction row.
                If TransactionID > 0 Then
                    Using cdi As New cCheckDetailImage(MyBase._DB, _GlobalClass)
                        cdi.SourceTableName = "tblTransaction"
                        cdi.SourceTableID = Me.TransactionID
                        cdi.CheckDetailID = newCheck.CheckDetails.Items(0).CheckDetailID
                        cdi.Save()
                    End Using
                End If
            End While
        Next
    End Sub

    ''' <summary>
    ''' Does nothing when the disbursement list is Nothing or empty. The first pass groups case fees
    ''' by payee party and resolves one check account. The second pass builds one transaction and
    ''' one check per payee.
    ''' </summary>
    Private Sub CreatePaymentPlanPayeeChecks()
        If Not TransactionDetailFeeDisbursementList Is Nothing AndAlso TransactionDetailFeeDisbursementList.Count > 0 Then
            Dim checkAccountID As Integer = 0
            Dim payeeList As Dictionary(Of Integer, List(Of Integer)) = New Dictionary(Of Integer, List(Of Integer))

            For Each kpv As KeyValuePair(Of Integer, SortedList(Of Integer, Decimal)) In TransactionDetailFeeDisbursementList
                ' Keys of TransactionDetailFeeDisbursementList are case fee IDs and the values
                ' hold per-disbursement amounts; the case is found from the case fee.
                Dim caseID As Integer = cCaseFee.GetCaseIDFromCaseFeeID(kpv.Key)
                Dim oCase As cCase = Nothing
                ' Any exception while reading a case is swallowed, so that fee is left out of the
                ' payee grouping and the check account lookup.
                Try
                    oCase = Me.GlobalClass.OpenGlobalCase(caseID)
                    If Not oCase Is Nothing Then
                        Dim oCaseFee As cCaseFee = oCase.CaseFees.GetByCaseFeeID(kpv.Key)
                        If Not oCaseFee Is Nothing Then
                            'need the payeeList so we can group the payee checks together by payeePartyID
                            If oCaseFee.CheckPayeePartyID > 0 Then
                                ' Groups case fees by payee: fees 11 and 12 with payee 7 and fee
                                ' 13 with payee 9 give {7: [11, 12], 9: [13]}, which becomes two
                                ' checks.
                                If Not payeeList.Keys.Contains(oCaseFee.CheckPayeePartyID) Then
                                    payeeList.Add(oCaseFee.CheckPayeePartyID, New List(Of Integer))
                                End If
                                payeeList(oCaseFee.CheckPayeePartyID).Add(oCaseFee.CaseFeeID)
                            End If

                            ' The check account is resolved only once, from the first fee whose
                            ' plan loads and yields a matching type; every payee check then uses
                            ' that account.
                            If checkAccountID <= 0 Then
                                Using oPlan As New cPaymentPlan(MyBase._DB, _GlobalClass)
                                    With oPlan
                                        .Load(oCaseFee.PaymentPlanID)
                                        If .PaymentPlanID > 0 Then
                                            Dim oType As cPaymentPlanType = Nothing
                                            ' Payment plan types are matched by name "DEFENDANT"
                                            ' without regard to case.
                                            Dim listTypes As List(Of cPaymentPlanType) = (From x In _GlobalClass.PaymentPlanTypes Where x.PaymentPlanType.ToUpper = "DEFENDANT").ToList
                                            If Not listTypes Is Nothing Then
                                                ' A single match is used whatever its court and case
                                                ' type. With several matches, the default type for
                                                ' the fee's court and case type wins, then any type
                                                ' for them. With none, oType stays Nothing and no
                                                ' account is set.
                                                If listTypes.Count = 1 Then
                                                    'if there is only one payment plan type defined as "DEFENDANT" use that type
                                                    oType = listTypes.First
                                                ElseIf listTypes.Count > 1 Then
                                                    'if there is more than one payment plan type defined as "DEFENDANT" try to find a default type for the court and case type
                                                    Dim courtTypeID As Integer = cCase.CourtTypeIDByCaseID(oCaseFee.CaseID)
                                                    Dim caseTypeID As Integer = cCase.CaseTypeIDByCaseID(oCaseFee.CaseID)
                                                    oType = (From x In listTypes Where x.CourtTypeID = courtTypeID AndAlso x.CaseTypeID = caseTypeID AndAlso x.DefaultType).FirstOrDefault
                                                    If oType Is Nothing Then
                                                        'if there was no default then just use the firstOrDefault
                                                        oType = (From x In listTypes Where x.CourtTypeID = courtTypeID AndAlso x.CaseTypeID = caseTypeID).FirstOrDefault
                                                    End If
                                                End If
                                            End If
                                            If Not oType Is Nothing Then
                                                checkAccountID = oType.CheckAccountID
                                            End If
                                        End If
                                    End With
                                End Using
                            End If
                        End If
                    End If
                Catch ex As Exception
                    'if the case has been purged this will throw an error...trap it
                Finally
                    Me.GlobalClass.CloseGlobalCase(oCase, False)
                End Try
            Next

            ' Without a resolved check account no payee checks are made, even when payees were
            ' grouped.
            If checkAccountID <= 0 Then
                Return
            End If

            '3.15.13.6 - create a new check for the payee...

            For Each keyPair As KeyValuePair(Of Integer, List(Of Integer)) In payeeList
                Dim partyID As Integer = keyPair.Key
                Dim feeIDList As List(Of Integer) = keyPair.Value
                Using newTransaction As New cTransaction(MyBase._DB, Me._GlobalClass)
                    Dim firstCaseID As Integer = 0
                    Dim total As Decimal = 0
                    For Each feeID As Integer In feeIDList
                        Dim feeAmt As Decimal = 0
                        ' The fee amount is the sum of its disbursement amounts, for example 40.00
                        ' + 15.00 = 55.00. It is added to the total before the case is opened, so
                        ' it counts even if that case fails to load.
                        feeAmt = TransactionDetailFeeDisbursementList(feeID).Values.ToList.Sum()
                        total = total + feeAmt
                        Dim caseID As Integer = cCaseFee.GetCaseIDFromCaseFeeID(feeID)
                        ' Keeps the case of the first fee in the payee's list for the check
                        ' detail.
                        firstCaseID = If(firstCaseID > 0, firstCaseID, caseID)

                        Dim oCase As cCase = Nothing
                        Try
                            oCase = Me.GlobalClass.OpenGlobalCase(caseID)
                            If Not oCase Is Nothing Then
                                Dim oCaseFee As cCaseFee = oCase.CaseFees.GetByCaseFeeID(feeID)
                                ' The case fee is reversed by its amount, and the per-disbursement
                                ' amounts are passed along with it.
                                newTransaction.AddCaseFeeDetail(feeAmt, oCaseFee, eEntryType.REVERSE, Nothing, 0, "", 0, TransactionDetailFeeDisbursementList(feeID))
                            End If
                        Catch ex As Exception
                            'if the case has been purged this will throw an error...trap it
                        Finally
                            Me.GlobalClass.CloseGlobalCase(oCase, False)
                        End Try
                    Next
                    ' A TRANSFER payment for the payee total is paired with NORMAL and REVERSE fee
                    ' entries of the same amount on the check account's fee, so those two entries
                    ' net to zero.
                    newTransaction.AddPayment(Me.GlobalClass.PaymentTypes.GetByPaymentType("TRANSFER"), total, "Payment from Payment Plan")
                    Dim checkAccount As cCheckAccount = GlobalClass.CheckAccounts(checkAccountID)
                    newTransaction.AddFeeDetail(GlobalClass.Fees(checkAccount.FeeID), 1, total, eEntryType.NORMAL, Nothing, "")
                    newTransaction.AddFeeDetail(GlobalClass.Fees(checkAccount.FeeID), 1, total, eEntryType.REVERSE, Nothing, "")

                    ' The transaction name and address come from the party's most recent MAILING
                    ' address. If the party does not load, they stay unset.
                    Using newParty As New cParty(MyBase._DB, _GlobalClass)
                        newParty.Load(partyID)
                        If newParty.PartyID > 0 Then
                            newTransaction.TransactionName = newParty.DisplayName
                            Dim pa As cPartyAddress = newParty.MostRecentAddress("MAILING")
                            If Not pa Is Nothing Then
                                newTransaction.Address1 = pa.Address1
                                newTransaction.Address2 = pa.Address2
                                newTransaction.City = pa.City
                                newTransaction.State = pa.State
                                newTransaction.Zip = pa.Zip
                            End If
                        End If
                    End Using
                    ' Saved before the check so its TransactionID can be written into the check
                    ' detail.
                    newTransaction.SaveTransaction(False, eTransactionStatus.PENDINGCHECK, DateTime.MinValue)

                    ' The check is built for the resolved account and the payee party; its single
                    ' detail links the payee transaction to this transaction.
                    Using newCheck As New cCheck(MyBase._DB, Me._GlobalClass, checkAccountID, partyID)
                        newCheck.AddDetail(firstCaseID, 0, 0, total, "Payment Plan Payee Check", newTransaction.TransactionID, Me.TransactionID, 0, "")
                        newCheck.Save()
                    End Using
                    ' Saved again after the check is written.
                    newTransaction.Save()

                End Using
            Next
        End If
    End Sub

    ''' <summary>
    ''' Loads the master financial into this transaction's cases, staged details and staged
    ''' payments. When pToBePosted is False, payments are first reapplied to the master financial
    ''' with its global payment list emptied.
    ''' </summary>
    Public Sub LoadFromMasterFinancial(ByVal pcMF As cMasterFinancial, ByVal pToBePosted As Boolean)
        Dim tempCount As Integer = 0
        Dim newItem As cTransactionDetail = Nothing
        Dim item As cTransactionCase = Nothing
        If pToBePosted = False Then
            Dim pay As cPayment
            ' The payments are copied out before the clear so they can be restored afterwards in
            ' the same order.
            Dim tempList As New List(Of cPayment)
            For Each pay In pcMF.GlobalPayments
                tempList.Add(pay)
            Next
            pcMF.GlobalPayments.Clear()
            pcMF.ApplyPayments(GlobalClass, True, False, False) 'REM by adding the false true portion no partial payment fees will be written out
            'and the charge adapter will work correctly
            For Each pay In tempList
                pcMF.GlobalPayments.Add(pay)
            Next
        End If

        'REM  - 3.14.12.11
        Me.OBOCasePartyID = pcMF.OBOCasePartyID

        If Not pcMF.PaymentPlan Is Nothing Then
            ' The plan's ID is stored as well, whenever the master financial carries a payment
            ' plan.
            SetPaymentPlan(pcMF.PaymentPlan)
            PaymentPlanID = pcMF.PaymentPlan.PaymentPlanID
        End If

        ' Cases with a CaseID of zero or less are not added to TransactionCases, but their fees
        ' are still processed and they still count toward progress.
        For Each casefin As cCaseMasterFinancial In pcMF
            If casefin.CaseID > 0 Then
                ' An existing transaction case is reused so loading a case twice does not
                ' duplicate it. AppliedAmount and PortionApplied both take MaxAmountCanPayOnCase.
                If TransactionCases.ContainsCase(casefin.CaseID) Then
                    item = TransactionCases.GetByCaseID(casefin.CaseID)
                Else
                    item = TransactionCases.CreateNew()
                End If
                With item
                    .CaseID = casefin.CaseID
                    .AppliedAmount = casefin.MaxAmountCanPayOnCase
                    .TrafficSchool = casefin.TrafficSchool
                    .TrafficSchoolVisible = casefin.TrafficSchoolVisible
                    .PartialPaymentFee = casefin.PartialPayment
                    .ExtensionFee = casefin.Extension
                    .ReduceFine = casefin.ReduceFine
                    .ReduceFineVisible = casefin.ReduceFineVisible
                    .Dismiss = casefin.Dismiss
                    .DismissVisible = casefin.DismissVisible
                    .UseBondMoney = casefin.UseBonds
                    .PortionApplied = casefin.MaxAmountCanPayOnCase
                End With
            End If

            tempCount = tempCount + 1
            RaiseEvent UpdateProgress(1)
            ' For example, the second of five cases reports "(2 of 5)"; the total is pcMF.Count.
            RaiseEvent UpdateMessage(String.Format("Adding Case# {0} ({1} of {2}) to the transaction.", casefin.CaseNumber, tempCount, pcMF.Count))

            Dim feeDisb As cFeeDisbursementThumbnail
            For Each fee As cFeeThumbnail In casefin.Fees
                ' Fees with a case fee are matched on CaseFeeID. The others are matched on FeeID,
                ' and their existing detail is summed into instead of duplicated.
                If fee.CaseFeeID > 0 Then
                    'if the fee is already added to another case then add a new detail
                    'otherwise add the payments to the existing detail 
                    'i need to know if the caseFee is already being entered in the transaction.
                    If TransactionDetails.ContainsCaseFeeID(fee.CaseFeeID) = False Then
                        ' A new detail goes into TempTransactionDetails, while the existence check
                        ' looks only at TransactionDetails.
                        newItem = New cTransactionDetail(Me._DB_, Me._GlobalClass)
                        newItem.LoadFromFeeThumbnail(fee)

                        Me.TempTransactionDetails.Add(newItem)
                    Else
                        newItem = Me.TransactionDetails.GetByCaseFeeID(fee.CaseFeeID)
                        For Each feeDisb In fee.Disbursements
                            If feeDisb.Payments.Count > 0 Then
                                For Each disbpayment As cDisbursementPayment In feeDisb.Payments
                                    Dim newGL As cGLDetail = New cGLDetail(Me._DB_, Me.GlobalClass)
                                    ' Each disbursement payment becomes a GL detail plus its
                                    ' NORMAL offset. Both are staged on the existing detail.
                                    newGL.LoadFromFeeDisbursementThumbAndDisbursementPayment(feeDisb, disbpayment)
                                    newItem.TempGLDetails.Add(newGL)

                                    newItem.TempGLDetails.Add(newGL.CreateOffset(eEntryType.NORMAL))
                                Next
                            End If
                        Next
                    End If
                Else
                    ' See if we already have a detail in place for this transaction with the FeeId
                    ' If we do then we want to sum the amount otherwise we want add a new detail
                    If TransactionDetails.ContainsFeeID(fee.FeeID) = False Then
                        newItem = New cTransactionDetail(Me._DB_, Me._GlobalClass)
                        newItem.LoadFromFeeThumbnail(fee)
                        Me.TempTransactionDetails.Add(newItem)
                    Else
                        newItem = Me.TransactionDetails.GetItemByFieldValue("FeeID", fee.FeeID)
                        ' A FeeID-matched detail whose applied amount is zero is stamped void with
                        ' the edit date and editing party.
                        If fee.AmountApplied = 0 Then
                            newItem.VoidDate = fee.EditTransactionDate
                            newItem.VoidByUserID = fee.EditTransactionPartyID
                        End If

                        With newItem
                            .Quantity = fee.Quantity
                            .FeeBaseAmount = fee.FeeBaseAmount

                            ' TotalFee and AmountOutstanding are both set to the effective total.
                            .TotalFee = fee.EffectiveTotalFee
                            .AmountOutstanding = fee.EffectiveTotalFee
                            .AllocationAmount = fee.AllocationAmount
                            'IMPORTANT If the fee is not to be modified then we don't need to add the payments,etc
                            If Not fee.DoNotModify Then
                                ' See if there are any disbursements paid with this transaction
                                For Each feeDisb In fee.Disbursements
                                    If feeDisb.Payments.Count > 0 Then
                                        For Each disbpayment As cDisbursementPayment In feeDisb.Payments
                                            Dim newGL As cGLDetail = New cGLDetail(Me._DB_, Me.GlobalClass)
                                            newGL.LoadFromFeeDisbursementThumbAndDisbursementPayment(feeDisb, disbpayment)
                                            .TempGLDetails.Add(newGL)

                                            .TempGLDetails.Add(newGL.CreateOffset(eEntryType.NORMAL))
                                        Next
                                    End If
                                Next 'end adding disbursements 
                            End If
                        End With
                    End If
                End If
            Next
        Next

        Dim newTransPay As cTransactionPayment = Nothing
        ' A payment is skipped if its PaymentID is already in TransactionPayments, if it has a
        ' positive CheckID, or if its category is CREDIT (compared without regard to case).
        For Each pay As cPayment In pcMF.GlobalPayments
            'REM - 3.3.10.4 SEE if the payment already exists within the transaction with a valid paymentid based on this same try
            If TransactionPayments.Contains(pay.PaymentID) = False Then
                'REM  retrieve the 'RETURN CHECK' if it exists, please look at the criteria
                If Not pay.CheckID > 0 Then
                    If String.Compare(pay.PaymentCategory, "CREDIT", True) <> 0 Then
                        newTransPay = New cTransactionPayment(_DB_, _GlobalClass)

                        ' A payment with a RealPaymentID is loaded from storage first and then
                        ' overlaid without resetting its dates.
                        If pay.RealPaymentID > 0 Then
                            newTransPay.Load(pay.RealPaymentID)
                            newTransPay.LoadFromPayment(pay, False) 'REM does not reset the payment date
                        Else
                            newTransPay.LoadFromPayment(pay, True) 'REM does reset the PaymentDate, TransactionDate,  ByUserID, AtLocationID
                        End If

                        ' TempID keeps the master financial's PaymentID so the staged payment can
                        ' be tied back to its source.
                        newTransPay.TempID = pay.PaymentID
                        'REM - We have to create a transaction detail for bonds
                        If String.Compare(newTransPay.PaymentType.PaymentType, "BOND", True) = 0 Then
                            newItem = New cTransactionDetail(Me._DB_, Me._GlobalClass)
                            newItem.LoadFromPayment(pay)

                            Me.TempTransactionDetails.Add(newItem)
                        End If
                        'REM - WE HAVE TO Create A Transaction For Them ESCROW
                        If String.Compare(pay.PaymentCategory, "ESCROW", True) = 0 Then
                            newItem = New cTransactionDetail(_DB_, _GlobalClass)
                            newItem.LoadFromPayment(pay)
                            Me.TempTransactionDetails.Add(newItem)
                        End If
                        If String.Compare(pay.PaymentType, "INTEREST", True) = 0 Then
                            newItem = New cTransactionDetail(_DB_, _GlobalClass)
                            newItem.LoadFromPayment(pay)
                            ' Interest details take their case fee and case ID from the payment's
                            ' CaseFee.
                            newItem.CaseFee = pay.CaseFee
                            newItem.CaseID = pay.CaseFee.CaseID
                            Me.TempTransactionDetails.Add(newItem)
                        End If
                        If String.Compare(newTransPay.PaymentType.PaymentType, "HOLDACCOUNT", True) = 0 Then
                            newItem = New cTransactionDetail(_DB_, _GlobalClass)
                            newItem.LoadFromPayment(pay)
                            newItem.CaseID = pay.CaseID
                            ' The case fee is attached and the FeeID is taken from it only when
                            ' the case is referenced in the open case cache; otherwise only CaseID
                            ' is set.
                            If GlobalClass.CaseIsReferenced(pay.CaseID) Then
                                newItem.CaseFee = CType(Me.GlobalClass.OpenCases.Item(pay.CaseID), cGlobal.OpenCaseInfo).CaseObject.CaseFees.Item(newItem.CaseFeeID)
                                newItem.FeeID = newItem.CaseFee.FeeID
                            End If
                            Me.TempTransactionDetails.Add(newItem)
                        End If
                        If String.Compare(newTransPay.PaymentType.PaymentType, "GARNISHMENT", True) = 0 OrElse String.Compare(newTransPay.PaymentType.PaymentType, "REGISTRY", True) = 0 Then
                            newItem = New cTransactionDetail(_DB_, _GlobalClass)
                            newItem.LoadFromPayment(pay)
                            newItem.CaseID = pay.CaseID
                            If GlobalClass.CaseIsReferenced(pay.CaseID) Then
                                newItem.CaseFee = CType(Me.GlobalClass.OpenCases.Item(pay.CaseID), cGlobal.OpenCaseInfo).CaseObject.CaseFees.Item(newItem.CaseFeeID)
                                newItem.FeeID = newItem.CaseFee.FeeID
                            End If
                            Me.TempTransactionDetails.Add(newItem)
                        End If

                        ' Every payment that passed the skips is staged, whether or not a detail
                        ' was created for it.
                        Me.AddTempTransactionPayment(newTransPay)
                    End If
                End If
            End If
        Next
    End Sub

End Class

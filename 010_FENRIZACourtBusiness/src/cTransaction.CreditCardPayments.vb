Imports System
Imports System.Runtime.Serialization.Formatters.Binary
Imports System.Data
Imports System.Data.SqlClient

Imports BMDL
Imports BMDTO
Imports CitePay

Imports FENRIZA.eRecord

Imports BMTagInterface
Imports BMJailInterface
Imports BMCreditCardInterface

Imports GlobalPaymentsLib
Imports jalraTia

Imports CreditChargeAdapter

Imports ABCpdf9.Doc
Imports ABCpdf9.XSaveOptions
Imports Newtonsoft.Json

Partial Public Class cTransaction
    Inherits cBaseTransaction
    Implements IImageClass

#Region " Class variables"

#End Region

#Region " Class Methods"

#Region " State Properties "
    Private Sub UpdateCaseFees(ByVal pcMF As cMasterFinancial)
        Dim bOKtoApplyPayment As Boolean
        Dim bPaymentAdjustment As Boolean
        Dim sPPfd As SortedList(Of Integer, SortedList(Of Integer, Decimal))

        Dim tDtl As cTransactionDetail
        Dim tCF As cCaseFee
        Dim tCFD As cCaseFeeDisbursement

        Dim CaseCount As Integer
        Dim FinMastLoop As Integer
        Dim sgl As List(Of cCaseFee)

        Try
            ' A plan on the master financial is the only condition. Every later use of
            ' pcMF.PaymentPlan depends on this flag or the checks above.
            bOKtoApplyPayment = (pcMF.PaymentPlan IsNot Nothing)
            ' Recreated on every call, so the holding-account totals cover only this posting.
            HoldAccountInfos = New cHoldingAccountInfos(GlobalClass, _DB_)

            bPaymentAdjustment = False
            'Determine if we have to save a list of all payments made from each disbursement so that 
            ' we can properly associate the fee disbursements made towards the term being paid off by this
            ' payment; while we are at it, create a list of the disbursements that are being
            ' made towards those fees that are not on the payment plan.
            If pcMF.PaymentPlan IsNot Nothing AndAlso pcMF.PaymentPlan.CaseFees IsNot Nothing Then
                ' Any plan fee with a check payee party turns on payment adjustment for the
                ' whole posting.
                sgl = pcMF.PaymentPlan.CaseFees.Where(Function(x) x.CheckPayeePartyID > 0).ToList
                If sgl IsNot Nothing AndAlso sgl.Count > 0 Then
                    'look to see if there are any fee disbursements that have already been paid and are linked to the check payee.  These
                    ' will not be linked to the payment plan, and will be linked to the appropriate disbursement, but will need to be separated
                    ' outside of the term being paid off.
                    bPaymentAdjustment = True
                End If
            End If

            ' Maps CaseFeeID to that fee's disbursement adjustments. It is filled only while
            ' bPaymentAdjustment is set, and it is handed to
            ' TransactionDetailFeeDisbursementList only when it holds at least one fee.
            sPPfd = New SortedList(Of Integer, SortedList(Of Integer, Decimal))
            tDtl = Nothing
            tCF = Nothing
            tCFD = Nothing
            CaseCount = pcMF.Count
            ' The progress total is the case count, and each case advances it by one.
            RaiseEvent RestartProgress(String.Format("Posting {0} Cases...", CaseCount), CaseCount, 0)
            FinMastLoop = 0
            For Each tCMF As cCaseMasterFinancial In pcMF
                FinMastLoop = FinMastLoop + 1
                RaiseEvent UpdateProgress(1)
                RaiseEvent UpdateMessage(String.Format("Posting Case# {0} ({1} of {2})", tCMF.CaseNumber, FinMastLoop, CaseCount))
                ' A CaseID of 0 or less means the case is not in the database. Only fee
                ' relationships are considered for such cases.
                If tCMF.CaseID > 0 Then
                    For Each tMF As cFeeThumbnail In tCMF.Fees
                        ' Fees without a CaseFeeID, or with nothing applied, are skipped
                        ' entirely, including their disbursements and holding accounts.
                        If tMF.CaseFeeID > 0 AndAlso tMF.AmountApplied > 0 Then
                            ' Maps FeeDisbursementID to an adjustment amount for this fee
                            ' only. SortedList.Add throws if the same FeeDisbursementID occurs
                            ' twice within one fee's disbursements, and the outer Catch then
                            ' wraps that error.
                            Dim oHTP As New SortedList(Of Integer, Decimal)

                            ' The first transaction detail with a matching CaseFeeID is used.
                            tDtl = Nothing
                            For Each dtl As cTransactionDetail In Me.TempTransactionDetails
                                If dtl.CaseFeeID = tMF.CaseFeeID Then
                                    tDtl = dtl
                                    Exit For
                                End If
                            Next
                            ' Throws when no transaction detail for this fee was found.
                            If tDtl Is Nothing Then
                                Throw New ApplicationException(String.Format("During UpdateCaseFees Case# {0}, fee code {1} (CaseFeeID {2}). " &
                                        "Could not find a TransactionDetail with this fee code.",
                                        tCMF.CaseNumber, tMF.FeeCode, tMF.CaseFeeID))
                            End If
                            ' The detail's cached fee is used when present, so changes land on
                            ' the same instance. Load returning 0 means no such CaseFee row.
                            tCF = tDtl.CaseFee
                            If tCF Is Nothing Then
                                tCF = New cCaseFee(_DB_, GlobalClass)
                                If tCF.Load(tDtl.CaseFeeID) = 0 Then
                                    Throw New ApplicationException(String.Format("During UpdateCaseFees Case# {0}, fee code {1} (CaseFeeID {2}). " &
                                       "Could not find a CaseFee with ID = {3}.",
                                       tCMF.CaseNumber, tMF.FeeCode, tMF.CaseFeeID, tMF.CaseFeeID))

                                End If
                            End If
                            'If we are adjusting a payment being made on a payment plan, we will have to make sure that we 
                            ' save the fee that has the check payeeID in this loop so that the disbursements for this fee
                            ' are ALL applied to the term being paid off by this transaction.
                            'This fee will be referred to as the penalty fee.
                            '...save it.
                            'If we don't save here and then later in this loop, we will have duplicate fee disbursement records.
                            tCF.Save()
                            For Each md As cFeeDisbursementThumbnail In tMF.Disbursements
                                If md.CaseFeeDisbursementID > 0 AndAlso md.TotalPaid > 0 Then
                                    ' The fee's already-loaded disbursement is preferred, so
                                    ' the amount lands on the instance the fee holds. A
                                    ' separate load happens only when the fee does not contain
                                    ' it.
                                    If tCF.CaseFeeDisbursements.Contains(md.CaseFeeDisbursementID) Then tCFD = tCF.CaseFeeDisbursements(md.CaseFeeDisbursementID)
                                    If tCFD Is Nothing Then
                                        tCFD = New cCaseFeeDisbursement(_DB_, GlobalClass)
                                        If tCFD.Load(md.CaseFeeDisbursementID) = 0 Then
                                            Throw New ApplicationException(String.Format("During UpdateCaseFees Case# {0}, fee code {1} (CaseFeeID {2}). " &
                                              "Could not find a CaseFeeDisbursement with ID = {3}.",
                                              tCMF.CaseNumber, tMF.FeeCode, tMF.CaseFeeID, md.CaseFeeDisbursementID))
                                        End If
                                    End If
                                    ' The amount paid must be raised before outstanding is
                                    ' recomputed from it. The same order applies to the fee
                                    ' and restitution amounts below.
                                    tCFD.AmountPaid += md.TotalPaid
                                    tCFD.SetAmountOutstanding()
                                    'If we are paying down a payment plan then we need to handle this differently ...
                                    If bPaymentAdjustment AndAlso tCF.PaymentPlanID > 0 AndAlso tCF.PaymentPlanID = pcMF.PaymentPlan.PaymentPlanID Then
                                        Using tFD As New cFeeDisbursement(_DB_, GlobalClass)
                                            tFD.Load(md.FeeDisbursementID)
                                            Dim AdjustPayment As Decimal = 0.0
                                            ' Each disbursement paid on the transaction's plan
                                            ' gets an entry, even when the adjustment is zero.
                                            ' The full TotalPaid is recorded only when the fee
                                            ' disbursement exists and has no agency (AgencyID <=
                                            ' 0). For example, 25.00 to a disbursement with
                                            ' AgencyID 0 records 25.00, while one with an agency
                                            ' records 0.00.
                                            If tFD.FeeDisbursementID > 0 AndAlso tFD.AgencyID <= 0 Then AdjustPayment = md.TotalPaid
                                            oHTP.Add(md.FeeDisbursementID, AdjustPayment)
                                        End Using
                                    End If

                                    '------------------------------------------------------------------------------------------
                                    'Need to find all related payment plans for this fee disbursement
                                    ' for this cCaseFee.  This code will pop out those ID's
                                    Dim FDrelatedPayPlanIDs As List(Of Integer) = cRestitutionDetail.PaymentPlanIDSForNONJointAndSeveral(tCF.RestitutionDetailID, GlobalClass)

                                    ' Fee disbursements set up as five-percent interest go
                                    ' only to InterestPaid and leave AmountPaid and
                                    ' restitution untouched. All others, including ones
                                    ' missing from the global fee setup, count toward
                                    ' principal. For example, 10.00 paid to an interest
                                    ' disbursement raises InterestPaid by 10.00, and the fee's
                                    ' outstanding amount stays the same. The disbursement's
                                    ' own AmountPaid was already raised by the full amount in
                                    ' both cases.
                                    If GlobalClass.Fees(tMF.FeeID).FeeDisbursements(tCFD.FeeDisbursementID) Is Nothing OrElse GlobalClass.Fees(tMF.FeeID).FeeDisbursements(tCFD.FeeDisbursementID).FeeCalculationType <> cBaseFeeDisbursement.eFeeCalculationType.FIVEPERCNT_INTEREST_CALCULATION Then
                                        tCF.AmountPaid += md.TotalPaid	'amount_paid comes from cFeeDisbursements for this one fee
                                        tCF.SetAmountOutstanding()
                                        'Some fees have a restitution amount.  A portion of that restitution fee can be paid and the payment plan is what can start that payment plan.
                                        'We will keep track of several amounts, where we will simply account for the two possible sources (payment plans first, or payment first)
                                        'One issue with different priorities between restitution and the payment plan is as follows:  In NC, a defendant can pay a fine but NOT restitution.  
                                        'This includes the payment plan.  When the defendant does make a payment, restitution is pulled out before the payment plan and basically added to the 
                                        'Payment Plan.  Thus, the first time that the defendant makes a payment, ALL the fine is paid off and then the restitution is added to the payment plan.
                                        If tCF.RestitutionDetailID > 0 Then
                                            'We don't need any conditionals because the name of this field tells us if it applies or not.
                                            tCF.RestitutionAmountPaid += md.TotalPaid
                                            tCF.SetRestitutionAmountOutstanding()
                                        End If
                                    Else		'Adjust the amount paid to reflect the interest paid on the fee.
                                        tCF.InterestPaid += md.TotalPaid		'Interest Disb.  comes from cFeeDisbursements for this one fee
                                    End If
                                    ' The fee's own plan joins the restitution-linked plans,
                                    ' with no duplicate entry.
                                    If tCF.PaymentPlanID > 0 Then
                                        'this is a PARENT fee so apply the payment to the fee that applies
                                        If Not FDrelatedPayPlanIDs.Contains(tCF.PaymentPlanID) Then
                                            FDrelatedPayPlanIDs.Add(tCF.PaymentPlanID)      'Should contain all related payment plans now
                                        End If
                                    End If

                                    'Now, apply all cheques to the payment plan for this transaction
                                    ' These may improperly be linked to some other payment plan.
                                    If bOKtoApplyPayment Then
                                        ' The transaction's plan is credited only for fees
                                        ' whose thumbnail belongs to that same plan.
                                        If tMF.PaymentPlanID = pcMF.PaymentPlan.PaymentPlanID Then pcMF.PaymentPlan.ApplyPayment(md.TotalPaid, md.CaseFeeID, ID)
                                    End If

                                    If FDrelatedPayPlanIDs.Count > 0 Then
                                        'go through the payment plans linked to the restitution detail for this fee disbursement 
                                        ' and apply payment to those payment plans.
                                        'Only those fee disbursements that are not interest fees, etc (based on feecalculationtype)
                                        ' should be applying to the restitution related payment plans.
                                        Dim pp As cPaymentPlan = Nothing
                                        For Each tPayPlanID As Integer In FDrelatedPayPlanIDs
                                            ' The transaction's own plan was already credited
                                            ' above, so it is skipped to avoid applying the same
                                            ' amount twice.
                                            If bOKtoApplyPayment AndAlso pcMF.PaymentPlan.PaymentPlanID = tPayPlanID Then
                                                'The PaymentPlanID in the MF was done above, don't do it again.
                                            Else
                                                Dim bHandled As Boolean
                                                ' When the fee's parent case already holds this plan
                                                ' in memory, the payment goes to that instance and
                                                ' is saved there. A freshly loaded copy is not used.
                                                If tCF.ParentCaseFees IsNot Nothing AndAlso tCF.ParentCaseFees.ParentCase IsNot Nothing AndAlso tCF.ParentCaseFees.ParentCase.PaymentPlans.GetByID(tPayPlanID) IsNot Nothing Then
                                                    tCF.ParentCaseFees.ParentCase.PaymentPlans.GetByID(tPayPlanID).ApplyPayment(md.TotalPaid, md.CaseFeeID, ID)
                                                    tCF.ParentCaseFees.ParentCase.PaymentPlans.GetByID(tPayPlanID).Save()
                                                Else

                                                    pp = New cPaymentPlan(_DB_, GlobalClass)
                                                    pp.Load(tPayPlanID)
                                                    If pp.PaymentPlanID > 0 Then
                                                        bHandled = False
                                                        For Each pc As cPaymentPlanCase In pp.PaymentPlanCases
                                                            'Determine if the case(s) related to this payment plan are
                                                            ' part of the global case collection and if so, then
                                                            ' Try to locate the same payment plan and apply this
                                                            ' payment/fee to it and save.
                                                            '...Do this so that we don't overwrite the payment that was
                                                            ' just applied to the case level payment plan
                                                            If GlobalClass.CaseIsReferenced(pc.CaseID) _
                                                                    AndAlso GlobalClass.GetGlobalCase(pc.CaseID).PaymentPlans(tPayPlanID) IsNot Nothing Then
                                                                GlobalClass.GetGlobalCase(pc.CaseID).PaymentPlans(tPayPlanID).ApplyPayment(md.TotalPaid, md.CaseFeeID, ID)
                                                                GlobalClass.GetGlobalCase(pc.CaseID).PaymentPlans(tPayPlanID).Save()
                                                                bHandled = True
                                                            End If
                                                        Next

                                                        ' The payment is applied to the freshly loaded plan
                                                        ' only when no globally referenced case holds this
                                                        ' plan.
                                                        If Not bHandled Then
                                                            pp.ApplyPayment(md.TotalPaid, md.CaseFeeID, ID)
                                                            pp.Save()
                                                        End If
                                                    End If
                                                    pp.Dispose()
                                                End If     'Only apply the check/disbursement payment to the payment plan when the payment plan is NOT the payment plan
                                                '....associated with a PaymentPlanCase that belongs to the global case collection.
                                            End If
                                        Next
                                    End If

                                    'Apply the report specific paid account information
                                    If md.TotalPaid > Decimal.Zero _
                                        AndAlso GlobalClass.MasterGLs.Contains(md.MasterGLID) Then
                                        ' The amount is credited to the holding account for
                                        ' this case and GL.
                                        If GlobalClass.MasterGLs(md.MasterGLID).HoldingAccount Then
                                            HoldAccountInfos.AddAmount(tMF.CaseID,
                                                                       md.MasterGLID,
                                                                       md.TotalPaid, 0.0)
                                        End If
                                    End If
                                    ' Cleared for every disbursement. Otherwise the next
                                    ' disbursement not found in the fee's collection would
                                    ' reuse this record.
                                    tCFD = Nothing
                                End If
                            Next	'for Each  cFeeDisbursementThumbnail 
                            If tDtl.CaseFee Is Nothing Then tCF.Save()
                            ' oHTP is never Nothing here. A fee is recorded only when at least
                            ' one adjustment was captured.
                            If bPaymentAdjustment AndAlso oHTP IsNot Nothing AndAlso oHTP.Count > 0 Then
                                sPPfd.Add(tMF.CaseFeeID, oHTP)
                            End If
                        End If
                    Next	'cFeeThumbnail
                Else
                    ' Runs only when related fees are included in payment plans and the
                    ' transaction has a plan.
                    If GlobalClass.Settings.IncludeRelatedFeesInPaymentPlan AndAlso bOKtoApplyPayment Then
                        ' this case is NOT in db
                        ' consider Fee Relationships (aka relatedobject)
                        For Each tMF As cFeeThumbnail In tCMF.Fees
                            ' The related parent fee must belong to a case in this same master
                            ' financial, and money must have been applied to it.
                            If tMF.RelatedParentObjectCaseID > 0 AndAlso pcMF.ContainsKey(tMF.RelatedParentObjectCaseID) Then	' Case exists in this pcMF

                                ' is Parent fee in this case
                                If pcMF(tMF.RelatedParentObjectCaseID).Fees.ContainsCaseFeeID(tMF.RelatedParentObjectID) Then
                                    ' fee is in this case

                                    If pcMF(tMF.RelatedParentObjectCaseID).Fees(tMF.RelatedParentObjectID).AmountApplied > Decimal.Zero Then
                                        ' there was money applied

                                        ' This will grab all disbursements TO PAY PAYMENT PLAN EVEN IF PAYMENT PLAN DOESN'T PAY DISBURSEMENT
                                        ' (does not affect totals, just this date)
                                        For Each md As cFeeDisbursementThumbnail In tMF.Disbursements
                                            ' Every disbursement of the related fee is applied,
                                            ' whatever its TotalPaid, including zero.
                                            pcMF.PaymentPlan.ApplyPayment(md.TotalPaid, md.CaseFeeID, ID)
                                        Next
                                    End If
                                End If
                            End If
                        Next
                    End If
                End If
            Next	'For Each cMasterFinancial

            If bPaymentAdjustment AndAlso sPPfd IsNot Nothing AndAlso sPPfd.Count > 0 Then
                TransactionDetailFeeDisbursementList = sPPfd
            End If

            'Save all payment plans (those that are loaded)
            If bOKtoApplyPayment Then pcMF.PaymentPlan.Save()

        Catch ex As Exception
            ' The transaction ID and master financial name are added to the message. The
            ' original exception is kept as the inner exception.
            Throw New ApplicationException("Failure Updating Case Fees for Transaction #" & ID & _
                                           " using Master Financial " & ElvaRo.Conversion.GetObjectName(pcMF) & ": " & _
                                           ex.Message, ex)
        End Try
    End Sub

    Public Sub RaiseCancelPaymentConfirmationWait()
        ' Reaches the provider only while ProcessCreditCardPayment has its handler attached.
        RaiseEvent CancelPaymentConfirmationWait()
    End Sub

    Public Function ProcessCreditCardPayments(ByVal pcMF As cMasterFinancial, ByVal credit As Boolean) As System.Text.StringBuilder
        Dim tPayment As cTransactionPayment = Nothing
        Dim chargeSB As New System.Text.StringBuilder

        Dim paycategory As String = "" ' credit card or e-check

        ' Without global payments nothing is charged and an empty builder is returned.
        If pcMF.GlobalPayments Is Nothing Then
            Return chargeSB
        End If

        If credit Then
            paycategory = "CREDIT"
        Else
            paycategory = "ECHECK"
        End If

        For Each gPayment As cPayment In pcMF.GlobalPayments
            ' if this is checked payment, ignore credit card processing
            If String.Compare(gPayment.PaymentCategory, paycategory, True) = 0 Then

                Me.eStatus = eTransactionStatus.FAILED  ' Patch to Mark cTransaction as failed if we get an exception during credit processing - will be marked successful at the end of update call
                Me.Save()

                ' An empty Processed means this payment has no transaction payment record yet.
                ' The record is created as FAILED and saved to obtain its ID. That ID is
                ' stored as RealPaymentID and reassigned in the master financial so later runs
                ' can find the record.
                If gPayment.Processed.Length = 0 Then
                    tPayment = Me.TransactionPayments.CreateNew
                    tPayment.eStatus = eTransactionStatus.FAILED
                    tPayment.LoadFromPayment(gPayment, False)
                    tPayment.Save()

                    gPayment.RealPaymentID = tPayment.TransactionPaymentID
                    pcMF.AssignPayment(gPayment)
                Else
                    tPayment = Me.TransactionPayments(gPayment.RealPaymentID)
                End If

                Dim bResult As Boolean = False
                ' Payments already marked processed are skipped. A retry after a failure
                ' therefore never charges the earlier successful payments again.
                If tPayment.Processed = False Then
                    bResult = False

                    ' Captured before the provider call, because PayWithCreditCardProvider
                    ' sets gPayment.Processed to either the error text or "True".
                    Dim isNewTransaction As Boolean = gPayment.Processed.Length.Equals(0)
                    Dim Amt As Decimal = 0.0
                    Amt = gPayment.PaymentAmount

                    bResult = PayWithCreditCardProvider(pcMF, tPayment, gPayment, chargeSB, credit, Amt)
                    If isNewTransaction OrElse bResult Then tPayment.Save()

                    ' Processing stops at the first failed charge, and the remaining payments
                    ' are not attempted. The builder then holds the success lines so far,
                    ' followed by the error.
                    If bResult = False Then
                        ' error on processing
                        ' chargeSB will hold message
                        Return chargeSB
                    End If
                End If
            End If
        Next

        Return chargeSB
    End Function

    Private Function PayWithCreditCardProvider(ByVal pcMF As cMasterFinancial, ByVal TransPayment As cTransactionPayment, ByVal tPayment As cPayment, ByVal sb As System.Text.StringBuilder, ByVal creditcard As Boolean, ByVal amountToPay As Decimal) As Boolean
        Dim result As Boolean = False

        ' The provider is disposed when the Using ends, including on the early return after a
        ' failed charge.
        Using ch As IBMCreditCardProvider = GetPaymentProvider(creditcard, tPayment)

            'Process credit card
            Dim paySubmit As New PaySubmission

            ' BillToLastName and BillToFirstName must not be Nothing, because Trim is called
            ' on both.
            paySubmit.Pay.LastName = TransPayment.PaymentInfo.BillToLastName.Trim
            paySubmit.Pay.FirstName = TransPayment.PaymentInfo.BillToFirstName.Trim
            paySubmit.Pay.PaidName = TransPayment.PaymentInfo.BillToFirstName.Trim & " " & TransPayment.PaymentInfo.BillToLastName.Trim
            paySubmit.Pay.CardType = TransPayment.PaymentInfo.CardType
            paySubmit.Pay.CardNum = TransPayment.PaymentInfo.CardNumber
            paySubmit.Pay.ExpMonth = TransPayment.PaymentInfo.ExpiriationMonth
            paySubmit.Pay.ExpYear = TransPayment.PaymentInfo.ExpiriationYear
            paySubmit.Pay.PayAmount = CDbl(TransPayment.PaymentAmount)
            paySubmit.Pay.CVVCode = TransPayment.PaymentInfo.CVV.ToString
            paySubmit.Pay.AddressZip = TransPayment.PaymentInfo.ZipCode

            paySubmit.Pay.ReceiptNumber = TransactionID.ToString
            paySubmit.Pay.RoutingNumber = TransPayment.PaymentInfo.RoutingNumber
            paySubmit.Pay.AccountNumber = TransPayment.PaymentInfo.AccountNumber
            paySubmit.Pay.CheckNumber = TransPayment.PaymentInfo.CheckNumber

            paySubmit.Pay.Email = ""
            paySubmit.Pay.AddressStreet = Address1
            paySubmit.Pay.AddressCity = City
            paySubmit.Pay.AddressState = State
            ' The payment's own zip is used when present, and the transaction's Zip only when
            ' it is blank. ZipCode must not be Nothing.
            If paySubmit.Pay.AddressZip.Trim.Length = 0 Then
                paySubmit.Pay.AddressZip = Zip
            End If

            If creditcard Then
                paySubmit.Pay.PaymentType = "CREDIT"
            Else
                ' For e-checks, the transaction name replaces the bill-to name as PaidName.
                paySubmit.Pay.PaymentType = "ECHECK"
                paySubmit.Pay.CheckName = TransPayment.PaymentInfo.ECheckName
                paySubmit.Pay.PaidName = Me.TransactionName
            End If

            ' Only one case detail is sent. It starts as a non-case receipt numbered from the
            ' transaction ID padded to ten digits, so transaction 1234 becomes "T-0000001234".
            Dim CaseDetail As New CaseDetail

            'We only need one case to process the credit card
            CaseDetail.JurisFolder = GlobalClass.Settings.CreditCardAccount ' the act of adding Juris folder tells them it is a non-case receipt
            CaseDetail.LastName = Me.TransactionName
            CaseDetail.FirstName = ""
            CaseDetail.MiddleName = ""
            CaseDetail.Address = Address1 & " " & Address2
            CaseDetail.City = City
            CaseDetail.State = State
            CaseDetail.Zip = Zip
            CaseDetail.FineAmount = CDbl(TransPayment.PaymentAmount)
            CaseDetail.Charge = "NONCASE"
            CaseDetail.Code = "NC"
            CaseDetail.CaseNumber = "T-" & TransactionID.ToString("0000000000")
            CaseDetail.CitationNumber = "T-" & TransactionID.ToString("0000000000")
            CaseDetail.Fund = Me.PaymentLocation
            CaseDetail.ClerkID = Me.GlobalClass.LoggedInParty.UserLogin
            CaseDetail.PaymentLocation = Me.PaymentLocation

            ' The first case with CaseID > 0 overwrites the defaults. Its name is used only
            ' when the last name is non-blank. A blank charge becomes "NA", while a Nothing
            ' charge keeps "NONCASE" and "NC".
            For Each tCMF As cCaseMasterFinancial In pcMF
                If tCMF.CaseID > 0 Then
                    If tCMF.LastName IsNot Nothing AndAlso tCMF.LastName.Trim.Length > 0 Then
                        CaseDetail.FirstName = tCMF.FirstName
                        CaseDetail.MiddleName = tCMF.MiddleName
                        CaseDetail.LastName = tCMF.LastName
                    End If
                    CaseDetail.DateOfBirth = tCMF.DateOfBirth
                    CaseDetail.MustAppear = tCMF.MustAppear
                    CaseDetail.CourtDate = tCMF.CourtDate
                    CaseDetail.ViolationDate = tCMF.ViolationDate
                    If tCMF.Charge IsNot Nothing Then
                        If tCMF.Charge.Trim.Length = 0 Then
                            CaseDetail.Charge = "NA"
                            CaseDetail.Code = "NA"
                        Else
                            CaseDetail.Charge = tCMF.Charge
                            CaseDetail.Code = tCMF.Code
                        End If
                    End If
                    If tCMF.CaseNumber IsNot Nothing Then
                        CaseDetail.CaseNumber = tCMF.CaseNumber
                    End If
                    If tCMF.CitationNumber IsNot Nothing Then
                        CaseDetail.CitationNumber = tCMF.CitationNumber
                    End If
                    Exit For
                End If
            Next

            paySubmit.CaseDetails.Add(CaseDetail)

            Dim retval As ReturnPaymentAndCalcFeeStatus = ProcessCreditCardPayment(ch, paySubmit)

            result = retval.Success

            ' The error text makes gPayment.Processed non-empty. On a later run,
            ' ProcessCreditCardPayments then looks the existing record up by RealPaymentID
            ' instead of creating and saving a second one.
            If result = False Then
                tPayment.Processed = "Error Processing Charge" & Environment.NewLine &
                                    "Error: " & retval.ErrorMessage
                sb.Append(tPayment.Processed & Chr(10))
                sb.Append("If any charges were successful then some action will need to be taken.")
                Return result
            End If

            ' The Save runs before CardName, CardNumberLast4, CardType and ReferenceNumber are
            ' set. Those fields reach the database only through a later Save, such as the one
            ' the caller makes for a newly created record or after a successful charge.
            With TransPayment
                .Processed = True
                .eStatus = eTransactionStatus.OK
                .CreditCardFee = retval.Amount
                .Save()
                .CardName = retval.CardName
                ' CardNumberLast4 is set only when at least four digits come back. It is
                ' stored as "XXXX" followed by those digits.
                If (Not String.IsNullOrEmpty(retval.CardLast4Digits)) AndAlso retval.CardLast4Digits.Length >= 4 Then
                    .CardNumberLast4 = String.Format("XXXX{0}", retval.CardLast4Digits)
                End If
                .CardType = retval.CardType
                ' Card type, masked number and authorization code are prefixed to the existing
                ' reference. For example: "~VISA XXXX1234~ Authorization Code:A1  " followed
                ' by the old reference.
                .ReferenceNumber = String.Format("~{0} {1}~ Authorization Code:{2}  {3}", .CardType, .CardNumberLast4, retval.AuthorizationCode, .ReferenceNumber)
            End With

            ' "True" marks the payment as processed, which later runs check through the
            ' non-empty Processed.
            tPayment.Processed = "True"
            ' The returned digits are left-padded with '*' to 16 characters, so "1234" becomes
            ' "************1234".
            sb.Append(TransPayment.PaymentInfo.CardType & " (" &
                If(Not String.IsNullOrEmpty(retval.CardLast4Digits), retval.CardLast4Digits.PadLeft(16, Convert.ToChar("*")), String.Empty) & ")  charge for $" &
                Format(TransPayment.PaymentAmount, "N") & " " & "was successful." & Chr(10))
        End Using

        Return result
    End Function

    Public Function ProcessCreditCardPayments(ByVal pcase As cCase) As System.Text.StringBuilder
        Dim chargeSB As System.Text.StringBuilder = Nothing

        'NOTE:  If the first call returned successfully then do not attempt the second call
        If NumberCreditCardPayments > 0 Then chargeSB = ProcessCreditCardPayments(pcase, True)
        ' Any text from the credit pass stops the call here before any e-check payment is
        ' charged. That includes success messages as well as errors. The result is never
        ' Nothing.
        If chargeSB IsNot Nothing AndAlso chargeSB.Length > 0 Then
            Return chargeSB
        End If

        If NumberECheckPayments > 0 Then chargeSB = ProcessCreditCardPayments(pcase, False)
        If chargeSB Is Nothing Then chargeSB = New System.Text.StringBuilder

        Return chargeSB
    End Function

    Public Function ProcessCreditCardPayments(ByVal pcase As cCase, ByVal credit As Boolean) As System.Text.StringBuilder
        Dim tPayment As cTransactionPayment = Nothing
        Dim chargeSB As New System.Text.StringBuilder

        Dim paycategory As String = "" ' credit card or e-check

        If credit Then
            paycategory = "CREDIT"
        Else
            paycategory = "ECHECK"
        End If

        For Each tp As cTransactionPayment In Me.TempTransactionPayments
            ' if this is checked payment, ignore credit card processing
            If String.Compare(tp.PaymentType.PaymentCategory, paycategory, True) = 0 Then

                tPayment = tp
                Me.eStatus = eTransactionStatus.FAILED  ' Patch to Mark cTransaction as failed if we get an exception during credit processing - will be marked successful at the end of update call
                Me.Save()

                Dim bResult As Boolean = False
                If tPayment.Processed = False Then
                    bResult = False

                    Dim Amt As Decimal = 0.0
                    Amt = tp.PaymentAmount

                    bResult = PayWithCreditCardProvider(pcase, tPayment, chargeSB, credit, Amt)
                    ' Unlike the master-financial overload, the record is saved after every
                    ' attempt, whether it succeeded or failed.
                    tPayment.Save()

                    ' Stops at the first failed charge. Later payments of this category stay
                    ' unprocessed, and earlier successful ones are already saved.
                    If bResult = False Then
                        ' error on processing
                        ' chargeSB will hold message
                        Return chargeSB
                    End If
                End If
            End If
        Next

        Return chargeSB
    End Function

    Private Sub RaiseGoToPaymentSiteEvent(ByVal url As String)
        RaiseEvent GoToPaymentWebsite(url)
    End Sub

    Private Sub RaisePaymentConfirmedEvent()
        RaiseEvent PaymentConfirmed()
    End Sub

    Private Function ProcessCreditCardPayment(ByVal ch As IBMCreditCardProvider,
                                              ByVal paySubmit As PaySubmission) As ReturnPaymentAndCalcFeeStatus
        Dim retval As ReturnPaymentAndCalcFeeStatus = Nothing
        Dim pmtProvider As PioneerPaymentsLib.PioneerPaymentsProvider = Nothing

        Try
            ' Only this provider raises website and confirmation events. The handlers are
            ' attached only for the length of the charge and are removed in Finally, even when
            ' the charge throws.
            If TypeOf ch Is PioneerPaymentsLib.PioneerPaymentsProvider Then
                pmtProvider = ch
                AddHandler pmtProvider.GoToPaymentWebsite, AddressOf RaiseGoToPaymentSiteEvent
                AddHandler pmtProvider.PaymentConfirmed, AddressOf RaisePaymentConfirmedEvent
                ' While the charge runs, a CancelPaymentConfirmationWait raised by this object
                ' is forwarded to the provider. Outside that window no handler from this
                ' method is attached.
                AddHandler CancelPaymentConfirmationWait, AddressOf pmtProvider.CancelPaymentConfirmationWait
            End If

            retval = ch.PayCasesAndCalcFee(paySubmit)
        Catch ex As Exception
            ' Any exception from the provider becomes a status object carrying the full
            ' exception text. Callers therefore read a result and never see the exception.
            retval = New ReturnPaymentAndCalcFeeStatus
            With retval
                .ErrMsg = ex.ToString
                .Err = True
            End With
        Finally
            If pmtProvider IsNot Nothing Then
                RemoveHandler pmtProvider.GoToPaymentWebsite, AddressOf RaiseGoToPaymentSiteEvent
                RemoveHandler pmtProvider.PaymentConfirmed, AddressOf RaisePaymentConfirmedEvent
                RemoveHandler CancelPaymentConfirmationWait, AddressOf pmtProvider.CancelPaymentConfirmationWait
            End If
        End Try

        Return retval
    End Function

    Private Function PayWithCreditCardProvider(ByVal pcase As cCase, _
                                       ByVal TransPayment As cTransactionPayment,
                                       ByVal sb As System.Text.StringBuilder,
                                       ByVal creditcard As Boolean,
                                       ByVal amountToPay As Decimal) As Boolean
        Dim result As Boolean = False

        Using ch As IBMCreditCardProvider = GetPaymentProvider(creditcard, TransPayment)

            'Process credit card
            Dim paySubmit As New PaySubmission

            paySubmit.Pay.LastName = TransPayment.PaymentInfo.BillToLastName.Trim
            paySubmit.Pay.FirstName = TransPayment.PaymentInfo.BillToFirstName.Trim
            paySubmit.Pay.PaidName = TransPayment.PaymentInfo.BillToFirstName.Trim & " " & TransPayment.PaymentInfo.BillToLastName.Trim
            paySubmit.Pay.CardType = TransPayment.PaymentInfo.CardType
            paySubmit.Pay.CardNum = TransPayment.PaymentInfo.CardNumber
            paySubmit.Pay.ExpMonth = TransPayment.PaymentInfo.ExpiriationMonth
            paySubmit.Pay.ExpYear = TransPayment.PaymentInfo.ExpiriationYear
            paySubmit.Pay.PayAmount = CDbl(amountToPay)
            paySubmit.Pay.CVVCode = TransPayment.PaymentInfo.CVV.ToString
            paySubmit.Pay.AddressZip = TransPayment.PaymentInfo.ZipCode

            paySubmit.Pay.ReceiptNumber = TransactionID.ToString
            paySubmit.Pay.RoutingNumber = TransPayment.PaymentInfo.RoutingNumber
            paySubmit.Pay.AccountNumber = TransPayment.PaymentInfo.AccountNumber
            paySubmit.Pay.CheckNumber = TransPayment.PaymentInfo.CheckNumber

            paySubmit.Pay.Email = ""
            paySubmit.Pay.AddressStreet = Address1
            paySubmit.Pay.AddressCity = City
            paySubmit.Pay.AddressState = State
            If paySubmit.Pay.AddressZip.Trim.Length = 0 Then
                paySubmit.Pay.AddressZip = Zip
            End If

            If creditcard Then
                paySubmit.Pay.PaymentType = "CREDIT"
            Else
                paySubmit.Pay.PaymentType = "ECHECK"
                paySubmit.Pay.CheckName = TransPayment.PaymentInfo.ECheckName
                paySubmit.Pay.PaidName = Me.TransactionName
            End If

            ' A Nothing case sends the charge with no case details at all.
            Dim CaseDetail As CaseDetail = Nothing
            If pcase IsNot Nothing Then
                CaseDetail = New CaseDetail

                pcase.SetCaseDetails(CaseDetail)
                ' Set after SetCaseDetails, so the transaction's payment location overrides
                ' any value it filled in.
                CaseDetail.PaymentLocation = Me.PaymentLocation

                paySubmit.CaseDetails.Add(CaseDetail)
            End If

            Dim retval As ReturnPaymentAndCalcFeeStatus = ProcessCreditCardPayment(ch, paySubmit)

            result = retval.Success

            ' On failure only the message is written. TransPayment keeps its processed flag
            ' and status unchanged.
            If result = False Then
                sb.Append("Error Processing Charge" & Environment.NewLine &
                "Error: " & retval.ErrorMessage & Chr(10))
                sb.Append("If any charges were successful then some action will need to be taken.")
                Return result
            End If

            With TransPayment
                .Processed = True
                .eStatus = eTransactionStatus.OK
                .CreditCardFee = retval.Amount

                ' The card fields below are set after this Save. The calling overload saves
                ' TransPayment again after return, whether the charge succeeded or failed, and
                ' that is what stores them.
                .Save()

                .CardName = retval.CardName
                If (Not String.IsNullOrEmpty(retval.CardLast4Digits)) AndAlso retval.CardLast4Digits.Length >= 4 Then
                    .CardNumberLast4 = String.Format("XXXX{0}", retval.CardLast4Digits)
                End If
                .CardType = retval.CardType
                .ReferenceNumber = String.Format("~{0} {1}~ Authorization Code:{2}  {3}", .CardType, .CardNumberLast4, retval.AuthorizationCode, .ReferenceNumber)
            End With

            sb.Append(TransPayment.PaymentInfo.CardType & " (" &
                If(Not String.IsNullOrEmpty(retval.CardLast4Digits), retval.CardLast4Digits.PadLeft(16, Convert.ToChar("*")), String.Empty) & ")  charge for $" &
                Format(TransPayment.PaymentAmount, "N") & " " & "was successful." & Chr(10))


        End Using
        Return result

    End Function

    ''' <summary>
    ''' Returns an instance of the ICreditCardProvider for the input code
    ''' </summary>
    ''' <param name="creditCard">Determines if this is a credit card transaction
    ''' or check transaction</param>
    ''' <returns>Instance of the ICreditCardProvider interface</returns>
    ''' <remarks></remarks>
    Public Function GetPaymentProvider(ByVal creditCard As Boolean, payment As cTransactionPayment) As IBMCreditCardProvider
        If creditCard Then
            Return GetCreditCardProvider(payment)
        Else
            Return GetECheckProvider(payment)
        End If
    End Function

#Region " Credit Card Payments "

    Private Function GetCreditCardProvider(payment As cTransactionPayment) As IBMCreditCardProvider
        ' A setting containing ";" is taken as a type to instantiate directly, and the payment
        ' type's own provider is ignored. A Nothing setting counts as empty.
        If If(GlobalClass.Settings.CreditCardProvider, "").Trim.IndexOf(";") > -1 Then
            Return CType(cGlobal.CreateNewInstance(GlobalClass.Settings.CreditCardProvider.Trim), IBMCreditCardProvider)
        Else
            Dim providerType As String = String.Empty
            Dim provider As cPaymentProvider = Nothing

            ' The payment type's provider is used only when both the type and its provider are
            ' known. Otherwise the setting string is passed as the provider type, with no
            ' provider record.
            If payment.PaymentTypeID > 0 _
            AndAlso GlobalClass.PaymentTypes.Contains(payment.PaymentTypeID) _
            AndAlso GlobalClass.PaymentProviders.Contains(GlobalClass.PaymentTypes(payment.PaymentTypeID).PaymentProviderID) Then
                provider = GlobalClass.PaymentProviders(GlobalClass.PaymentTypes(payment.PaymentTypeID).PaymentProviderID)
                providerType = provider.ProviderType
            Else
                providerType = If(GlobalClass.Settings.CreditCardProvider, "")
            End If

            Return GetCreditCardProvider(providerType, provider)
        End If
    End Function

#End Region

#End Region

#End Region

End Class

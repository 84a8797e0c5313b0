Imports FENRIZA.SharedRemoting
Imports ElvaRo.Conversion
Public Class cPaymentType
	Inherits cBasePaymentType

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)

		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
Public Sub New()
		MyBase.New()
	End Sub

	''' <summary>
	''' Matches on fee type only, not on the fee's ID, so every fee sharing a listed fee type is
	''' payable.
	''' </summary>
	Public Function CanPayFee(pcFee As cFee) As Boolean
		For Each lPTF In Me.PaymentTypeFeeTypes
			'check by feeType, we will already have a ptf for this feetype from one of the courtypefees
			'other fees that are the same feetype will also be payable
			If lPTF.FeeType = CIntFromObj(pcFee.FeeType) Then Return True
		Next
		Return False
	End Function

	''' <summary>
	''' The fee is looked up in GlobalClass.Fees by ID, so the ID must exist there.
	''' </summary>
	Public Function CanPayFee(pcFeeID As Integer) As Boolean
		For Each lPTF In Me.PaymentTypeFeeTypes
			'check by feeType, we will already have a ptf for this feetype from one of the courtypefees
			'other fees that are the same feetype will also be payable
			If lPTF.FeeType = GlobalClass.Fees(pcFeeID).FeeType Then Return True
		Next
		Return False
	End Function

	Public Function PaymentTypeIs(psPaymentType As String) As Boolean
		' Comparison ignores case.
		Return (String.Compare(Me.PaymentType, psPaymentType, True) = 0)
	End Function

	''' <summary>
	''' Builds check account ID -&gt; party ID -&gt; cRefundInfo, where each cRefundInfo
	''' collects amounts per fee ID. Only debit details whose fee is a refund fee are counted.
	''' </summary>
	Public Shared Function RefundCheckAmountsPerCheckAccountID(trans As cTransaction, cashierDate As DateTime) As Dictionary(Of Integer, Dictionary(Of Integer, cRefundInfo))
		Dim glbl = trans.GlobalClass
		'Dictionary with Key of CheckAccountID, Value of a second dictionary which has a key of PartyID, and a value of another dictionary - the key of which is FeeID, the value of which is the amount to be refunded. 

		Dim checkAccountPartyFeeDict As New Dictionary(Of Integer, Dictionary(Of Integer, cRefundInfo))
		Dim transactionPaymentID As Integer = 0
		Dim paymentTypeID As Integer = 0
		Dim refundCheckAccountID As Integer = 0
		Dim partyID As Integer = 0
		Dim feeID As Integer = 0
		Dim amount As Decimal = 0.0
		Dim refundInfo As cRefundInfo = Nothing
		For Each td As cTransactionDetail In trans.TransactionDetails
			If td.eEntryType = eEntryType.REVERSE Then
				If glbl.PaymentTypes.IsRefundFeeID(td.FeeID) Then
					'We store single GL records when issuing a refund rather than debit-credit pairs 
					For Each GLD As cGLDetail In td.GLDetails
						' Counts only credit GL rows on the given cashier date that are posted
						' to the disbursement's master GL or its transfer master GL.
						If GLD.CashierDate = cashierDate AndAlso GLD.NormalEntry = eNormalEntry.CREDIT AndAlso (GLD.MasterGLID = td.Fee.FeeDisbursements(GLD.FeeDisbursementID).MasterGLID OrElse GLD.MasterGLID = td.Fee.FeeDisbursements(GLD.FeeDisbursementID).TransferMasterGLID) Then
							transactionPaymentID = GLD.TransactionPaymentID
							If trans.TransactionPayments.Contains(transactionPaymentID) Then
								paymentTypeID = trans.TransactionPayments(transactionPaymentID).PaymentTypeID
							Else
								' maybe use the first one
								If trans.TransactionPayments.Count > 0 Then paymentTypeID = trans.TransactionPayments.Items(0).PaymentTypeID
							End If
							' Zero means this payment type has no refund check account
							' assigned.
							refundCheckAccountID = glbl.PaymentTypes(paymentTypeID).RefundCheckAccountID
							If refundCheckAccountID = 0 Then
								'we may have a case where this has not been assigned a refundcheckaccount, but we can find that fee's checkaccountid anyway
								If glbl.CheckAccounts.Where(Function(x) x.FeeID = td.FeeID).FirstOrDefault IsNot Nothing Then refundCheckAccountID = glbl.CheckAccounts.Where(Function(x) x.FeeID = td.FeeID).FirstOrDefault.CheckAccountID
							End If

							If refundCheckAccountID > 0 Then
								'We currently have a possibility where a payment was voided on a different day, and today's refund request match up
								'With the paymentdetails of this printing.

								If checkAccountPartyFeeDict.ContainsKey(refundCheckAccountID) = False Then
									checkAccountPartyFeeDict.Add(refundCheckAccountID, New Dictionary(Of Integer, cRefundInfo))
								End If
								' Details without RefundInfo are grouped under party 0 with a
								' new cRefundInfo.
								If td.RefundInfo IsNot Nothing Then
									partyID = td.RefundInfo.PartyID
									refundInfo = td.RefundInfo
								Else
									partyID = 0
									refundInfo = New cRefundInfo
									refundInfo.PartyID = 0
								End If
								' The first cRefundInfo stored for a party is kept; later
								' details for that party add their amounts to it.
								If checkAccountPartyFeeDict(refundCheckAccountID).ContainsKey(partyID) = False Then checkAccountPartyFeeDict(refundCheckAccountID).Add(partyID, refundInfo)
								feeID = td.FeeID
								'Amount is credit amount typically, BUT we may be issuing a refund in addition to a disbursement which will decrease the
								'credit, so account for that by subtracting the debits.

								amount = GLD.CreditAmount - GLD.DebitAmount
								' Net amount per GL row, e.g. credit 50.00 and debit 10.00 add
								' 40.00 for this fee.
								checkAccountPartyFeeDict(refundCheckAccountID)(partyID).AddAmount(feeID, amount)
							Else
								' Rows with no check account are logged and left out of the
								' result instead of stopping the loop.
								glbl.LogMessage(String.Format("TransactionDetail {0} is a refund fee but has no corresponding checkaccount (from cPaymentType.RefundCheckAmountsPerCheckAccountID)", td.TransactionDetailID), Nothing, TraceEventType.Error, False)
							End If
						End If
					Next
				End If
			End If
		Next
		glbl = Nothing
		Return checkAccountPartyFeeDict
	End Function
End Class

' Represents a cashier's closeout for one day. It gathers that cashier's unreconciled payments for
' the closeout date, optionally limited to one payment location. From them it computes system cash
' and check totals and derives the over/short against the counted totals. Reconcile and
' Unreconcile set or clear the cashier or supervisor flags, and the cashier path stamps or clears
' CloseoutID on every loaded payment. Both load methods run SetSystemPayments before
' UpdateOverShort, because over/short depends on the system totals.
Imports FENRIZA.SharedRemoting

<System.ComponentModel.Description("(tblCloseout table has no MS_Description Extended Property) - Individual Row Class for the tblCloseout Table")>
Public Class cCloseout
	Inherits cBaseCloseout

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.new(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
	Public Sub New()
		'this is here to make the default constructor hidden so it can't be used
	End Sub
	''' <summary>
	''' Returns Nothing when CashierByUserID is zero or negative. Otherwise it looks the clerk up by
	''' ID in the global PartyClerks list.
	''' </summary>
	Public ReadOnly Property Cashier() As cParty
		Get
			If CashierByUserID > 0 Then
				Return GlobalClass.PartyClerks.Item(CashierByUserID)
			Else
				Return Nothing
			End If
		End Get
	End Property

	Public Sub LoadUnreconciledPayments()
        ' Matches payments already tied to this closeout (when it has an ID) plus this cashier's
        ' payments with no closeout and an IncludeInCloseout payment type. Those payments must
        ' have a CashierDate from midnight of CloseoutDate up to, but not including, midnight of
        ' the next day.
        TransactionPayments.Load("SELECT * FROM tblTransactionPayment WITH (NOLOCK) WHERE " &
                                 IIf(CloseoutID > 0, "CloseoutID=" & CloseoutID.ToString() & " OR ", "").ToString & "(CashierByUserID=" & CashierByUserID.ToString & " AND CashierDate>='" & CloseoutDate.ToString("MM/dd/yyyy") & "' AND CashierDate<'" & CloseoutDate.AddDays(1).ToString("MM/dd/yyyy") & "' AND CloseoutID=0 AND PaymentTypeID IN (SELECT PaymentTypeID FROM tblPaymentType WITH (NOLOCK) WHERE IncludeInCloseout=1))")
		' System totals are recomputed from the newly loaded payments, and over/short is computed
		' afterward because it reads those totals.
		SetSystemPayments()
		UpdateOverShort()
	End Sub
	Public Sub LoadUnreconciledPaymentsByPayLoc(ByVal payloc As String)
		' Uses the same filter as LoadUnreconciledPayments, joined to tblTransaction on
		' TransactionID and restricted to one PaymentLocation.
		Dim lDBCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand("SELECT * FROM tblTransactionPayment A WITH (NOLOCK) INNER JOIN tblTransaction T WITH (NOLOCK) ON A.TransactionID = T.TransactionID  WHERE " &
									 IIf(CloseoutID > 0, "A.CloseoutID=" & CloseoutID.ToString() & " OR ", "").ToString & "(A.CashierByUserID=" & CashierByUserID.ToString & " AND A.CashierDate>='" & CloseoutDate.ToString("MM/dd/yyyy") & "' AND A.CashierDate<'" & CloseoutDate.AddDays(1).ToString("MM/dd/yyyy") & "' AND A.CloseoutID=0 AND A.PaymentTypeID IN (SELECT PaymentTypeID FROM tblPaymentType WITH (NOLOCK) WHERE IncludeInCloseout=1) AND T.PaymentLocation = @PaymentLocation )")
		Try
			' A Nothing location becomes an empty string, so it matches only transactions whose
			' location is blank.
			lDBCmd.Parameters.Add(MyBase._DB.Param("@PaymentLocation", If(payloc, "")))
			TransactionPayments.Load(lDBCmd)
		Finally
			lDBCmd.Dispose()
		End Try
		SetSystemPayments()
		UpdateOverShort()
	End Sub
	Public Sub Reconcile(ByVal pbSupervisorCloseout As Boolean)
		' The closeout is saved before the payments below are stamped with its CloseoutID.
		Save()

		If pbSupervisorCloseout Then
			SupervisorReconciled = True
			SupervisorReconciledDate = MyBase._DB.GetCurrentDateTime
			SupervisorUserID = MyBase._DB.CurrentUser.PartyID
		Else
			CashierReconciled = True
			CashierReconciledDate = MyBase._DB.GetCurrentDateTime
			' Stamping each payment with this CloseoutID removes it from the CloseoutID=0 pool
			' that later loads for other closeouts select from.
			For Each lTransPayment As cTransactionPayment In TransactionPayments
				lTransPayment.CloseoutID = CloseoutID
				lTransPayment.Save()
			Next
		End If

	End Sub
	Public Sub RefreshReconciledFields()
		If CloseoutID > 0 Then
			' Reads a fresh copy of the stored row and copies only the reconciliation and comment
			' fields into the backing fields. Totals and loaded payments are left as they are.
			Dim oCO As New cCloseout(_DB_, _GlobalClass)
			oCO.Load(CloseoutID)
			_CashierByUserID = oCO._CashierByUserID
			_CashierComments = oCO.CashierComments
			_CashierReconciled = oCO.CashierReconciled
			_CashierReconciledDate = oCO.CashierReconciledDate
			_SupervisorComments = oCO.SupervisorComments
			_SupervisorReconciled = oCO.SupervisorReconciled
			_SupervisorReconciledDate = oCO.SupervisorReconciledDate
			_SupervisorUserID = oCO.SupervisorUserID
			oCO.Dispose()
			oCO = Nothing
		End If
	End Sub
	Public Sub Unreconcile(ByVal pbSupervisorCloseout As Boolean)

		If pbSupervisorCloseout Then
			SupervisorReconciled = False
			SupervisorReconciledDate = Nothing
			SupervisorUserID = 0
		Else
			CashierReconciled = False
			CashierReconciledDate = Nothing
			'now save the payments
			For Each lTransPayment As cTransactionPayment In TransactionPayments
				' Resetting CloseoutID to 0 returns each payment to the unreconciled pool that the
				' load queries match.
				lTransPayment.CloseoutID = 0
				lTransPayment.Save()
			Next
		End If
	End Sub
	Public Sub SetSystemPayments()

		' Once either the cashier or the supervisor has reconciled, the system totals are frozen.
		If CashierReconciled OrElse SupervisorReconciled Then Return
		Dim lFENRIZA As cPaymentType = Nothing
		Dim lCash As Decimal = 0
		Dim lcheck As Decimal = 0

		For Each oTransPayment As cTransactionPayment In TransactionPayments
			' A VoidDate of MinValue means the payment is not voided. A payment voided on a day
			' other than the closeout date is still counted.
			If (oTransPayment.VoidDate > Date.MinValue) AndAlso (oTransPayment.VoidDate.Date = CloseoutDate.Date) Then
				'skip if a payment was entered and then voided on the same Date as the closeout.
			Else
				' Payment types missing from the global list are ignored, and only the CASH and
				' CHECK categories contribute.
				If GlobalClass.PaymentTypes.Contains(oTransPayment.PaymentTypeID) Then
					lFENRIZA = GlobalClass.PaymentTypes.Item(oTransPayment.PaymentTypeID)
					If lFENRIZA.PaymentCategory = "CASH" Then
						lCash += oTransPayment.PaymentAmount
					ElseIf lFENRIZA.PaymentCategory = "CHECK" Then
						lcheck += oTransPayment.PaymentAmount
					End If
				End If
			End If
		Next
		SystemCash = lCash
		SystemChecks = lcheck

	End Sub
	Public Sub UpdateOverShort()
		' A positive value means more was counted than recorded. For example, TotalCash 105
		' against SystemCash 100 gives 5.
		CashOverShort = TotalCash - SystemCash
		ChecksOverShort = TotalChecks - SystemChecks
	End Sub
	Public Function GetPaymentAmountsByPaymentCategory(ByVal psPaymentCategory As String) As Decimal
		Dim lret As Decimal = 0
		For Each oTP As cTransactionPayment In TransactionPayments
			' Counts payments that are not voided or were voided on a later day than their cashier
			' date.
			If oTP.VoidDate = Date.MinValue OrElse oTP.VoidDate.Date > oTP.CashierDate.Date Then
				If oTP.PaymentType.PaymentCategory = psPaymentCategory Then
					lRet += oTP.PaymentAmount
				ElseIf psPaymentCategory = "CREDIT" AndAlso oTP.PaymentType.PaymentCategory.StartsWith("CREDIT") Then
					lRet += oTP.PaymentAmount
				ElseIf psPaymentCategory = "OTHER" Then
					Select Case oTP.PaymentType.PaymentCategory
						Case "BOND"
						Case "CASH"
						Case "CHECK"
						Case "CREDIT"
						Case Else
							If Not oTP.PaymentType.PaymentCategory.StartsWith("CREDIT") Then
								lRet += oTP.PaymentAmount
							End If
					End Select
				End If
			End If
		Next
		Return lRet
	End Function

End Class

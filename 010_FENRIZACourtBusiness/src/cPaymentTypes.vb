Imports FENRIZA.SharedRemoting
Public Class cPaymentTypes
	Inherits cBasePaymentTypes

	Public Sub New(pDB As FENRIZADataBase, pGlobal As cGlobal)

		MyBase.New(pDB, pGlobal)
	End Sub

	<Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead.", True)> _
Public Sub New()
		MyBase.New()
	End Sub




	''' <summary>
	''' True when any payment type here names the fee as its refund or overage fee; otherwise
	''' the court type fee lists decide. IDs of zero or below always give False.
	''' </summary>
	Public Function IsRefundOrOverageFee(ByVal pFeeID As Integer) As Boolean
		Dim isRefundFee As Boolean = False

		If pFeeID > 0 Then
			'first check if this payment type can make the fee payable, otherwise we have no corresponding refund fee
			For Each lPT As cPaymentType In Me
				If lPT.RefundFeeID = pFeeID OrElse lPT.OverageFeeID = pFeeID Then
					Return True
				End If
			Next

			'if not on the payment type, check this courttypefees for its list of refund and overage fees
			isRefundFee = (GlobalClass.CourtTypeFees.IsRefundFeeID(pFeeID) OrElse GlobalClass.CourtTypeFees.IsOverageFeeID(pFeeID))
		End If

		Return isRefundFee
	End Function
	''' <summary>
	''' Same check as the ID overload; a Nothing fee gives False.
	''' </summary>
	Public Function IsRefundOrOverageFee(ByVal pcFee As cFee) As Boolean
		Dim isRefundFee As Boolean = False
		If pcFee Is Nothing = False AndAlso pcFee.FeeID > 0 Then
			'first check if this payment type can make the fee payable, otherwise we have no corresponding refund fee
			For Each lPT As cPaymentType In Me
				If lPT.RefundFeeID = pcFee.FeeID OrElse lPT.OverageFeeID = pcFee.FeeID Then
					Return True
				End If
			Next

			'if not on the payment type, check this courttypefees for its list of refund and overage fees
			isRefundFee = (GlobalClass.CourtTypeFees.IsRefundFeeID(pcFee.FeeID) OrElse GlobalClass.CourtTypeFees.IsOverageFeeID(pcFee.FeeID))
		End If
		Return isRefundFee
	End Function
	''' <summary>
	''' Refund fees only, overage fees are not matched. There is no guard on the ID, so zero is
	''' looked up like any other value.
	''' </summary>
	Public Function IsRefundFeeID(ByVal feeID As Integer) As Boolean
		'first check if this payment tpe can make the fee payable, otherwise we have no corresponding refund fee

		For Each lPt As cPaymentType In Me
			If lPt.RefundFeeID = feeID Then
				Return True
			End If
		Next

		'ok, check gloabal l0ist
		Return GlobalClass.CourtTypeFees.IsRefundFeeID(feeID)
	End Function

	''' <summary>
	''' True when at least one payment type not reserved for application use has NSF enabled; an
	''' empty list gives False.
	''' </summary>
	Public ReadOnly Property IsNSFEnabled As Boolean
		Get
			For Each lPt As cPaymentType In Me
				If lPt.ForApplicationUseOnly = False AndAlso lPt.EnableNSF = True Then
					Return True
				End If
			Next
			'we have no enabled paymetn types
			Return False
		End Get
	End Property

End Class

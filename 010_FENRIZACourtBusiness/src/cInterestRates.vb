' Adds date-based lookups over the loaded interest-rate rows. Each lookup walks the rows in their
' current order and returns the first one whose BeginDate is on or before the date and whose
' EndDate is on or after it. An EndDate of Date.MinValue means open-ended, and overlapping ranges
' resolve by row order.
Imports FENRIZA.Court.BMDL
Imports FENRIZA.Court.BMTypes
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Shared

<Description("(tblInterestRate table has no MS_Description Extended Property) - Collection of cInterestRate objects for tblInterestRate Table")> _
Public Class cInterestRates
	Inherits cBaseInterestRates
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB, pGlobal)
	End Sub
	<Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")> _
	Public Sub New()
		'Do not add any initialization code here, parameterized constructor is used when running on the client
	End Sub
	''' <summary>
	''' Uses the database's current date and falls back to the PaymentPlanInterestRate setting when
	''' no row matches.
	''' </summary>
	Public ReadOnly Property CurrentRate() As Decimal
		Get
			Dim td As Date = _DB.GetCurrentDateTime
			For Each itm As cInterestRate In Me
				If itm.BeginDate <= td AndAlso (td <= itm.EndDate OrElse itm.EndDate = Date.MinValue) Then
					Return itm.InterestRate
				End If
			Next
			Return GlobalClass.Settings.PaymentPlanInterestRate
		End Get
	End Property
	Public Function InterestRateByDate(ByVal pdate As Date) As Decimal
		For Each itm As cInterestRate In Me
			If itm.BeginDate <= pdate AndAlso (pdate <= itm.EndDate OrElse itm.EndDate = Date.MinValue) Then
				Return itm.InterestRate
			End If
		Next
		' No matching row yields 0, not the settings rate that CurrentRate falls back to.
		Return 0D
	End Function
	Public Function InterestRateRecordByDate(ByVal pdate As Date) As cInterestRate
		For Each itm As cInterestRate In Me
			If itm.BeginDate <= pdate AndAlso (pdate <= itm.EndDate OrElse itm.EndDate = Date.MinValue) Then
				Return itm
			End If
		Next
		' Returns Nothing when no row covers the date, so callers must check the result.
		Return Nothing
	End Function
End Class

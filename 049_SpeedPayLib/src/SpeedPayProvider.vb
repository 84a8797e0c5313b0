' Implements the card-provider interface by reading credentials, an endpoint and fee settings from
' a sorted list, and hands each payment to one of two worker classes. The SPEEDPAY_NEXT setting,
' read once in the constructor, decides whether PayCasesAndCalcFee builds a SpeedPayProviderNext
' or a SpeedPayProviderOld from the same settings list. CONVENIENCE_FEE is read as a flat amount
' or, in the shared CalcFee overload, as a tier table that CalcFeeTiered parses.
Imports System.Net
Imports System.Security
Imports System.Security.Cryptography.X509Certificates

Imports BMCreditCardInterface

''' <summary>
''' The provider itself.
''' </summary>
Public Class SpeedPayProvider
	Implements IBMCreditCardProvider

	Private ReadOnly _username As String = String.Empty
	Private ReadOnly _password As String = String.Empty
	Private ReadOnly _endpoint As String = String.Empty
	Private ReadOnly _settings As SortedList(Of String, String)
	Private ReadOnly _next As Boolean = False

	Public Sub New(ByVal username As String, ByVal password As String, ByVal endpoint As String)

		_username = username
		_password = password
		_endpoint = endpoint

	End Sub

	''' <summary>
	''' Missing USERNAME or PASSWORD become empty strings, but ~~Endpoint is read by indexer, so a
	''' list without it throws KeyNotFoundException. SPEEDPAY_NEXT goes through Convert.ToBoolean,
	''' so text other than True or False in any case throws FormatException.
	''' </summary>
	Public Sub New(ByVal settings As SortedList(Of String, String))
		_username = If(settings.ContainsKey("USERNAME"), settings("USERNAME"), "")
		_password = If(settings.ContainsKey("PASSWORD"), settings("PASSWORD"), "")
		_endpoint = settings("~~Endpoint")
		_settings = settings
		_next = If(settings.ContainsKey("SPEEDPAY_NEXT"), Convert.ToBoolean(settings("SPEEDPAY_NEXT")), False)
	End Sub

	''' <summary>
	''' Segments are split on '|' and shaped low-high;fee with inclusive bounds, and the first
	''' segment that contains the amount wins. Example: "0-50;2.5|50.01-100;4" with 75 skips the
	''' first range and returns 4. An amount in no range returns 0, and a segment lacking '-' or ';'
	''' makes Substring throw.
	''' </summary>
	Public Shared Function CalcFeeTiered(ByVal AmountToCheck As Decimal, ByVal PipelinedFineString As String) As Decimal
		Dim FeeValues As String() = Split(PipelinedFineString, "|")
		Dim CaseStr As String = String.Empty
		Dim CaseLow As Decimal = 0
		Dim CaseHi As Decimal = 0

		For i As Integer = 0 To UBound(FeeValues)
			CaseStr = FeeValues(i)
			CaseLow = CDec(CaseStr.Substring(0, CaseStr.IndexOf("-")))
			CaseHi = CDec(CaseStr.Substring(CaseStr.IndexOf("-") + 1, CaseStr.IndexOf(";") - CaseStr.IndexOf("-") - 1))
			If AmountToCheck >= CaseLow AndAlso AmountToCheck <= CaseHi Then
				Return CDec(CaseStr.Substring(CaseStr.IndexOf(";") + 1))
			End If
		Next
		Return 0
	End Function

	Public Function CalcFee(ByVal caseDetails As List(Of CaseDetail)) As ReturnCalcFeeStatus Implements IBMCreditCardProvider.CalcFee
		Dim retCalcFeeStatus As New ReturnCalcFeeStatus

		Try ' Get convenience fee
			Dim convFee As Decimal = -1
			' A value that does not parse as a decimal gives 0 here, with no tier lookup.
			If _settings.ContainsKey("CONVENIENCE_FEE") AndAlso Decimal.TryParse(_settings("CONVENIENCE_FEE"), convFee) Then
				retCalcFeeStatus.Amount = convFee
			Else
				retCalcFeeStatus.Amount = 0.0
			End If
			Return retCalcFeeStatus
		Catch ex As Exception
			retCalcFeeStatus.Err = True
			retCalcFeeStatus.ErrMsg = ex.ToString
			Return retCalcFeeStatus
		End Try
	End Function

	Public Shared Function CalcFee(ByVal amountToPay As Decimal, ByVal settings As SortedList(Of String, String)) As ReturnCalcFeeStatus
		Dim retCalcFeeStatus As New ReturnCalcFeeStatus

		Try ' Get convenience fee
			Dim convFee As Decimal = -1
			If settings.ContainsKey("CONVENIENCE_FEE") Then
				If Decimal.TryParse(settings("CONVENIENCE_FEE"), convFee) Then
					retCalcFeeStatus.Amount = convFee
				Else
					' Text that is not a plain decimal is treated as a tier table, and a malformed
					' table throws into the Catch, which reports it through Err and ErrMsg.
					retCalcFeeStatus.Amount = CalcFeeTiered(amountToPay, settings("CONVENIENCE_FEE"))
				End If
			Else
				retCalcFeeStatus.Amount = 0.0
			End If
			Return retCalcFeeStatus
		Catch ex As Exception
			retCalcFeeStatus.Err = True
			retCalcFeeStatus.ErrMsg = ex.ToString
			Return retCalcFeeStatus
		End Try
	End Function

	Public Function PayCases(ByVal caseDetails As List(Of CaseDetail), ByVal pay As Payment) As ReturnPaymentStatus Implements IBMCreditCardProvider.PayCases
		Return New ReturnPaymentStatus
	End Function

	Public Function PayCasesAndCalcFee(ByVal paysubmit As PaySubmission) As ReturnPaymentAndCalcFeeStatus Implements IBMCreditCardProvider.PayCasesAndCalcFee
		If _next Then
			Dim p As New SpeedPayProviderNext(_settings)
			Return p.PayCasesAndCalcFee(paysubmit)
		Else
			Dim p As New SpeedPayProviderOld(_settings)
			Return p.PayCasesAndCalcFee(paysubmit)
		End If
	End Function

	Protected Overridable Sub Dispose(ByVal disposing As Boolean)
	End Sub

	Public Sub Dispose() Implements IBMCreditCardProvider.Dispose
	End Sub
End Class

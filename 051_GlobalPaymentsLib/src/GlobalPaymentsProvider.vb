Imports System.Net
Imports BMCreditCardInterface
''' <summary>
''' Implements IBMCreditCardProvider so that every operation returns a status object. When an
''' exception occurs, that object is returned with Err set to True and ErrMsg holding the exception
''' text, so callers check Err instead of catching.
''' </summary>
Public Class GlobalPaymentsProvider
    Implements IBMCreditCardProvider

    Private _username As String = String.Empty
    Private _password As String = String.Empty
    Private _endpoint As String = String.Empty
    ''' <summary>
    ''' Makes the body of Dispose(Boolean) run at most once per instance.
    ''' </summary>
    Private disposedValue As Boolean = False

    ''' <summary>
    ''' Keeps the three values exactly as given, without checking for Nothing or empty strings.
    ''' </summary>
    Public Sub New(ByVal username As String, ByVal password As String, ByVal endpoint As String)
        _username = username
        _password = password
        _endpoint = endpoint
    End Sub

    ''' <summary>
    ''' Reports a fee of 0 for any case list, including Nothing or an empty list, because the list
    ''' is never read.
    ''' </summary>
    Public Function CalcFee(ByVal caseDetails As System.Collections.Generic.List(Of BMCreditCardInterface.CaseDetail)) As BMCreditCardInterface.ReturnCalcFeeStatus Implements BMCreditCardInterface.IBMCreditCardProvider.CalcFee
        Dim ret As New ReturnCalcFeeStatus()
        Try
            ret.Amount = 0
            Return ret
        Catch ex As Exception
            ret.Err = True
            ret.ErrMsg = ex.ToString()
            Return ret
        End Try
    End Function

    ''' <summary>
    ''' Reports an authorization success with an empty invoice and message. It also masks the
    ''' payment number and records the case details as XML.
    ''' </summary>
    Public Function PayCases(ByVal caseDetails As System.Collections.Generic.List(Of BMCreditCardInterface.CaseDetail), ByVal pay As BMCreditCardInterface.Payment) As BMCreditCardInterface.ReturnPaymentStatus Implements BMCreditCardInterface.IBMCreditCardProvider.PayCases
        Dim ret As New ReturnPaymentStatus()
        Try
            ret.AuthorizationInvoice = ""

            ret.AuthorizationMessage = ""
            ret.AuthorizationSuccess = True
            ' Trimming and lowercasing mean " Credit " selects the card path. A Nothing
            ' PaymentType becomes "" and falls through to the account path.
            If (If(pay.PaymentType, "").Trim().ToLower() = "credit") Then
                ' Keeps only the last four characters. For example, "4111111111111111" has length
                ' 16, and Substring(12) gives "1111". A shorter value such as "123" is kept whole,
                ' and Nothing becomes "".
                If pay.CardNum IsNot Nothing AndAlso pay.CardNum.Length >= 4 Then
                    ret.CardLast4Digits = pay.CardNum.Substring(pay.CardNum.Length - 4)
                Else
                    ret.CardLast4Digits = If(pay.CardNum, "")
                End If
            Else
                ' Non-credit payments apply the same four-character rule to AccountNumber.
                If pay.AccountNumber IsNot Nothing AndAlso pay.AccountNumber.Length >= 4 Then
                    ret.CardLast4Digits = pay.AccountNumber.Substring(pay.AccountNumber.Length - 4)
                Else
                    ret.CardLast4Digits = If(pay.AccountNumber, "")
                End If
            End If

            ret.CardName = pay.PaidName
            ret.CardType = pay.CardType
            ' Here the XML holds only the serialized case list, not the payment fields.
            ret.TransactionXML = BMCreditCardInterface.Serializer.SerializeResponse(caseDetails, GetType(List(Of BMCreditCardInterface.CaseDetail)))
            Return ret
        Catch ex As Exception
            ret.Err = True
            ret.ErrMsg = ex.ToString()
            Return ret
        End Try
    End Function

    ''' <summary>
    ''' Combines the fee result (always 0) with the PayCases authorization fields. If paysubmit or
    ''' its Pay is Nothing, the resulting NullReferenceException is caught and returned through Err.
    ''' </summary>
    Public Function PayCasesAndCalcFee(ByVal paysubmit As BMCreditCardInterface.PaySubmission) As BMCreditCardInterface.ReturnPaymentAndCalcFeeStatus Implements BMCreditCardInterface.IBMCreditCardProvider.PayCasesAndCalcFee
        Dim ret As New ReturnPaymentAndCalcFeeStatus()
        Try
            Dim amount As Double = 0
            amount = 0
            ret.Amount = amount
            ret.AuthorizationInvoice = ""

            ret.AuthorizationMessage = ""
            ret.AuthorizationSuccess = True
            ' Uses the same type test and last-four masking as PayCases.
            If (If(paysubmit.Pay.PaymentType, "").Trim().ToLower() = "credit") Then
                If paysubmit.Pay.CardNum IsNot Nothing AndAlso paysubmit.Pay.CardNum.Length >= 4 Then
                    ret.CardLast4Digits = paysubmit.Pay.CardNum.Substring(paysubmit.Pay.CardNum.Length - 4)
                Else
                    ret.CardLast4Digits = If(paysubmit.Pay.CardNum, "")
                End If
            Else
                If paysubmit.Pay.AccountNumber IsNot Nothing AndAlso paysubmit.Pay.AccountNumber.Length >= 4 Then
                    ret.CardLast4Digits = paysubmit.Pay.AccountNumber.Substring(paysubmit.Pay.AccountNumber.Length - 4)
                Else
                    ret.CardLast4Digits = If(paysubmit.Pay.AccountNumber, "")
                End If

            End If

            ret.CardName = paysubmit.Pay.PaidName
            ret.CardType = paysubmit.Pay.CardType
            ' Unlike PayCases, the XML here covers the whole submission through its ToXML method.
            ret.TransactionXML = paysubmit.ToXML()
            Return ret
        Catch ex As Exception
            ret.Err = True
            ret.ErrMsg = ex.ToString()
            Return ret
        End Try
    End Function

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' There are no managed resources to release, so only the flag changes.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Skips finalization because cleanup has already run through Dispose(True).
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

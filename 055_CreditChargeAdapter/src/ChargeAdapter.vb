' Adapts the provider interface to a Charge object that is built once in the constructor and
' reused by every payment call. Each payment call fills one transaction from the payment fields,
' adds the receipt number, runs the charge and then copies the response into a result object. Any
' exception is caught and returned as Err plus ErrMsg rather than thrown, so callers must check
' Err. The instance owns the Charge and disposes it.
Imports System.Net
Imports BMCreditCardInterface
Imports FENRIZA.CreditCharge.Business
Imports FENRIZA.CreditCharge.Common.Enums

Public Class ChargeAdapter : Implements IBMCreditCardProvider


    Private _username As String = String.Empty
    Private _password As String = String.Empty
    Private _endpoint As String = String.Empty


    Private _charge As FENRIZA.CreditCharge.Business.Charge

#Region " IDisposable "
    ''' <summary>
    ''' Makes Dispose idempotent, so _charge is disposed at most once however many times Dispose is
    ''' called.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                _charge.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub


#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region


    ''' <summary>
    ''' Constructor
    ''' </summary>
    ''' <param name="username"></param>
    ''' <param name="password"></param>
    ''' <param name="endpoint"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal username As String, ByVal password As String, ByVal endpoint As String)

        ' Replaces the process-wide protocol setting, not just this instance's, and runs before
        ' the Charge is built so its connections use TLS 1.2.
        ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        _username = username
        _password = password
        _endpoint = endpoint

        _charge = New FENRIZA.CreditCharge.Business.Charge(username, password, endpoint)

    End Sub


    Public Function CalcFee(ByVal caseDetails As System.Collections.Generic.List(Of BMCreditCardInterface.CaseDetail)) As BMCreditCardInterface.ReturnCalcFeeStatus Implements BMCreditCardInterface.IBMCreditCardProvider.CalcFee

        ' Reports a fee of zero for any input, including an empty or null list, because the list
        ' is never read.
        Dim res As New ReturnCalcFeeStatus

        Try

            res.Amount = 0.0
            Return res

        Catch ex As Exception
            res.Err = True
            res.ErrMsg = ex.ToString
            Return res
        End Try

    End Function

    Public Function PayCases(ByVal caseDetails As System.Collections.Generic.List(Of BMCreditCardInterface.CaseDetail), ByVal pay As BMCreditCardInterface.Payment) As BMCreditCardInterface.ReturnPaymentStatus Implements BMCreditCardInterface.IBMCreditCardProvider.PayCases

        Dim res As New ReturnPaymentStatus

        Try


            ' The transaction must exist before AddAdditionalInfo and Charge are called, and the
            ' card type is converted by a direct cast from the payment's value.
            _charge.CreateTransaction(pay.LastName,
                                      pay.FirstName,
                                      CType(pay.CardType, FENRIZA.CreditCharge.Common.Enums.eCardType),
                                      pay.CardNum,
                                      pay.ExpMonth,
                                      pay.ExpYear,
                                      CType(pay.PayAmount, Decimal),
                                      0,
                                      pay.CVVCode,
                                      pay.AddressZip)
            _charge.AddAdditionalInfo("ReceiptNumber", pay.ReceiptNumber)

            ' The authorization code and message are read only after Charge has run, so they come
            ' from this transaction's response.
            res.AuthorizationSuccess = _charge.Charge()
            res.AuthorizationInvoice = _charge.Transaction.TransactionResponse.AuthorizationCode
            res.AuthorizationMessage = _charge.Transaction.TransactionResponse.Message

            ' Keeps only the last four characters, for example "12345678" gives Substring(4),
            ' which is "5678"; a null or shorter number is passed through unchanged.
            If pay.CardNum IsNot Nothing AndAlso pay.CardNum.Length >= 4 Then
                res.CardLast4Digits = pay.CardNum.Substring(pay.CardNum.Length - 4)
            Else
                res.CardLast4Digits = pay.CardNum
            End If

            res.CardName = pay.PaidName
            res.CardType = pay.CardType
            ' Here TransactionXML holds the serialized case list, not the transaction itself as in
            ' PayCasesAndCalcFee.
            res.TransactionXML = BMCreditCardInterface.Serializer.SerializeResponse(caseDetails, GetType(System.Collections.Generic.List(Of BMCreditCardInterface.CaseDetail)))

            Return res

        Catch ex As Exception

            ' Fields set before the failure stay in the result, and ErrMsg includes the full
            ' exception text with its stack trace.
            res.Err = True
            res.ErrMsg = ex.ToString
            Return res

        End Try

    End Function

    Public Function PayCasesAndCalcFee(ByVal paysubmit As BMCreditCardInterface.PaySubmission) As BMCreditCardInterface.ReturnPaymentAndCalcFeeStatus Implements BMCreditCardInterface.IBMCreditCardProvider.PayCasesAndCalcFee

        Dim res As New ReturnPaymentAndCalcFeeStatus

        Try

            ' Unlike PayCases, the card type arrives as text and is parsed by enum name, so an
            ' unknown name throws and is returned as an error.
            _charge.CreateTransaction(paysubmit.Pay.LastName,
                                      paysubmit.Pay.FirstName,
                                      CType([Enum].Parse(GetType(eCardType), paysubmit.Pay.CardType), eCardType),
                                      paysubmit.Pay.CardNum,
                                      paysubmit.Pay.ExpMonth,
                                      paysubmit.Pay.ExpYear,
                                      CType(paysubmit.Pay.PayAmount, Decimal),
                                      0,
                                      paysubmit.Pay.CVVCode,
                                      paysubmit.Pay.AddressZip)
            _charge.AddAdditionalInfo("ReceiptNumber", paysubmit.Pay.ReceiptNumber)

            ' The fee is always reported as zero; nothing else in this method changes Amount.
            res.Amount = 0.0

            res.AuthorizationSuccess = _charge.Charge()
            res.AuthorizationInvoice = _charge.Transaction.TransactionResponse.AuthorizationCode
            res.AuthorizationMessage = _charge.Transaction.TransactionResponse.Message

            If paysubmit.Pay.CardNum IsNot Nothing AndAlso paysubmit.Pay.CardNum.Length >= 4 Then
                res.CardLast4Digits = paysubmit.Pay.CardNum.Substring(paysubmit.Pay.CardNum.Length - 4)
            Else
                res.CardLast4Digits = paysubmit.Pay.CardNum
            End If

            res.CardName = paysubmit.Pay.PaidName
            res.CardType = paysubmit.Pay.CardType

            ' Serializes the charged transaction rather than the case list.
            res.TransactionXML = _charge.Transaction.ToXML()

            Return res

        Catch ex As Exception
            res.Err = True
            res.ErrMsg = ex.ToString
            Return res
        End Try

    End Function


End Class

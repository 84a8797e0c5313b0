Imports BMCreditCardInterface

''' <summary>
''' The "selrovio" provider: keyed card or e-check payments over the selroVio PartnerWebSvcs
''' service, without the card-reader hand-off of selroVioSecureProvider ("ncourtsecure"). The fee
''' and the payment are the service's CalcConvenienceFee and PayCitations calls.
''' </summary>
Public Class selroVioProvider
  Inherits selroVioSecureProvider
  Implements IBMCreditCardProvider

  Public Sub New(ByVal username As String, ByVal password As String, ByVal endpoint As String)
    MyBase.New(username, password, endpoint)
  End Sub

  ''' <summary>
  ''' Asks the service for the fee first and, when that succeeds, pays the cases with the keyed
  ''' payment. A failed fee request stops before any charge.
  ''' </summary>
  Public Shadows Function PayCasesAndCalcFee(ByVal paysubmit As PaySubmission) As ReturnPaymentAndCalcFeeStatus Implements IBMCreditCardProvider.PayCasesAndCalcFee
    Dim ret As New ReturnPaymentAndCalcFeeStatus()
    Dim fee As ReturnCalcFeeStatus = CalcFee(paysubmit.CaseDetails)
    If fee.Err Then
      ret.Err = True
      ret.ErrMsg = fee.ErrMsg
      Return ret
    End If
    Dim paid As ReturnPaymentStatus = PayCases(paysubmit.CaseDetails, paysubmit.Pay)
    ret.Amount = fee.Amount
    ret.AuthorizationInvoice = paid.AuthorizationInvoice
    ret.AuthorizationMessage = paid.AuthorizationMessage
    ret.AuthorizationSuccess = paid.AuthorizationSuccess
    ret.CardLast4Digits = paid.CardLast4Digits
    ret.CardName = paid.CardName
    ret.CardType = paid.CardType
    ret.Err = paid.Err
    ret.ErrMsg = paid.ErrMsg
    If Not paid.Err Then ret.TransactionXML = paysubmit.ToXML()
    Return ret
  End Function
End Class

' Submits a card payment to a SpeedPay SOAP service and reports the result, including the fee the
' service charged. The constructor reads credentials and the endpoint from a settings list and
' keeps that list for the lookups in CreatePayment. PayCasesAndCalcFee builds a client, posts the
' record that CreatePayment assembles, and then fetches the new payment's details to read its fee.
' Each failing stage returns a status with Err set and a message naming that stage. The client is
' closed or aborted on every exit path.
Imports PrivaTia
Imports SpeedPayLib.SpeedpayNext
Imports System.Collections.Generic

Public Class SpeedPayProviderNext
    Private ReadOnly _username As String = String.Empty
    Private ReadOnly _password As String = String.Empty
    Private ReadOnly _endpoint As String = String.Empty

    Private ReadOnly _settings As SortedList(Of String, String)

    Public Sub New(settings As SortedList(Of String, String))
        _username = If(settings.ContainsKey("USERNAME"), settings("USERNAME"), "")
        _password = If(settings.ContainsKey("PASSWORD"), settings("PASSWORD"), "")
        ' The endpoint key is read without a ContainsKey check, so a missing key throws
        ' KeyNotFoundException from the constructor. Username and password instead fall back to
        ' empty strings.
        _endpoint = settings("~~Endpoint")

        _settings = settings
    End Sub

    ''' <summary>
    ''' A new client is built on each call. Transport security mode means the endpoint address must
    ''' use the https scheme.
    ''' </summary>
    Private Function CreateSpeedpayClient() As SpeedpayNext.SpeedpayExtendedServiceSoapClient
        Dim binding As New System.ServiceModel.BasicHttpBinding()
        binding.Security.Mode = System.ServiceModel.BasicHttpSecurityMode.Transport
        Dim endpoint = New System.ServiceModel.EndpointAddress(_endpoint)
        Dim client = New SpeedpayNext.SpeedpayExtendedServiceSoapClient(binding, endpoint)

        Return client
    End Function

    Public Function PayCasesAndCalcFee(paysubmit As PaySubmission) As ReturnPaymentAndCalcFeeStatus
        ' This sets the protocol for every ServicePointManager connection in the process, not only
        ' this one, and it must happen before the request is sent.
        System.Net.ServicePointManager.SecurityProtocol = System.Net.SecurityProtocolType.Tls12

        Dim returnstatus As New ReturnPaymentAndCalcFeeStatus
        Dim client As SpeedpayNext.SpeedpayExtendedServiceSoapClient = Nothing

        Try
            client = CreateSpeedpayClient()

            Dim authInfo As New SpeedpayNext.AuthenticationInformation

            authInfo.username = _username
            authInfo.password = _password

            Dim spresult As New SpeedpayNext.SpeedpayPaymentPostResult
            Dim paymentInsertRecord = CreatePayment(paysubmit)

            ' Send failures get their own catch so the message reads as a communications failure.
            ' On success, the outcome is read from spresult.
            Try
                client.InsertPayment(authInfo, paymentInsertRecord, spresult)
            Catch ex As Exception
                returnstatus.Err = True
                returnstatus.ErrMsg = "Communications Failure:" + ex.Message.ToString
                returnstatus.AuthorizationSuccess = False
                Return returnstatus
            End Try

            ' A payment counts as failed when no paymentId comes back or when any error text is
            ' present, even if a paymentId is also present. When there is error text, it becomes
            ' the message.
            If (String.IsNullOrWhiteSpace(spresult.paymentId) OrElse Not String.IsNullOrWhiteSpace(spresult.errorText)) Then
                returnstatus.Err = True
                returnstatus.ErrMsg = If(String.IsNullOrWhiteSpace(spresult.errorText), "No paymentId received, issue submitting payment to SpeedPay.", spresult.errorText)
                returnstatus.AuthorizationSuccess = False
                Return returnstatus
            End If

            ' By this point SpeedPay has already accepted the payment, so this catch puts the
            ' paymentId in the message. Convert.ToUInt64 throws on a non-numeric paymentId, and
            ' that case also lands in this catch.
            Try
                Dim paymentRecord As New SpeedpayNext.PaymentRecord

                client.GetPaymentDetails(authInfo, paysubmit.Pay.ReceiptNumber, Convert.ToUInt64(spresult.paymentId), paymentRecord)

                returnstatus.Amount = Convert.ToDouble(paymentRecord.paymentInformation.feeAmount)
            Catch ex As Exception
                returnstatus.Err = True
                returnstatus.ErrMsg = "Payment was processed but fee amount could not be retrieved, unable to post payment - make sure to check SpeedPay (PaymentId:" + spresult.paymentId + "):" + ex.Message.ToString
                returnstatus.AuthorizationSuccess = False
                Return returnstatus
            End Try

            returnstatus.AuthorizationSuccess = True
            returnstatus.AuthorizationInvoice = spresult.paymentId
            returnstatus.AuthorizationMessage = spresult.responseCode.ToString
            ' Keeps only the last four characters. For example, "4111111111111111" gives "1111".
            ' Shorter values pass through unchanged, and Nothing becomes "".
            If paysubmit.Pay.CardNum IsNot Nothing AndAlso paysubmit.Pay.CardNum.Length >= 4 Then
                returnstatus.CardLast4Digits = paysubmit.Pay.CardNum.Substring(paysubmit.Pay.CardNum.Length - 4)
            Else
                returnstatus.CardLast4Digits = If(paysubmit.Pay.CardNum, "")
            End If
            returnstatus.CardName = paysubmit.Pay.PaidName
            returnstatus.CardType = paysubmit.Pay.CardType

            returnstatus.TransactionXML = paysubmit.ToXML

            Return returnstatus
        Catch ex As Exception
            returnstatus.Err = True
            returnstatus.ErrMsg = ex.ToString
            Return returnstatus
        Finally
            ' Close can throw on a faulted channel. Abort then tears the channel down so the
            ' Finally block itself does not throw.
            If client IsNot Nothing Then
                Try
                    client.Close()
                Catch
                    client.Abort()
                End Try
            End If
        End Try
    End Function

    ''' <summary>
    ''' Maps the submission and the stored settings into the nested insert record. Any missing
    ''' setting becomes an empty string.
    ''' </summary>
    Private Function CreatePayment(paysubmit As PaySubmission) As PaymentInsertRecord
        'customerInfo
        Dim payeecode As String = If(_settings.ContainsKey("PAYEECODE"), _settings("PAYEECODE"), "")
        Dim CREDIT_INST_ID As String = If(_settings.ContainsKey("CREDIT_INST_ID"), _settings("CREDIT_INST_ID"), "")
        Dim CREDIT_SITE_ID As String = If(_settings.ContainsKey("CREDIT_SITE_ID"), _settings("CREDIT_SITE_ID"), "")
        Dim COLLECTOR_ID As String = If(_settings.ContainsKey("COLLECTOR_ID"), _settings("COLLECTOR_ID"), "")
        Dim COLLECTOR_GROUP As String = If(_settings.ContainsKey("COLLECTOR_GROUP"), _settings("COLLECTOR_GROUP"), "")

        Dim NetAmountPaid As Double = paysubmit.Pay.PayAmount


        ' Credit Utility Account Info
        Dim CUSTOMER_FIRSTNAME = paysubmit.Pay.FirstName.PadRight(20).Substring(0, 20).Trim.Replace("#", String.Empty)
        ' Each name and address field is padded and then cut to a fixed width: 20 for names, 30
        ' for city, 2 for state, 12 for zip and 55 for street. It is then trimmed and stripped of
        ' '#'. For example, a 25-character last name keeps its first 20 characters. A Nothing
        ' field throws NullReferenceException.
        Dim CUSTOMER_LAST_NAME = paysubmit.Pay.LastName.PadRight(20).Substring(0, 20).Trim.Replace("#", String.Empty)
        Dim CITY = paysubmit.Pay.AddressCity.PadRight(30).Substring(0, 30).Trim.Replace("#", String.Empty)
        Dim STATE = paysubmit.Pay.AddressState.PadRight(2).Substring(0, 2).Trim.Replace("#", String.Empty)
        Dim Zip = paysubmit.Pay.AddressZip.PadRight(12).Substring(0, 12).Trim.Replace("#", String.Empty)
        Dim Street = paysubmit.Pay.AddressStreet.PadRight(55).Substring(0, 55).Trim.Replace("#", String.Empty)


        'payee customer info
        Dim DEBIT_ADDRESS2 = ""
        Dim FEE_CHARGE_TYPE As String = If(_settings.ContainsKey("FEE_CHARGE_TYPE"), _settings("FEE_CHARGE_TYPE"), "")

        ' The payment is scheduled for today's local date, and the Double amount is converted to
        ' Decimal. The fee charge type setting is matched case-insensitively. An empty or
        ' unrecognized value falls back to SEPARATE.
        Dim payInfo As New PaymentInformation With {
            .scheduledPaymentDate = DateTime.Now.Date,
            .paymentAmount = Convert.ToDecimal(NetAmountPaid),
            .feeChargeType = If(System.Enum.TryParse(Of SpeedpayFeeChargeType)(FEE_CHARGE_TYPE, True, Nothing), CType([Enum].Parse(GetType(SpeedpayFeeChargeType), FEE_CHARGE_TYPE, True), SpeedpayFeeChargeType), SpeedpayFeeChargeType.SEPARATE),
            .collectorId = COLLECTOR_ID,
            .collectorGroup = COLLECTOR_GROUP
        }

        Dim speedpayProcessing As New PaymentProcessingDirections With {
            .payeecode = payeecode,
            .creditInstId = CREDIT_INST_ID,
            .creditSiteId = CREDIT_SITE_ID
        }

        ' creditAccount is the receipt number, the same value that PayCasesAndCalcFee passes to
        ' GetPaymentDetails. debitName joins the trimmed first and last names with a space.
        Dim custInfo As New CustomerInformation With {
            .creditAccount = paysubmit.Pay.ReceiptNumber,
            .creditFirstname = CUSTOMER_FIRSTNAME,
            .creditLastname = CUSTOMER_LAST_NAME,
            .creditCity = CITY,
            .creditState = STATE,
            .creditZip = Zip,
            .debitName = CUSTOMER_FIRSTNAME + " " + CUSTOMER_LAST_NAME,
            .debitAddress1 = Street,
            .debitAddress2 = DEBIT_ADDRESS2,
            .debitCity = CITY,
            .debitState = STATE,
            .debitZip = Zip,
            .phone = ""
        }


        ' The expiry date is the first day of the given month. Non-numeric parts, or a month
        ' outside 1 to 12, throw here, and the outer catch in PayCasesAndCalcFee handles that
        ' error.
        Dim debitInformation As New DebitInformation With {
            .paymentType = SpeedpayPaymentType.CC,
            .transtype = SpeedpayTranstype.CARD,
            .expDate = New DateTime(Convert.ToInt32(paysubmit.Pay.ExpYear), Convert.ToInt32(paysubmit.Pay.ExpMonth), 1),
            .debitAccount = paysubmit.Pay.CardNum,
            .cvv = paysubmit.Pay.CVVCode
        }

        Dim paymentRecord As New SpeedpayNext.PaymentInsertRecord With {
            .customerInformation = custInfo,
            .debitInformation = debitInformation,
            .paymentInformation = payInfo,
            .paymentProcessingDirections = speedpayProcessing
        }


        Return paymentRecord
    End Function
End Class

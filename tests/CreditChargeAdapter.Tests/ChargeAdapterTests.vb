Imports BMCreditCardInterface
Imports CreditChargeAdapter
Imports PaymentGateway

''' <summary>
''' xUnit builds this fixture once for the test class. It starts one gateway on a free port that
''' every test shares, and Dispose stops it after the last test.
''' </summary>
Public NotInheritable Class GatewayFixture
    Implements IDisposable

    Public ReadOnly Property Gateway As GatewayStandIn = New GatewayStandIn(GatewayStandIn.FreePort()).Start()

    Public Sub Dispose() Implements IDisposable.Dispose
        Gateway.Dispose()
    End Sub
End Class

Public Class ChargeAdapterTests
    Implements IClassFixture(Of GatewayFixture)

    Private ReadOnly _gw As GatewayStandIn

    ''' <summary>
    ''' xUnit passes in the shared fixture, so each test talks to the same running gateway and its
    ''' request log.
    ''' </summary>
    Public Sub New(ByVal f As GatewayFixture)
        _gw = f.Gateway
    End Sub

    ''' <summary>
    ''' Builds a fresh submission each call, and only the card type varies. The card number, CVV and
    ''' receipt number are the values the record assertions below look for.
    ''' </summary>
    Private Shared Function Submission(ByVal cardType As String) As PaySubmission
        Dim ps As New PaySubmission()
        With ps.Pay
            .FirstName = "Jan" : .LastName = "Doe" : .PaidName = "Jan Doe"
            .CardType = cardType : .CardNum = "5555555555554444" : .ExpMonth = "01" : .ExpYear = "2031" : .CVVCode = "999"
            .PayAmount = 42.5 : .ReceiptNumber = "555" : .AddressZip = "62701" : .PaymentType = "CREDIT"
        End With
        ps.CaseDetails.Add(New CaseDetail With {.CaseNumber = "TR-9", .FineAmount = 42.5})
        Return ps
    End Function

    <Fact>
    Public Sub Charge_reaches_the_gateway_and_comes_back_declined()
        Using p As IBMCreditCardProvider = New ChargeAdapter("court", "secret", _gw.BaseUrl & "creditcharge")
            Dim ret As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(Submission("MASTERCARD"))
            ' Err stays False when the call itself succeeded; Success is False because the gateway
            ' declined the charge.
            Assert.False(ret.Err, ret.ErrMsg)
            Assert.False(ret.Success)
            Assert.Equal(GatewayStandIn.DeclineMessage, ret.ErrorMessage)
            Assert.Equal("4444", ret.CardLast4Digits)
            ' The kept record holds the receipt number and the answer, and no full card number or CVV.
            Assert.Contains("<Info Key=""ReceiptNumber"">555</Info>", ret.TransactionXML)
            Assert.Contains("<Approved>false</Approved>", ret.TransactionXML)
            Assert.DoesNotContain("5555555555554444", ret.TransactionXML)
            ' No "999" anywhere in the record shows that the CVV was left out.
            Assert.DoesNotContain("999", ret.TransactionXML)
        End Using
        ' Checked after the Using block ends, against the gateway's request log, to show that the
        ' POST reached the path appended to BaseUrl.
        Assert.Contains(_gw.Requests, Function(r) r = "POST /creditcharge creditcharge")
    End Sub

    <Fact>
    Public Sub PayCases_takes_the_card_type_as_its_number_and_an_unknown_name_is_an_error()
        Using p As IBMCreditCardProvider = New ChargeAdapter("court", "secret", _gw.BaseUrl & "creditcharge")
            ' A card type of "2" is accepted and charged like MASTERCARD, whose eCardType value is
            ' 2. Submission is called twice, so the case list and the payment come from separate
            ' objects.
            Dim byNumber As ReturnPaymentStatus = p.PayCases(Submission("2").CaseDetails, Submission("2").Pay)
            Assert.False(byNumber.Err, byNumber.ErrMsg)
            Assert.False(byNumber.AuthorizationSuccess)
            Assert.Equal(GatewayStandIn.DeclineMessage, byNumber.AuthorizationMessage)

            Dim unknown As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(Submission("DINERS"))
            ' "DINERS" is not an eCardType name, so the adapter reports Err instead of charging.
            Assert.True(unknown.Err)
        End Using
    End Sub

    <Fact>
    Public Sub Fee_quote_is_zero()
        Using p As IBMCreditCardProvider = New ChargeAdapter("court", "secret", _gw.BaseUrl & "creditcharge")
            ' The fee quote is zero even for an empty case list.
            Assert.Equal(0.0, p.CalcFee(New List(Of CaseDetail)).Amount)
        End Using
    End Sub
End Class

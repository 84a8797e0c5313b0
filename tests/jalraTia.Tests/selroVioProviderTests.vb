Imports BMCreditCardInterface
Imports jalraTia
Imports PaymentGateway

Public NotInheritable Class GatewayFixture
    Implements IDisposable

    ''' <summary>
    ''' Started once on a free port and shared by every test in the class through IClassFixture. Its
    ''' Requests log collects the calls of all of them.
    ''' </summary>
    Public ReadOnly Property Gateway As GatewayStandIn = New GatewayStandIn(GatewayStandIn.FreePort()).Start()

    Public Sub Dispose() Implements IDisposable.Dispose
        Gateway.Dispose()
    End Sub
End Class

Public Class selroVioProviderTests
    Implements IClassFixture(Of GatewayFixture)

    Private ReadOnly _gw As GatewayStandIn

    Public Sub New(ByVal f As GatewayFixture)
        _gw = f.Gateway
    End Sub

    ''' <summary>
    ''' The ASMX path on the shared gateway. The last test builds its own URL on an unused port
    ''' instead.
    ''' </summary>
    Private ReadOnly Property Endpoint As String
        Get
            Return _gw.BaseUrl & "pws/PartnerWebSvcs.asmx"
        End Get
    End Property

    ''' <summary>
    ''' One case with a fine of 150, matching the PayAmount of the keyed submission.
    ''' </summary>
    Private Shared Function Cases() As List(Of CaseDetail)
        Return New List(Of CaseDetail) From {
            New CaseDetail With {.CaseNumber = "TR-1", .CitationNumber = "C-1", .LastName = "Doe", .FirstName = "Jan",
                                 .FineAmount = 150, .DateOfBirth = New Date(1985, 3, 7), .ClerkID = "clerk1"}}
    End Function

    Private Shared Function KeyedSubmission() As PaySubmission
        Dim ps As New PaySubmission()
        ps.CaseDetails.AddRange(Cases())
        With ps.Pay
            .PaidName = "Jan Doe" : .CardType = "VISA" : .CardNum = "4111111111111111" : .CVVCode = "123"
            .ExpMonth = "12" : .ExpYear = "2030" : .PayAmount = 150 : .AddressState = "IL" : .PaymentType = "CREDIT"
        End With
        Return ps
    End Function

    <Fact>
    Public Sub Secure_provider_asks_the_service_for_the_fee()
        ' The endpoint and credentials are passed under the keys ~~Endpoint, USERNAME and
        ' PASSWORD.
        Dim settings As New SortedList(Of String, String) From {{"~~Endpoint", Endpoint}, {"USERNAME", "court"}, {"PASSWORD", "secret"}}
        Using p As IBMCreditCardProvider = New selroVioSecureProvider(settings)
            Dim fee As ReturnCalcFeeStatus = p.CalcFee(Cases())
            Assert.False(fee.Err, fee.ErrMsg)
            Assert.Equal(0.0, fee.Amount)
        End Using
        ' Proves the fee came from a CalcConvenienceFee SOAP call rather than a local rule.
        Assert.Contains(_gw.Requests, Function(r) r = "POST /pws/PartnerWebSvcs.asmx soap:CalcConvenienceFee")
    End Sub

    <Fact>
    Public Sub Keyed_card_on_the_secure_provider_goes_over_the_service_and_comes_back_declined()
        Using p As IBMCreditCardProvider = New selroVioSecureProvider("court", "secret", Endpoint)
            Dim ret As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(KeyedSubmission())
            ' Err false together with Success false separates a decline from a transport or
            ' service error. ErrMsg is shown if Err is set.
            Assert.False(ret.Err, ret.ErrMsg)
            Assert.False(ret.Success)
            Assert.Equal(GatewayStandIn.DeclineMessage, ret.ErrorMessage)
            ' The last four digits of 4111111111111111.
            Assert.Equal("1111", ret.CardLast4Digits)
        End Using
        Assert.Contains(_gw.Requests, Function(r) r = "POST /pws/PartnerWebSvcs.asmx soap:PayCitations")
    End Sub

    <Fact>
    Public Sub Selrovio_provider_quotes_the_fee_then_pays_and_comes_back_declined()
        ' ret.Amount, the fee, is expected to be 0 here alongside the decline.
        Using p As IBMCreditCardProvider = New selroVioProvider("court", "secret", Endpoint)
            Dim ret As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(KeyedSubmission())
            Assert.False(ret.Success)
            Assert.Equal(GatewayStandIn.DeclineMessage, ret.ErrorMessage)
            Assert.Equal(0.0, ret.Amount)
        End Using
    End Sub

    <Fact>
    Public Sub Selrovio_provider_stops_before_paying_when_the_fee_request_fails()
        ' Nothing listens on this port, so the fee request fails and no payment is attempted.
        Using p As IBMCreditCardProvider = New selroVioProvider("court", "secret", "http://127.0.0.1:" & GatewayStandIn.FreePort() & "/pws/PartnerWebSvcs.asmx")
            Dim ret As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(KeyedSubmission())
            ' The failed fee request surfaces as Err, not as a decline.
            Assert.True(ret.Err)
            Assert.False(ret.Success)
            ' CardLast4Digits stays Nothing, unlike the declined keyed-card payment where it is
            ' "1111". This shows no payment result was filled in.
            Assert.Null(ret.CardLast4Digits)
        End Using
    End Sub
End Class

Imports BMCreditCardInterface
Imports PaymentGateway
Imports SpeedPayLib

Public NotInheritable Class GatewayFixture
    Implements IDisposable

    ''' <summary>
    ''' Started on a port picked by GatewayStandIn.FreePort when the fixture is built. xUnit builds
    ''' one GatewayFixture for the whole class, so every test shares this gateway and its Requests
    ''' log until Dispose.
    ''' </summary>
    Public ReadOnly Property Gateway As GatewayStandIn = New GatewayStandIn(GatewayStandIn.FreePort()).Start()

    Public Sub Dispose() Implements IDisposable.Dispose
        Gateway.Dispose()
    End Sub
End Class

Public Class SpeedPayProviderTests
    Implements IClassFixture(Of GatewayFixture)

    Private ReadOnly _gw As GatewayStandIn

    Public Sub New(ByVal f As GatewayFixture)
        _gw = f.Gateway
    End Sub

    ''' <summary>
    ''' The endpoint path and the SPEEDPAY_NEXT flag both follow nextApi. The fee argument is either
    ''' a flat amount such as "3.95" or a tier table.
    ''' </summary>
    Private Function Settings(ByVal nextApi As Boolean, ByVal fee As String) As SortedList(Of String, String)
        Dim s As New SortedList(Of String, String)
        s.Add("~~Endpoint", If(nextApi, _gw.BaseUrl & "speedpaynext/", _gw.BaseUrl & "speedpay/"))
        s.Add("USERNAME", "court")
        s.Add("PASSWORD", "secret")
        s.Add("SPEEDPAY_NEXT", If(nextApi, "True", "False"))
        s.Add("CONVENIENCE_FEE", fee)
        s.Add("PAYEECODE", "P1")
        Return s
    End Function

    Private Shared Function Submission() As PaySubmission
        Dim ps As New PaySubmission()
        With ps.Pay
            .FirstName = "Jan" : .LastName = "Doe" : .PaidName = "Jan Doe"
            .CardType = "VISA" : .CardNum = "4111111111111111" : .ExpMonth = "12" : .ExpYear = "2030" : .CVVCode = "123"
            .PayAmount = 250 : .ReceiptNumber = "1001" : .PaymentType = "CREDIT"
            .AddressStreet = "1 Main St" : .AddressCity = "Springfield" : .AddressState = "IL" : .AddressZip = "62701"
        End With
        ' One case whose fine matches the PayAmount of 250.
        ps.CaseDetails.Add(New CaseDetail With {.CaseNumber = "TR-1", .FineAmount = 250})
        Return ps
    End Function

    <Fact>
    Public Sub Tiered_fee_takes_the_first_band_that_holds_the_amount()
        ' Bands are separated by "|" and each is written as low-high;fee. 250 falls in 100.01-500
        ' and gets 4, while 600 lies in no band and gets 0.
        Dim table As String = "0-100;2.50|100.01-500;4"
        Assert.Equal(4D, SpeedPayProvider.CalcFeeTiered(250D, table))
        Assert.Equal(0D, SpeedPayProvider.CalcFeeTiered(600D, table))
        ' At 100 the first band 0-100 applies, so its upper bound counts as inside and the fee is
        ' 2.50.
        Assert.Equal(2.5, SpeedPayProvider.CalcFee(100D, Settings(False, table)).Amount)
    End Sub

    <Fact>
    Public Sub Flat_fee_comes_from_the_setting_and_a_tier_table_gives_none()
        Using p As New SpeedPayProvider(Settings(False, "3.95"))
            Assert.Equal(3.95, p.CalcFee(New List(Of CaseDetail)).Amount)
        End Using
        Using p As New SpeedPayProvider(Settings(False, "0-100;2.50"))
            ' A tier table in CONVENIENCE_FEE yields no flat fee, so the instance CalcFee returns
            ' 0.
            Assert.Equal(0.0, p.CalcFee(New List(Of CaseDetail)).Amount)
        End Using
    End Sub

    <Fact>
    Public Sub Malformed_tier_table_is_reported_as_an_error()
        ' "cheap" is neither an amount nor a band list, so the status comes back with Err set
        ' instead of a fee.
        Dim ret As ReturnCalcFeeStatus = SpeedPayProvider.CalcFee(10D, Settings(False, "cheap"))
        Assert.True(ret.Err)
    End Sub

    <Fact>
    Public Sub Old_api_payment_reaches_the_gateway_and_comes_back_declined()
        Using p As IBMCreditCardProvider = New SpeedPayProvider(Settings(False, "0-100;2.50|100.01-500;4"))
            Dim ret As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(Submission())
            Assert.False(ret.Success)
            ' The old API returns the decline text in lower case, whereas the Next API test
            ' compares it unchanged.
            Assert.Equal(GatewayStandIn.DeclineMessage.ToLower(), ret.ErrorMessage)
            ' The fee comes from the tier table: PayAmount 250 lies in 100.01-500, so 4.
            Assert.Equal(4.0, ret.Amount)
            Assert.Equal("1111", ret.CardLast4Digits)
        End Using
        Assert.Contains(_gw.Requests, Function(r) r = "GET /speedpay/ speedpay-old")
    End Sub

    <Fact>
    Public Sub Next_api_payment_reaches_the_gateway_and_comes_back_declined()
        ' SpeedpayNext demands HTTPS: this test trusts the stand-in's own certificate, and no other.
        Dim standInThumbprint As String = GatewayStandIn.Certificate.Thumbprint
        ' This is a second gateway of its own, started with True so it serves HTTPS. The class's
        ' shared plain HTTP gateway is left untouched.
        Using gw As GatewayStandIn = New GatewayStandIn(GatewayStandIn.FreePort(), True).Start()
            Dim s As SortedList(Of String, String) = Settings(True, "1")
            s("~~Endpoint") = gw.BaseUrl & "speedpaynext/"
            ' Accepts a server certificate only when its thumbprint equals that of
            ' GatewayStandIn.Certificate.
            Net.ServicePointManager.ServerCertificateValidationCallback =
                Function(sender, cert, chain, errors) New Security.Cryptography.X509Certificates.X509Certificate2(cert).Thumbprint = standInThumbprint
            Try
                Using p As IBMCreditCardProvider = New SpeedPayProvider(s)
                    Dim ret As ReturnPaymentAndCalcFeeStatus = p.PayCasesAndCalcFee(Submission())
                    Assert.False(ret.Success)
                    Assert.Equal(GatewayStandIn.DeclineMessage, ret.ErrorMessage)
                End Using
            Finally
                ' The callback is process-wide on ServicePointManager, so it is cleared even when
                ' an assertion throws. Otherwise later tests would inherit it.
                Net.ServicePointManager.ServerCertificateValidationCallback = Nothing
            End Try
            ' The Next API is expected as a SOAP InsertPayment POST, unlike the old API's GET.
            Assert.Contains(gw.Requests, Function(r) r = "POST /speedpaynext/ soap:InsertPayment")
        End Using
    End Sub
End Class

/*
 * Tests the payments provider against a local HTTP gateway started once per test class. Each test
 * builds a provider from a settings list that points the payment and HCS endpoints at that
 * gateway. The tests then check declined results, the request paths the gateway logged, and the
 * zero fee quote.
 */
using System;
using System.Collections.Generic;
using BMCreditCardInterface;
using PaymentGateway;
using PioneerPaymentsLib;
using Xunit;

namespace PioneerPaymentsLib.Tests
{
    /// <summary>
    /// xUnit creates this fixture once for the class, shares it across all its tests and disposes
    /// it after the last one, so one gateway serves every test.
    /// </summary>
    public sealed class GatewayFixture : IDisposable
    {
        /// <summary>
        /// The gateway is bound to a free port and started when the fixture is created.
        /// </summary>
        public GatewayStandIn Gateway { get; } = new GatewayStandIn(GatewayStandIn.FreePort()).Start();
        public void Dispose() => Gateway.Dispose();
    }

    public class PioneerPaymentsProviderTests : IClassFixture<GatewayFixture>
    {
        private readonly GatewayStandIn _gw;
        public PioneerPaymentsProviderTests(GatewayFixture f) { _gw = f.Gateway; }

        /// <summary>
        /// A new list is built on each call, with both base URLs under the gateway's address at
        /// separate "pioneer/" and "hcs/" paths.
        /// </summary>
        private SortedList<string, string> Settings() => new SortedList<string, string>
        {
            { "~~Endpoint", _gw.BaseUrl + "pioneer/" }, { "PIONEERPAYMENTSAPIKEY", "key" }, { "TIMEOUT", "10" },
            { "HCSGATEWAYURL", _gw.BaseUrl + "hcs/" }, { "EMVUSERNAME", "emv" }, { "EMVPASSWORD", "pw" }
        };

        [Fact]
        public void Card_present_payment_is_declined_before_any_swipe_page_is_shown()
        {
            var submit = new PaySubmission();
            submit.Pay.FirstName = "Jan"; submit.Pay.LastName = "Doe"; submit.Pay.PayAmount = 75; submit.Pay.ReceiptNumber = "1234";
            submit.CaseDetails.Add(new CaseDetail { LastName = "Doe", FirstName = "Jan", PaymentLocation = "MAIN", FineAmount = 75 });
            string swipeUrl = null;
            using (var p = new PioneerPaymentsProvider(Settings()))
            {
                // The handler records any URL the provider asks to open, so a null afterwards
                // shows the event was never raised.
                p.GoToPaymentWebsite += url => swipeUrl = url;
                ReturnPaymentAndCalcFeeStatus paid = p.PayCasesAndCalcFee(submit);
                Assert.True(paid.Err);
                Assert.False(paid.Success);
                Assert.Equal(GatewayStandIn.DeclineMessage, paid.ErrorMessage);
            }
            Assert.Null(swipeUrl);
            // The gateway logs each request as method, path and a tag; the create call must have
            // gone to CreatePayment.
            Assert.Contains(_gw.Requests, r => r == "POST /pioneer/api/CreatePayment pioneer-create");
        }

        [Fact]
        public void Pending_web_payments_come_back_unsuccessful_with_the_gateway_message()
        {
            var request = new CreatePendingPaymentRequest { RequestID = "R-9", CaseNumber = "TR-1", PaymentAmount = 40m };
            using (var p = new PioneerPaymentsProvider(Settings()))
            {
                CreatePendingPaymentResponse single = p.CreatePendingPioneerPayment(request);
                // The same request is sent through both the single and the multiple create calls.
                CreatePendingPaymentResponse multiple = p.CreatePendingPioneerMultiplePayment(request);
                Assert.False(single.Success);
                Assert.Equal("R-9", single.RequestId);
                Assert.Equal(GatewayStandIn.DeclineMessage, single.Message);
                Assert.False(multiple.Success);
            }
            // The multiple-payment call is logged under its own CreateMultiplePayment path.
            Assert.Contains(_gw.Requests, r => r == "POST /pioneer/api/CreateMultiplePayment pioneer-create");
        }

        [Fact]
        public void Hcs_transaction_id_request_echoes_the_request_id()
        {
            var request = new CreatePendingPaymentRequest { RequestID = "H-1", PaymentAmount = 12.5m, UseEmv = true };
            using (var p = new PioneerPaymentsProvider(Settings()))
            {
                HcsPaymentResponse resp = p.CreateHcsPayment(request);
                Assert.Equal("H-1", resp.RequestID);
                // The response echoes the request id and carries the status "Declined".
                Assert.Equal("Declined", resp.RequestStatus);
            }
        }

        [Fact]
        public void Fee_quote_is_zero_because_pioneer_collects_its_own_fee()
        {
            using (var p = new PioneerPaymentsProvider(Settings()))
            {
                // A fine of 100 is quoted at 0.0 with no error flag set.
                ReturnCalcFeeStatus fee = p.CalcFee(new List<CaseDetail> { new CaseDetail { FineAmount = 100 } });
                Assert.False(fee.Err);
                Assert.Equal(0.0, fee.Amount);
            }
        }
    }
}

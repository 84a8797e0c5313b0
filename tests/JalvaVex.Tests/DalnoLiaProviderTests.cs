/*
 * Tests the two DalnoLia payment providers against local HTTP endpoints. The SOAP DalnoLiaProvider
 * and the REST DalnoLiaProviderAPI are pointed at a shared GatewayStandIn that declines payments,
 * and one REST test runs its own listener that accepts them. Both providers get the same two cases
 * and card submission. The tests check how each treats a decline, what it asks the fee service
 * for, and that a blank payment type is refused.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using BMCreditCardInterface;
using JalvaVex;
using PaymentGateway;
using Xunit;

namespace JalvaVex.Tests
{
    public sealed class GatewayFixture : IDisposable
    {
        public GatewayStandIn Gateway { get; } = new GatewayStandIn(GatewayStandIn.FreePort()).Start();
        public void Dispose() => Gateway.Dispose();
    }

    public class DalnoLiaProviderTests : IClassFixture<GatewayFixture>
    {
        private readonly GatewayStandIn _gw;
        public DalnoLiaProviderTests(GatewayFixture f) { _gw = f.Gateway; }

        /// <summary>
        /// The fines of 120.5 and 30 add up to 150.5. That is the PayAmount of Submission and the
        /// Amount the REST fee request is expected to carry.
        /// </summary>
        private static List<CaseDetail> Cases() => new List<CaseDetail>
        {
            new CaseDetail { CaseNumber = "TR-1", CitationNumber = "C-1", LastName = "Doe", FirstName = "Jan", FineAmount = 120.5 },
            new CaseDetail { CaseNumber = "TR-2", CitationNumber = "C-2", LastName = "Doe", FirstName = "Jan", FineAmount = 30 }
        };

        private static PaySubmission Submission()
        {
            var s = new PaySubmission();
            s.CaseDetails.AddRange(Cases());
            // The card number ends in 1111, which the SOAP test expects back as CardLast4Digits.
            s.Pay.PaidName = "Jan Doe"; s.Pay.CardType = "VISA"; s.Pay.CardNum = "4111111111111111";
            s.Pay.ExpMonth = "12"; s.Pay.ExpYear = "2030"; s.Pay.CVVCode = "123"; s.Pay.PayAmount = 150.5;
            s.Pay.PaymentType = "CREDIT"; s.Pay.ReceiptNumber = "77";
            return s;
        }

        [Fact]
        public void Soap_fee_and_payment_reach_the_gateway_and_the_decline_comes_back()
        {
            using (IBMCreditCardProvider p = new DalnoLiaProvider("court", "secret", _gw.BaseUrl + "dalnolia/Service.asmx"))
            {
                ReturnCalcFeeStatus fee = p.CalcFee(Cases());
                Assert.False(fee.Err, fee.ErrMsg);
                Assert.Equal(0.0, fee.Amount);

                // On the SOAP path a decline is not an error: Err stays false, Success is false,
                // and the gateway's message is passed through.
                ReturnPaymentAndCalcFeeStatus paid = p.PayCasesAndCalcFee(Submission());
                Assert.False(paid.Err, paid.ErrMsg);
                Assert.False(paid.Success);
                Assert.Equal(GatewayStandIn.DeclineMessage, paid.ErrorMessage);
                Assert.Equal("1111", paid.CardLast4Digits);
            }
            Assert.Contains(_gw.Requests, r => r.EndsWith("soap:PayCitations"));
        }

        [Fact]
        public void Rest_capture_reaches_the_gateway_and_its_decline_is_an_error()
        {
            var settings = new SortedList<string, string>
            {
                { "USERNAME", "court" }, { "PASSWORD", "secret" }, { "~~Endpoint", _gw.BaseUrl + "dalnolia/api/" }, { "PAYMENTTYPEID", "3" }
            };
            using (var p = new DalnoLiaProviderAPI(settings))
            {
                ReturnPaymentAndCalcFeeStatus paid = p.PayCasesAndCalcFee(Submission());
                // On the REST path the same decline is reported as an error, with the gateway's
                // message contained in ErrorMessage.
                Assert.True(paid.Err);
                Assert.False(paid.Success);
                Assert.Contains(GatewayStandIn.DeclineMessage, paid.ErrorMessage);
            }
            Assert.Contains(_gw.Requests, r => r.EndsWith("dalnolia-capture"));
        }

        [Fact]
        public void Rest_fee_is_asked_for_the_total_and_an_accepted_capture_comes_back_as_paid()
        {
            // A processor that accepts: the capture's Item is the payment response object.
            var listener = new System.Net.HttpListener();
            string baseUrl = "http://127.0.0.1:" + GatewayStandIn.FreePort() + "/";
            listener.Prefixes.Add(baseUrl);
            listener.Start();
            string feeAmount = null;
            var serve = System.Threading.Tasks.Task.Run(() =>
            {
                // Serves exactly two requests in whichever order they come: the fee query and the
                // capture.
                for (int i = 0; i < 2; i++)
                {
                    var ctx = listener.GetContext();
                    string body = "{\"Item\":{\"TransactionID\":\"T-9\",\"ReceiptMessage\":\"Paid\",\"PaymentAccepted\":true},\"Success\":true}";
                    if (ctx.Request.Url.AbsolutePath.EndsWith("/servicefee"))
                    {
                        feeAmount = ctx.Request.QueryString["Amount"];
                        // The fee reply's Item is a bare number, 2.5, which comes back as
                        // paid.Amount.
                        body = "{\"Item\":2.5,\"Success\":true}";
                    }
                    byte[] bytes = System.Text.Encoding.UTF8.GetBytes(body);
                    ctx.Response.ContentType = "application/json";
                    ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                    ctx.Response.Close();
                }
            });
            var settings = new SortedList<string, string>
            {
                { "USERNAME", "court" }, { "PASSWORD", "secret" }, { "~~Endpoint", baseUrl }, { "PAYMENTTYPEID", "3" }
            };
            // The finally block closes the listener, so a failed assertion does not leave the port
            // bound and a GetContext that is still waiting is released.
            try
            {
                using (var p = new DalnoLiaProviderAPI(settings))
                {
                    ReturnPaymentAndCalcFeeStatus paid = p.PayCasesAndCalcFee(Submission());
                    Assert.False(paid.Err, paid.ErrMsg);
                    // AuthorizationInvoice carries the capture's TransactionID, T-9.
                    Assert.Equal("T-9", paid.AuthorizationInvoice);
                    Assert.True(paid.AuthorizationSuccess);
                    Assert.Equal(2.5, paid.Amount);
                }
                // Both requests must arrive within 10 seconds before the fee amount is checked:
                // 120.5 + 30 is sent as "150.5".
                Assert.True(serve.Wait(10000));
                Assert.Equal("150.5", feeAmount);
            }
            finally { listener.Close(); }
        }

        [Fact]
        public void Rest_provider_refuses_a_blank_payment_type()
        {
            var settings = new SortedList<string, string>
            {
                { "USERNAME", "u" }, { "PASSWORD", "p" }, { "~~Endpoint", _gw.BaseUrl }, { "PAYMENTTYPEID", " " }
            };
            // A PAYMENTTYPEID of only whitespace makes the constructor throw before any request is
            // made.
            Assert.Throws<ArgumentException>(() => new DalnoLiaProviderAPI(settings));
        }
    }
}

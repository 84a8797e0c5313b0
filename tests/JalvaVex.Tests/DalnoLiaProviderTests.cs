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

        private static List<CaseDetail> Cases() => new List<CaseDetail>
        {
            new CaseDetail { CaseNumber = "TR-1", CitationNumber = "C-1", LastName = "Doe", FirstName = "Jan", FineAmount = 120.5 },
            new CaseDetail { CaseNumber = "TR-2", CitationNumber = "C-2", LastName = "Doe", FirstName = "Jan", FineAmount = 30 }
        };

        private static PaySubmission Submission()
        {
            var s = new PaySubmission();
            s.CaseDetails.AddRange(Cases());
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
                Assert.True(paid.Err);
                Assert.False(paid.Success);
                Assert.Contains(GatewayStandIn.DeclineMessage, paid.ErrorMessage);
            }
            Assert.Contains(_gw.Requests, r => r.EndsWith("dalnolia-capture"));
        }

        [Fact]
        public void Rest_provider_refuses_a_blank_payment_type()
        {
            var settings = new SortedList<string, string>
            {
                { "USERNAME", "u" }, { "PASSWORD", "p" }, { "~~Endpoint", _gw.BaseUrl }, { "PAYMENTTYPEID", " " }
            };
            Assert.Throws<ArgumentException>(() => new DalnoLiaProviderAPI(settings));
        }
    }
}

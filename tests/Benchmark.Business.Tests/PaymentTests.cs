/*
 * Builds a court database holding fee and fee-disbursement rows and runs a card payment through
 * WebPurchase. It then checks the refusal returned and which tables the sent SQL touched. The
 * database is disposed when the using block ends.
 */
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Interfaces.Data;
using BusinessTestDoubles;
using FENRIZA.Court.Business;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// A web payment of a court fee (WebPurchase.ApplyPaymentToCase) is priced by the court's financial objects
    /// over the court database (here the fake SQL Server on 127.0.0.1).
    /// </summary>
    public class PaymentTests
    {
        [Fact]
        public void PaymentOfAnUnknownPaymentTypeIsRefusedBeforeAnyCharge()
        {
            using (var db = new CourtDatabase(5, "Court"))
            {
                // Fee 12 exists with an active disbursement. No rows are queued for the
                // payment-type query, so that lookup finds nothing.
                db.Add("FROM [tblFee]", typeof(cFee), new Dictionary<string, object> { { "FeeID", 12 }, { "FeeCode", "COPY" }, { "FeeShortDescription", "COPY FEE" } });
                db.Add("FROM tblFeeDisbursement", typeof(cFeeDisbursement), new Dictionary<string, object> { { "FeeDisbursementID", 1 }, { "FeeID", 12 }, { "Active", true }, { "MasterGLID", 3 }, { "DisbursementCode", "COPY" } });
                var conn = new ConnectionInfo { ConnectionString = db.ConnectionString, SettingsGroup = "Court" };
                var purchase = new WebPurchase(conn, new User { PartyId = 5 }, new List<ILog>(), new List<IWebPurchase>(), null, null, null, null, null, null);

                var result = purchase.ApplyPaymentToCase(12, 2, 99, 5m, "4111111111111111", "DOE", "JOHN", "1 MAIN ST", "", "LAKEVIEW", "FL", "32000",
                    "12", "2030", "123", "", "", "", "", 5);

                Assert.Equal("Invalid Payment Type", result.FailureText);
                Assert.False(result.Receipt);
                var sql = db.Server.Calls.Select(c => c.Text).ToList();
                Assert.Contains(sql, t => t.Contains("FROM [tblFee]"));
                Assert.Contains(sql, t => t.Contains("FROM [tblPaymentType]"));
                // With no tblTransaction SQL sent, the refusal must have come before anything was
                // written.
                Assert.DoesNotContain(sql, t => t.Contains("tblTransaction"));
            }
        }
    }
}

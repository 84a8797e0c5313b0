using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Interfaces.Data;
using BusinessTestDoubles;
using FENRIZA.Court.Business;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// The price of a purchase (WebPurchase.GetPricePer, GetAmountToPay): the fee's base amount, and the total
    /// the court's financial objects give for a quantity of it, from the court database (fake SQL Server).
    /// </summary>
    public class PurchaseTotalTests
    {
        [Fact]
        public void PurchaseTotalIsTheFeePriceTimesTheQuantity()
        {
            using (var db = new CourtDatabase(5, "Court"))
            {
                db.Add("FROM [tblFee]", typeof(cFee), new Dictionary<string, object> { { "FeeID", 12 }, { "FeeCode", "COPY" }, { "FeeBaseAmount", 2.50m } });
                db.Add("FROM tblFeeDisbursement", typeof(cFeeDisbursement), new Dictionary<string, object> { { "FeeDisbursementID", 1 }, { "FeeID", 12 }, { "Active", true },
                    { "MasterGLID", 3 }, { "DisbursementCode", "COPY" }, { "FeeBaseAmount", 2.50m }, { "FeeCalculationType", (short)0 } });
                var conn = new ConnectionInfo { ConnectionString = db.ConnectionString, SettingsGroup = "Court" };
                var purchase = new WebPurchase(conn, new User { PartyId = 5 }, new List<ILog>(), new List<IWebPurchase>(), null, null, null, null, null, null);

                Assert.Equal(2.50m, purchase.GetPricePer(12));
                Assert.Equal(10.00m, purchase.GetAmountToPay(12, 4));
            }
        }
    }
}

using System.Collections.Generic;
using System.Data;
using System.Linq;
using Benchmark.Core;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Data.Tests
{
    /// <summary>
    /// Which online payment a case offers (dalCase.GetCaseStyleAction with the payment check): only a case with an
    /// assessed fee still outstanding offers one, and Pioneer payments come before paying on this site. The court
    /// database is the fake SQL Server on 127.0.0.1.
    /// </summary>
    public class PaymentOptionTests : IClassFixture<PaymentOptionTests.Database>
    {
        /// <summary>
        /// One court database for the class: the court's data layer keeps the first database it opens as its
        /// shared default for the process.
        /// </summary>
        public class Database : System.IDisposable
        {
            public CourtDatabase Db { get; } = new CourtDatabase(4, "Court");
            public void Dispose() => Db.Dispose();
        }

        private readonly CourtDatabase _db;

        public PaymentOptionTests(Database db)
        {
            _db = db.Db;
        }

        private CourtCase CheckCase(Dictionary<string, string> settings, params object[] assessedAndOutstanding)
        {
            var fees = new DataTable();
            fees.Columns.Add("Assessed", typeof(bool));
            fees.Columns.Add("Outstanding", typeof(double));
            for (int i = 0; i < assessedAndOutstanding.Length; i += 2)
                fees.Rows.Add(assessedAndOutstanding[i], assessedAndOutstanding[i + 1]);
            _db.Server.AddResult("Web_GetCaseFees", fees);
            _db.Answer = c =>
            {
                if (c.Text != "EXEC Web_GetSettingByKeyAndCategory") return null;
                var t = new DataTable();
                t.Columns.Add("SettingKey", typeof(string));
                t.Columns.Add("SettingValue", typeof(string));
                string key = (string)c.Values["@SettingKey"], value;
                t.Rows.Add(key, settings.TryGetValue(key, out value) ? value : "");
                return t;
            };
            var conn = new ConnectionInfo { ConnectionString = _db.ConnectionString, SettingsGroup = "Court" };
            var acase = new CourtCase { CaseId = 7 };

            new dalCase(conn, new User { PartyId = 4 }, null).GetCaseStyleAction(ref acase, true);

            Assert.Equal(7, _db.Server.Calls.Last(c => c.Text == "EXEC Web_GetCaseFees").Values["@CaseId"]);
            return acase;
        }

        [Fact]
        public void AnOutstandingAssessedFeeOffersPioneerPaymentsBeforePayingOnTheSite()
        {
            var acase = CheckCase(new Dictionary<string, string> { { "WebPaymentOnline", "True" }, { "WebPioneerPayments", "True" }, { "BCCSAllowSchoolElection", "False" } },
                false, 0.0, true, 200.0);

            Assert.True(acase.PayUsingPioneerPayments);
            Assert.False(acase.PayUsingBenchmark);
            Assert.False(acase.PayUsingThirdParty);
            Assert.False(acase.CanElectDrivingSchool);
        }

        [Fact]
        public void FeesNotAssessedOrPaidOfferNoPayment()
        {
            var acase = CheckCase(new Dictionary<string, string> { { "WebPaymentOnline", "True" }, { "WebPioneerPayments", "False" } },
                false, 75.0, true, 0.0);

            Assert.False(acase.PayUsingBenchmark);
            Assert.False(acase.PayUsingPioneerPayments);
            Assert.Equal(2, acase.CaseFees.Count);
        }
    }
}

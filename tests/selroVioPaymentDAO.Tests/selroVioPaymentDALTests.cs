/*
 * Tests that selroVioPaymentDAL reads a quoted CSV payment file from a local folder, maps its
 * fields onto a payment record, and removes the file from the inbox. Configuration comes from an
 * in-memory TestSettings handed to ProcessPaymentsSettingSingleton before the DAL is called. The
 * folder keys carry the same "1" prefix that is set as the DAL's DAOPrefix.
 */
using System;
using System.Collections.Generic;
using System.IO;
using CitationDataReader;
using Xunit;

namespace selroVioPaymentDAO.Tests
{
    public class selroVioPaymentDALTests
    {
        /// <summary>
        /// Returns the combined path after creating the folder; CreateDirectory does not fail if
        /// the folder already exists.
        /// </summary>
        static string NewFolder(string root, string name) { var p = Path.Combine(root, name); Directory.CreateDirectory(p); return p; }

        [Fact]
        public void GetPaymentRecords_ReadsQuotedCsvPaymentsFromTheFolder()
        {
            // The "N" Guid format gives a hyphen-free unique name, so parallel or repeated runs
            // use separate folders.
            string root = Path.Combine(Path.GetTempPath(), "selrovio-" + Guid.NewGuid().ToString("N"));
            string inbox = NewFolder(root, "in"), outbox = NewFolder(root, "out");
            // CaseNumber,Citation,Date,Time,Defendant,Amount,Reference,Payer,Addr1,Addr2,City,State,Zip,SchoolElected,ConvFee,PaymentPlanID
            File.WriteAllText(Path.Combine(inbox, "pay1.csv"),
                "\"2024-TR-001\",\"C1001\",\"03/15/2024\",\"10:05\",\"DOE JOHN\",\"125.50\",\"REF77\",\"JOHN DOE\",\"1 MAIN\",\"\",\"AUSTIN\",\"TX\",\"78701\",\"true\",\"2.50\",\"\"\r\n");

            var settings = new TestSettings();
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = inbox;
            settings.Values["1_OutBox"] = outbox;
            settings.Values["PaymentTypeID"] = "4";
            ProcessPaymentsSettingSingleton.Init(new[] { "Payment Service", "Test", "COUNTY", "10000" }, settings);
            var log = new List<string>();

            var dao = new selroVioPaymentDAO.selroVioPaymentDAL { DAOPrefix = "1" };
            // Captures log calls into a list as "parameters:result"; the test makes no assertions
            // about them.
            dao._delegateWriteToLog = (action, parameters, info, result) => log.Add(parameters + ":" + result);
            var payments = dao.GetPaymentRecords();

            var p = Assert.Single(payments);
            Assert.Equal("2024-TR-001", p.CaseNumber);
            // The quoted "125.50" field must parse to exactly 125.50m.
            Assert.Equal(125.50m, p.PaymentAmount);
            // The date "03/15/2024" and the time "10:05" are combined into one DateTime.
            Assert.Equal(new DateTime(2024, 3, 15, 10, 5, 0), p.PaymentDate);
            // The value 4 comes from the PaymentTypeID setting, not from any CSV column.
            Assert.Equal(4, p.PaymentTypeID);
            // The "true" SchoolElected field is stored as 1.
            Assert.Equal(1, p.SchoolElected);
            Assert.Equal("selroVioPayment", p.Source);
            // The file must be gone from the inbox, and exactly one file must be in the outbox.
            Assert.False(File.Exists(Path.Combine(inbox, "pay1.csv")));
            Assert.Single(Directory.GetFiles(outbox));
            // Recursive cleanup of the temporary root; it runs only when every assertion above has
            // passed.
            Directory.Delete(root, true);
        }
    }
}

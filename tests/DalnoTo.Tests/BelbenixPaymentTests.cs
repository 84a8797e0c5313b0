/*
 * Runs the Belbenix payment readers (BelbenixPaymentDAL, BelbenixPaymentCJDAL,
 * BelbenixPaymentPPDAL and BelbenixPaymentPPCIVDAL) over pipe-delimited files placed in a fresh
 * temporary inbox. Setup writes the file, points the prefix-1 settings at the inbox and outbox,
 * and calls ProcessPaymentsSettingSingleton.Init with those settings, so it must run before a
 * reader is built. Each test then calls GetPaymentRecords and checks the parsed fields, the Source
 * tag each reader stamps, and what becomes of the file: a good file leaves the inbox, while a line
 * with too many fields yields no records and leaves the file renamed with an .ERROR suffix. The
 * last test gets its reader through BLServiceFactory instead.
 */
using System;
using System.Globalization;
using System.IO;
using System.Threading;
using CitationDataReader;
using Xunit;

namespace DalnoTo.Tests
{
    public class BelbenixPaymentTests
    {
        // a payment folder with one pipe file, and the payment settings that point the DAO at it
        static string Setup(string content, TestSettings settings)
        {
            // A GUID in "N" form (32 hex digits, no hyphens) gives each test its own folder, so
            // tests do not share an inbox.
            string root = Path.Combine(Path.GetTempPath(), "belbenix-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(Path.Combine(root, "in")); Directory.CreateDirectory(Path.Combine(root, "out"));
            File.WriteAllText(Path.Combine(root, "in", "recv.txt"), content);
            // With UNC mode on, the reader with DAOPrefix "1" is expected to take its file from
            // the folder in 1_uncFile.
            settings.Values["1_UseUNCToGetData"] = "true";
            settings.Values["1_uncFile"] = Path.Combine(root, "in");
            settings.Values["1_OutBox"] = Path.Combine(root, "out");
            // The unprefixed PaymentTypeID of 6 is what the readers report unless a prefixed
            // 1_PaymentTypeID is set, as the last test shows with 9.
            settings.Values["PaymentTypeID"] = "6";
            // Init receives the same TestSettings object; the last test adds keys after this call
            // and still expects them to apply.
            ProcessPaymentsSettingSingleton.Init(new[] { "Payment Service", "Test", "COUNTY", "10000" }, settings);
            return root;
        }

        [Fact]
        public void BelbenixPaymentDAL_ReadsCollectionAgencyPipeRecords()
        {
            var settings = new TestSettings();
            // case_id|case_number|cubs_number|trans_date|tot_amt|col_fee|payee_name|chk_rte_num
            string root = Setup("1042|2023-CF-77|5501|031524|200.00|30.00|JOHN PAYER|CHK100\r\n", settings);

            // Reading trans_date 031524 as MMddyy gives 15 March 2024; tot_amt 200.00 becomes
            // PaymentAmount and col_fee 30.00 becomes CollectionFee.
            var payments = new DalnoTo.BelbenixPaymentDAL { DAOPrefix = "1" }.GetPaymentRecords();

            var p = Assert.Single(payments);
            Assert.Equal(1042, p.CaseID);
            Assert.Equal("2023-CF-77", p.CaseNumber);
            Assert.Equal(200.00m, p.PaymentAmount);
            Assert.Equal(30.00m, p.CollectionFee);
            Assert.Equal(new DateTime(2024, 3, 15), p.PaymentDate);
            Assert.Equal("cvCollection_Recv", p.Source);
            Assert.Equal(6, p.PaymentTypeID);
            // A file read without error is expected to be gone from the inbox afterwards.
            Assert.False(File.Exists(Path.Combine(root, "in", "recv.txt")));
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentDAL_ReadsTheDateMonthFirst_UnderADayFirstCulture()
        {
            var settings = new TestSettings();
            string root = Setup("1042|2023-CF-77|5501|031524|200.00|30.00|JOHN PAYER|CHK100\r\n", settings);
            // The culture is swapped after Setup and restored in finally, so a failed assertion
            // does not leave en-GB on the thread for later tests.
            CultureInfo culture = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("en-GB");
            try
            {
                var p = Assert.Single(new DalnoTo.BelbenixPaymentDAL { DAOPrefix = "1" }.GetPaymentRecords());
                // Day-first order would read 031524 as day 3 of month 15; the reader is expected
                // to keep month first and give 15 March 2024.
                Assert.Equal(new DateTime(2024, 3, 15), p.PaymentDate);
            }
            finally { Thread.CurrentThread.CurrentCulture = culture; }
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentDAL_KeepsAFileWithAMalformedLine_AsError()
        {
            var settings = new TestSettings();
            // The second line has ten fields instead of eight; although the first line is valid,
            // the whole file is expected to yield nothing.
            string root = Setup("1042|2023-CF-77|5501|031524|200.00|30.00|JOHN PAYER|CHK100\r\n1|2|3|4|5|6|7|8|9|10\r\n", settings);

            Assert.Empty(new DalnoTo.BelbenixPaymentDAL { DAOPrefix = "1" }.GetPaymentRecords());

            // The rejected file stays in the inbox under its old name plus .ERROR.
            Assert.True(File.Exists(Path.Combine(root, "in", "recv.txt.ERROR")));
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentCJDAL_ReadsClerkPaymentInterestAndFilingFee()
        {
            var settings = new TestSettings();
            // The fee IDs come from prefixed settings, not from the record, and are copied onto
            // the payment.
            settings.Values["1_FilingFeeID"] = "12";
            settings.Values["1_InterestFeeID"] = "13";
            // case_id|case_number|cubs_number|trans_date|tot_amt|int_amt|filing_fee|clerk_pmt|col_fee|payee_name|chk_rte_num
            string root = Setup("77|2022-CJ-9|600|031524|150.00|5.00|10.00|120.00|15.00|ANN PAYER|CHK7\r\n", settings);

            // In this eleven-field CJ layout the payment amount is clerk_pmt (120.00), not tot_amt
            // (150.00); int_amt and filing_fee fill InterestAmount and FilingFee.
            var payments = new DalnoTo.BelbenixPaymentCJDAL { DAOPrefix = "1" }.GetPaymentRecords();

            var p = Assert.Single(payments);
            Assert.Equal(120.00m, p.PaymentAmount);
            Assert.Equal(5.00m, p.InterestAmount);
            Assert.Equal(10.00m, p.FilingFee);
            Assert.Equal(12, p.FilingFeeID);
            Assert.Equal(13, p.InterestFeeID);
            Assert.Equal("cvCollection_Recv_CJ", p.Source);
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentPPCIVDAL_TakesThePaymentPlanFromTheCaseNumber()
        {
            var settings = new TestSettings();
            string root = Setup("88|2021CC000005-314|601|031524|40.00|0.00|PAT PAYER|CHK8\r\n", settings);

            // The case_number 2021CC000005-314 is split at the hyphen: the part before it stays
            // the case number and 314 becomes PaymentPlanID.
            var payments = new DalnoTo.BelbenixPaymentPPCIVDAL { DAOPrefix = "1" }.GetPaymentRecords();

            var p = Assert.Single(payments);
            Assert.Equal("cvCollection_Recv_PPCIV", p.Source);
            Assert.Equal("2021CC000005", p.CaseNumber);
            Assert.Equal(314, p.PaymentPlanID);
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentPPCIVDAL_ABareCaseNumber_GivesNoPaymentPlan()
        {
            var settings = new TestSettings();
            string root = Setup("88|2021000005|601|031524|40.00|0.00|PAT PAYER|CHK8\r\n", settings);

            // With no hyphen there is no plan part, and PaymentPlanID is expected to stay 0.
            var p = Assert.Single(new DalnoTo.BelbenixPaymentPPCIVDAL { DAOPrefix = "1" }.GetPaymentRecords());

            Assert.Equal(0, p.PaymentPlanID);
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentPPCIVDAL_KeepsAFileWithAMalformedLine_AsError()
        {
            var settings = new TestSettings();
            string root = Setup("88|2021CC000005-314|601|031524|40.00|0.00|PAT PAYER|CHK8\r\n1|2|3|4|5|6|7|8|9|10\r\n", settings);

            Assert.Empty(new DalnoTo.BelbenixPaymentPPCIVDAL { DAOPrefix = "1" }.GetPaymentRecords());

            Assert.True(File.Exists(Path.Combine(root, "in", "recv.txt.ERROR")));
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentPPDAL_KeepsAFileWithAMalformedLine_AsError()
        {
            var settings = new TestSettings();
            // The seven-field PP layout has no chk_rte_num; here too a ten-field line rejects the
            // whole file.
            string root = Setup("55|2020-SC-12|602|031524|75.00|5.00|PAM PAYER\r\n1|2|3|4|5|6|7|8|9|10\r\n", settings);

            Assert.Empty(new DalnoTo.BelbenixPaymentPPDAL { DAOPrefix = "1" }.GetPaymentRecords());

            Assert.True(File.Exists(Path.Combine(root, "in", "recv.txt.ERROR")));
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentPPDAL_ReadsAFileWithLineFeedEndings()
        {
            var settings = new TestSettings();
            string root = Setup("55|2020-SC-12|602|031524|75.00|5.00|PAM PAYER\n56|2020-SC-13|602|031524|25.00|5.00|AL PAYER\n", settings);

            // Lines end in a bare line feed instead of CR LF, and both records are still expected.
            Assert.Equal(2, new DalnoTo.BelbenixPaymentPPDAL { DAOPrefix = "1" }.GetPaymentRecords().Count);
            Directory.Delete(root, true);
        }

        [Fact]
        public void BelbenixPaymentPPDAL_ChosenByDaoSetting_ReadsPaymentPlanPayments_WithThePrefixsPaymentType()
        {
            var settings = new TestSettings();
            // no chk_rte_num: the short record is padded to its seven fields
            string root = Setup("55|2020-SC-12|602|031524|75.00|5.00|PAM PAYER\r\n", settings);
            // 1_PaymentTypeID of 9 is expected to win over the unprefixed 6 set in Setup.
            settings.Values["1_PaymentTypeID"] = "9";
            // 1_dao names an assembly file and a type separated by a semicolon; the factory builds
            // that reader for prefix 1, which the cvCollection_Recv_PP source below confirms.
            settings.Values["1_dao"] = "DalnoTo.dll;DalnoTo.BelbenixPaymentPPDAL";

            // The logging delegate ignores its calls; the test only needs the reader it wraps.
            var payments = BLServiceFactory.GetPaymentDataServiceWithLoggingDelegate("1", (action, parameters, info, result) => { }).GetPaymentRecords();

            var p = Assert.Single(payments);
            Assert.Equal("cvCollection_Recv_PP", p.Source);
            Assert.Equal(75.00m, p.PaymentAmount);
            Assert.Equal(9, p.PaymentTypeID);
            // With the reference field absent, ReferenceNumber is expected to be an empty string
            // rather than null.
            Assert.Equal("", p.ReferenceNumber);
            Directory.Delete(root, true);
        }
    }
}

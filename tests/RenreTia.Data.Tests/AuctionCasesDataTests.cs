/*
 * Tests dalAuctionCases against a FakeSqlServer, each test with its own server. A test registers a
 * table under a procedure name fragment and calls one data-access method. It then checks the
 * objects built from the rows and the procedure name and parameter values the server recorded.
 */
using System;
using System.Data;
using System.Linq;
using RenreTia.Core;
using RenreTia.Data;
using Xunit;

namespace RenreTia.Tests
{
    /// <summary>047's data access against a fake SQL Server on 127.0.0.1.</summary>
    public class AuctionCasesDataTests
    {
        [Fact]
        public void CasesToSend_RowsOfTheProcedureBecomeCasesByColumnName()
        {
            using (FakeSqlServer sql = new FakeSqlServer())
            {
                DataTable t = new DataTable();
                t.Columns.Add("RenreTiaID", typeof(int));
                t.Columns.Add("CaseId", typeof(int));
                t.Columns.Add("CaseNumber", typeof(string));
                t.Columns.Add("EventStatus", typeof(string));
                // A column with no matching property must be skipped without error while the rest
                // still map by name.
                t.Columns.Add("NotAProperty", typeof(string));
                t.Rows.Add(7, 1001, "2024-CA-000594", "C", "x");
                t.Rows.Add(8, 1002, "2024-CA-000595", "A", "y");
                sql.AddResult("RenreTia_CasesToSend", t);

                AuctionCases cases;
                using (dalAuctionCases dal = new dalAuctionCases(sql.ConnectionString))
                    cases = dal.GetCasesToSend();

                // Both rows of the registered table become cases, in table order.
                Assert.Equal(2, cases.Count);
                AuctionCase first = (AuctionCase)cases[0];
                Assert.Equal(7, first.RenreTiaID);
                Assert.Equal(1001, first.CaseId);
                Assert.Equal("2024-CA-000594", first.CaseNumber);
                // EventStatus "C" is expected to surface as CaseStatus CANCEL.
                Assert.Equal("CANCEL", first.CaseStatus);
                // The fake records a procedure call as "EXEC " plus the procedure name.
                Assert.Equal("EXEC RenreTia_CasesToSend", sql.Calls.Last().Text);
            }
        }

        [Fact]
        public void InstrumentNumber_JoinsTheClerkNumbersWithCommas()
        {
            using (FakeSqlServer sql = new FakeSqlServer())
            {
                DataTable t = new DataTable();
                t.Columns.Add("ClerkNumber", typeof(string));
                t.Rows.Add("A1");
                t.Rows.Add("B2");
                t.Rows.Add("C3");
                sql.AddResult("RenreTia_InstrumentNumber", t);

                string result;
                using (dalAuctionCases dal = new dalAuctionCases(sql.ConnectionString))
                    result = dal.InstrumentNumber(1001, 7);

                // The three ClerkNumber rows are joined in row order with commas and no spaces.
                Assert.Equal("A1,B2,C3", result);
                FakeSqlServer.SqlCall call = sql.Calls.Last();
                Assert.Equal(1001, call.Values["@CaseID"]);
                Assert.Equal(7, call.Values["@RenreTiaID"]);
            }
        }

        [Fact]
        public void SentFileFailed_PassesTheCaseAndTheCauseToTheProcedure()
        {
            using (FakeSqlServer sql = new FakeSqlServer())
            {
                using (dalAuctionCases dal = new dalAuctionCases(sql.ConnectionString))
                    dal.SentFileFailed(7, "upload refused");

                FakeSqlServer.SqlCall call = sql.Calls.Single(c => c.Text == "EXEC RenreTia_SetFileFailed");
                Assert.Equal(7, call.Values["@renreTiaID"]);
                Assert.Equal("upload refused", call.Values["@causeOfFailed"]);
            }
        }

        [Fact]
        public void CaseDetails_KeepsOnlyTheFirstRowOfTheProcedure()
        {
            using (FakeSqlServer sql = new FakeSqlServer())
            {
                DataTable t = new DataTable();
                t.Columns.Add("PropertyAddress", typeof(string));
                t.Columns.Add("LegalDescription", typeof(string));
                t.Rows.Add("12 Main St", "LOT 4 BLOCK 2");
                t.Rows.Add("14 Main St", "LOT 5 BLOCK 2");
                sql.AddResult("RenreTia_CaseDetails", t);

                AuctionCaseDetails details;
                using (dalAuctionCases dal = new dalAuctionCases(sql.ConnectionString))
                    details = dal.CaseDetails(1001);

                // The procedure returns two rows, but only the first is expected to become a
                // detail.
                AuctionCaseDetail only = (AuctionCaseDetail)details.Single();
                Assert.Equal("12 Main St", only.PropertyAddress);
                Assert.Equal(1001, sql.Calls.Single(c => c.Text == "EXEC RenreTia_CaseDetails").Values["@caseId"]);
            }
        }
    }
}

/*
 * Tests the data layer against SQL Server when no remote data service is set, using FakeSqlServer.
 * AddResult gives the fake the rows to return for a stored procedure, and Calls records each
 * command's text and parameter values. Each test builds one data-layer object on the fake's
 * connection string with the "Court" settings group and calls one method. It then checks either
 * the mapped result or the recorded EXEC and its parameters. xUnit creates a new instance for each
 * test, so each test gets its own fake server, which Dispose shuts down.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Threading;
using Benchmark.Core;
using Benchmark.Core.Entities;
using RenreTia.Tests;
using Xunit;

namespace Benchmark.Data.Tests
{
    /// <summary>
    /// With no remote data service set, the data layer reads and writes SQL Server (here the fake SQL Server on
    /// 127.0.0.1 that answers the rows each test gives).
    /// </summary>
    public class SqlServerTests : IDisposable
    {
        /// <summary>
        /// A new fake for each test instance, so Calls holds only this test's commands.
        /// </summary>
        private readonly FakeSqlServer _sql = new FakeSqlServer();
        private readonly ConnectionInfo _conn;

        public SqlServerTests()
        {
            _conn = new ConnectionInfo { ConnectionString = _sql.ConnectionString, SettingsGroup = "Court" };
        }

        [Fact]
        public void CaseFeesAreReadForTheCaseWithTheirAmounts()
        {
            var rows = new DataTable();
            rows.Columns.Add("FeeCode", typeof(string));
            rows.Columns.Add("Assessed", typeof(bool));
            rows.Columns.Add("TotalFee", typeof(double));
            rows.Columns.Add("Paid", typeof(double));
            rows.Columns.Add("Outstanding", typeof(double));
            // FILING: 300 total, 100 paid and 200 outstanding; these are doubles in the table, but
            // the entity amounts are compared as decimals (200m, 2.5m).
            rows.Rows.Add("FILING", true, 300.0, 100.0, 200.0);
            rows.Rows.Add("COPY", false, 2.5, 0.0, 2.5);
            _sql.AddResult("Web_GetCaseFees", rows);

            var fees = new dalCase(_conn, new User { PartyId = 4 }, null).GetCaseFees(7);

            // The fees keep the order of the rows.
            Assert.Equal(new[] { "FILING", "COPY" }, fees.Select(f => f.FeeCode));
            Assert.Equal(200m, fees[0].Outstanding);
            Assert.True(fees[0].Assessed);
            Assert.Equal(2.5m, fees[1].TotalFee);
            // The case id reaches the procedure as the int 7.
            Assert.Equal(7, _sql.Calls.Single(c => c.Text == "EXEC Web_GetCaseFees").Values["@CaseId"]);
        }

        [Fact]
        public void AllDocketsGoToTheCartOfTheSignedInPartyInOneCall()
        {
            // The comma-separated docket ids go as a single parameter in one call, and the party
            // comes from the User rather than from an argument.
            new dalWebPurchase(_conn, new User { PartyId = 21 }, null).AddAllToCart("301,302,305");

            var call = _sql.Calls.Single(c => c.Text == "EXEC Web_AddAllToCartWebPurchase");
            Assert.Equal("301,302,305", call.Values["@CaseDocketIDs"]);
            Assert.Equal(21, call.Values["@PartyId"]);
        }

        [Fact]
        public void AnApplicationTemplateLoadsWithAHeaderThatHasNoTable()
        {
            // A HEADER item must load as ApplicationTemplateDataType.Header and keep its question
            // text; no rows are registered with the fake for this test.
            var header = new ApplicationTemplate { ObjectType = "HEADER", FieldQuestion = "Applicant" };
            var group = new CourtTypeApplicationGroup { CourtTypeID = 3, Templates = new List<List<ApplicationTemplate>> { new List<ApplicationTemplate> { header } } };

            var loaded = new dalEFile(_conn, new User { PartyId = 4 }, null).LoadApplicationTemplate(group);

            // The nested Single calls check that there is exactly one template list holding
            // exactly one item.
            var item = Assert.Single(Assert.Single(loaded.Templates));
            Assert.Equal(ApplicationTemplateDataType.Header, item.DataTypeEnum);
            Assert.Equal("Applicant", item.FieldQuestion);
        }

        [Fact]
        public void CalendarCourtEventIsReadForTheSignedInParty()
        {
            // Both the event id and the signed-in party's id are sent to the procedure.
            new dalCourtEvent(_conn, new User { PartyId = 21 }, null).GetCalendarCourtEvent(305);

            var call = _sql.Calls.Single(c => c.Text == "EXEC Web_GetCalendarCourtEventById");
            Assert.Equal(305, call.Values["@CourtEventId"]);
            Assert.Equal(21, call.Values["@PartyId"]);
        }

        [Fact]
        public void JudgeCalendarBoundsAreTheGivenDaysUnderADayFirstCulture()
        {
            // en-GB reads dates day-first, so any culture-dependent text round trip of 15 March
            // would fail or move the bounds.
            var culture = Thread.CurrentThread.CurrentCulture;
            Thread.CurrentThread.CurrentCulture = new CultureInfo("en-GB");
            try
            {
                new dalCourtEvent(_conn, new User { PartyId = 21 }, null).GetCourtEventsForJudge(new DateTime(2024, 3, 15, 9, 30, 0), new DateTime(2024, 3, 20), 21, 0);
            }
            finally
            {
                // Restores the thread's culture so that tests run later on this thread are not
                // affected.
                Thread.CurrentThread.CurrentCulture = culture;
            }

            var call = _sql.Calls.Single(c => c.Text == "EXEC Web_GetCourtEventsForDateRange_JudgeFilter");
            // The from bound is cut to midnight: 15 March at 09:30 becomes 15 March at 00:00.
            Assert.Equal(new DateTime(2024, 3, 15), call.Values["@fromDate"]);
            // The to bound is stretched to the last second of its day: 20 March becomes 20 March
            // at 23:59:59.
            Assert.Equal(new DateTime(2024, 3, 20, 23, 59, 59), call.Values["@toDate"]);
        }

        [Fact]
        public void ABookingWithNoCaseGivesAnEmptyCaseNumber()
        {
            // No rows are registered for this lookup, and the method returns an empty string
            // rather than null.
            Assert.Equal("", new dalJail(_conn, new User { PartyId = 4 }, null).CaseNumberForBooking("J-77", "B-100"));
        }

        [Fact]
        public void AStoredProcedureTableGetsThePassedParameters()
        {
            var rows = new DataTable();
            rows.Columns.Add("FeeCode", typeof(string));
            rows.Rows.Add("FILING");
            _sql.AddResult("Web_GetCaseFees", rows);

            // Parameters are passed as "Name|value" text, so the value reaches the procedure as
            // the string "7" rather than an int.
            var dt = new dalQuery(_conn, new User { PartyId = 4 }, null).GetDataTableSP("Web_GetCaseFees", new[] { "CaseId|7" });

            Assert.Equal("FILING", dt.Rows[0]["FeeCode"]);
            Assert.Equal("7", _sql.Calls.Single(c => c.Text == "EXEC Web_GetCaseFees").Values["@CaseId"]);
        }

        public void Dispose()
        {
            _sql.Dispose();
        }
    }
}

/*
 * Each test queues rows on a CourtSql, keyed by a piece of SQL text, and runs a business service
 * over the real data providers. It then checks both the returned values and the parameters
 * recorded on the calls those providers sent. The CourtSql and user belong to one test instance,
 * and the CourtSql is disposed after the test. The civil-filing test uses neither and only maps a
 * case onto a filing message.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Data;
using BusinessTestDoubles;
using Oasis.LegalXml.CourtFiling.v40.Civil;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// The e-filing log search (EFileLog), the case of a jail booking and jail intake (Jail), and the civil case
    /// filing message (eFileUtility): through the 041 providers on the fake SQL Server on 127.0.0.1.
    /// </summary>
    public class FilingAndJailTests : IDisposable
    {
        private readonly CourtSql _sql = new CourtSql();
        private readonly User _user = new User { PartyId = 8 };

        [Fact]
        public void EFileLogSearchByIdReadsThePageAndLogsTheSearchInTheEFileLog()
        {
            // The log insert returns ID 600, and the later update must name that same id, which
            // ties the search's log entry to its result.
            _sql.Rows("Web_InsertEFileLogEntry", new[] { "ID" }, new object[] { 600 });
            // TotalRows comes from the TotalRowCount of 51 on this row, not from the single row
            // actually returned.
            _sql.Rows("tblWebLog AS wl", new[] { "TotalRowCount", "RowNumber", "Action" }, new object[] { 51, 1, "SUBMIT FILING" });
            var log = new EFileLog(_sql.Connection, _user, new List<ILog> { new dalLog(_sql.Connection, _user, null) }, null, null);

            var found = log.GetLogEntriesForSearch(_user, 1, 25, 100, eFileLogId: 31);

            Assert.Equal("SUBMIT FILING", found.LogEntries.Single().Action);
            Assert.Equal(51, found.TotalRows);
            // The id reaches the query as the string "31", not as an int.
            Assert.Equal("31", _sql.Server.Calls.Single(c => c.Text.Contains("tblWebLog AS wl")).Values["@WebLogId"]);
            Assert.Equal("EFILE LOG SEARCH", _sql.Call("Web_InsertEFileLogEntry").Values["@Action"]);
            var update = _sql.Call("Web_UpdateEFileLogEntry");
            Assert.Equal(600, update.Values["@id"]);
            Assert.Equal("SUCCESS", update.Values["@ActionResult"]);
        }

        private Jail NewJail() => new Jail(_sql.Connection, _user, new List<IJail> { new dalJail(_sql.Connection, _user, null) }, new List<ILog>(), null, null);

        [Fact]
        public void CaseNumberOfABookingIsFoundByJailReferenceOrBookingNumber()
        {
            _sql.Rows("FROM tblJailBooking j", new[] { "CaseNumber" }, new object[] { "2026 CF 000321" });

            Assert.Equal("2026 CF 000321", NewJail().GetCaseNumber("J-77", "B-2026-1"));

            var call = _sql.Server.Calls.Single(c => c.Text.Contains("FROM tblJailBooking j"));
            Assert.Equal("J-77", call.Values["@jailRefNum"]);
            Assert.Equal("B-2026-1", call.Values["@bookingNumber"]);
        }

        [Fact]
        public void IntakeAlreadyBookedMakesNoSecondCase()
        {
            _sql.Rows("SELECT COUNT(*) FROM tblJailBooking", new[] { "Count" }, new object[] { 1 });

            Assert.False(NewJail().ProcessItem(new IntakeFirstAppearance { IntakeFirstAppearanceId = 501, JailInmateLink = 9001 }));

            // Single() shows that the count check is the only SQL sent. A count of 1 stops
            // ProcessItem before any insert, and the call returns false.
            var check = _sql.Server.Calls.Single();
            // Both ids reach the query as strings.
            Assert.Equal("501", check.Values["@jailId"]);
            Assert.Equal("9001", check.Values["@partyId"]);
        }

        [Fact]
        public void CivilFilingMessageCarriesTheCasesNumberAndCourtType()
        {
            var civil = new CivilCaseType();

            // Maps a case onto a civil message with no provider or database. The case number lands
            // in CaseTrackingID and the court type code in ActivityDescriptionText.
            eFileUtility.BenchmarkToPortal(new Benchmark.Core.CourtCase { CaseNumber = "2026 CA 000045", CourtTypeCode = "CA" }, civil);

            Assert.Equal("2026 CA 000045", civil.CaseTrackingID.Single().Value);
            Assert.Equal("CA", civil.ActivityDescriptionText.Single().Value);
        }

        public void Dispose() => _sql.Dispose();
    }
}

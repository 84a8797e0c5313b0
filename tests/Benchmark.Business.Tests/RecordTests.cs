/*
 * Five tests, one each for Notes, WebLog, AuditInfo, Query and WebLink. Each service is built on a
 * real data provider over the CourtSql server. Each test seeds the rows a command returns, calls
 * one service method, then checks both the mapped result and the parameters recorded for the
 * command. A test instance shares one server and one user with PartyId 8, and Dispose closes the
 * server.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Data;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Notes, the web log, audits, query runs and web links: each service through its 041 data provider on the
    /// court database (the fake SQL Server on 127.0.0.1).
    /// </summary>
    public class RecordTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own server and its own
        /// recorded calls.
        /// </summary>
        private readonly CourtSql _sql = new CourtSql();
        private readonly User _user = new User { PartyId = 8 };

        [Fact]
        public void DocketNotesShownAreTheUsersOwnAndThoseItsRightsAllowWithTheirDocuments()
        {
            // Three notes: note 1 is private to party 8 (the user), note 2 is private to party 9,
            // and note 3 is public. Only notes 1 and 3 are expected back.
            _sql.Rows("Web_GetCaseDocketNotes", new[] { "CaseNoteId", "PartyId", "PrivateNote", "NoteText" },
                new object[] { 1, 8, (short)1, "MY PRIVATE NOTE" },
                new object[] { 2, 9, (short)1, "ANOTHER CLERK'S PRIVATE NOTE" },
                new object[] { 3, 9, (short)0, "PUBLIC NOTE" });
            var notes = new Notes(_sql.Connection, _user, new List<INotes> { new dalNotes(_sql.Connection, _user, null) }, new List<ILog>(), null, null);

            var shown = notes.ViewableCaseDocketNotes(40);

            // Another party's private note is dropped, and the remaining notes keep their seeded
            // order.
            Assert.Equal(new[] { 1, 3 }, shown.Select(n => n.CaseNoteId));
            Assert.Equal(40, _sql.Call("Web_GetCaseDocketNotes").Values["@CaseDocketID"]);
            // Documents are fetched once for each shown note, in order, so none are fetched for
            // the dropped note 2.
            Assert.Equal(new object[] { 1, 3 }, _sql.Server.Calls.Where(c => c.Text == "EXEC Web_GetCaseNoteDocuments").Select(c => c.Values["@CaseNoteID"]));
        }

        [Fact]
        public void WebLogSearchByIdPagesTheRowsAndLogsTheSearch()
        {
            // The insert returns ID 500, and the later update of the same log entry must carry
            // that id.
            _sql.Rows("Web_InsertLogEntry", new[] { "ID" }, new object[] { 500 });
            // TotalRowCount 51 must give 3 pages, which fits 25 rows per page: 51 / 25 rounded up.
            _sql.Rows("tblWebLog AS wl", new[] { "TotalRowCount", "RowNumber", "WebLogId", "Action" }, new object[] { 51, 1, 77, "LOAD CASE" });
            var logs = new List<ILog> { new dalLog(_sql.Connection, _user, null) };

            var found = new WebLog(_sql.Connection, _user, logs, null, null).GetLogEntriesForSearch(_sql.Connection, _user, 1, 25, 100, webLogID: 77);

            Assert.Equal("LOAD CASE", found.LogEntries.Single().Action);
            Assert.Equal(51, found.TotalRows);
            Assert.Equal(3, found.Pages);
            var search = _sql.Server.Calls.Single(c => c.Text.Contains("tblWebLog AS wl"));
            // The id filter is a parameterised condition. Its parameter is sent as the string "77"
            // even though an int was passed.
            Assert.Contains("wl.WebLogId = @WebLogId", search.Text);
            Assert.Equal("77", search.Values["@WebLogId"]);
            // The search itself is logged: first an insert with action WEB LOG SEARCH, then an
            // update of entry 500 to SUCCESS.
            Assert.Equal("WEB LOG SEARCH", _sql.Call("Web_InsertLogEntry").Values["@Action"]);
            var update = _sql.Call("Web_UpdateLogEntry");
            Assert.Equal(500, update.Values["@id"]);
            Assert.Equal("SUCCESS", update.Values["@ActionResult"]);
        }

        [Fact]
        public void AuditOfCourtEventsIsReadForTheEventsAsked()
        {
            _sql.Rows("Web_GetAuditForEvent", new[] { "AuditID", "SourceTableName", "Action" }, new object[] { 90, "tblEvent", "UPDATE" });
            var audit = new AuditInfo(_sql.Connection, _user, new List<IAudit> { new dalAudit(_sql.Connection, _user, null) }, new List<ILog>(), null, null);

            // The event ids reach the procedure as the same comma-separated string, not split into
            // separate calls.
            var entry = Assert.Single(audit.GetAuditForEvent("41,42"));

            Assert.Equal(90, entry.AuditID);
            Assert.Equal("UPDATE", entry.Action);
            Assert.Equal("41,42", _sql.Call("Web_GetAuditForEvent").Values["@EventIds"]);
        }

        [Fact]
        public void QueryRunGivesItsRowsAsTheResultsTable()
        {
            // The rows seeded under this fragment of the query text are the ones the query run
            // must return.
            _sql.Rows("FROM tblCase", new[] { "CaseNumber" }, new object[] { "2026 CF 000123" }, new object[] { "2026 CF 000124" });
            var query = new Query(_sql.Connection, _user, new List<ILog>(), new List<IQuery> { new dalQuery(_sql.Connection, _user, null) }, null, null);

            var table = query.ExecuteQuery("SELECT CaseNumber FROM tblCase");

            // The returned DataTable is named "results" and holds the rows in their seeded order.
            Assert.Equal("results", table.TableName);
            Assert.Equal(new[] { "2026 CF 000123", "2026 CF 000124" }, table.Rows.Cast<System.Data.DataRow>().Select(r => (string)r["CaseNumber"]));
        }

        [Fact]
        public void NewWebLinkIsStoredForTheUsersPartyAndGetsTheStoredId()
        {
            // The insert returns WebLinkID 12, and AddWebLink must hand that id back.
            _sql.Rows("Web_InsertWebLink", new[] { "WebLinkID" }, new object[] { 12 });
            var links = new WebLink(_sql.Connection, _user, null, null, new List<ILog>(), new List<ILink> { new dalLink(_sql.Connection, _user, null) }, null, null);

            Assert.Equal(12, links.AddWebLink("Forms", "Fee schedule", "http://127.0.0.1/fees", "Fees"));

            var call = _sql.Call("Web_InsertWebLink");
            // The party comes from the user (8), because AddWebLink takes no party argument.
            Assert.Equal(8, call.Values["@PartyID"]);
            Assert.Equal("Fee schedule", call.Values["@Name"]);
            Assert.Equal("http://127.0.0.1/fees", call.Values["@URL"]);
        }

        public void Dispose() => _sql.Dispose();
    }
}

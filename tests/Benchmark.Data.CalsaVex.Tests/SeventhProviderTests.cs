/*
 * Exercises the Seventh provider classes against two local back ends built for each test. One is a
 * case service host opened from a JSON data file. The other is _sql, an in-process SQL server that
 * returns tables registered per stored procedure and records each call with its parameter values.
 * Each test registers rows, builds one provider object with the shared user, connection, cache and
 * session, and calls one operation. It then checks both the merged result and the recorded calls,
 * including log entries written through Web_InsertLogEntry. xUnit creates a new instance for each
 * fact, so the constructor and Dispose bracket every test.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.ServiceModel;
using Benchmark.Core;
using Benchmark.Data;
using Benchmark.Data.CalsaVex;
using RenreTia.Tests;
using Xunit;

namespace Benchmark.Data.CalsaVex.Tests
{
    /// <summary>
    /// Dictionary-backed ISession: the indexer returns null and Get returns default(T) for a
    /// missing key, Abandon only clears the items, and Timeout is stored without effect.
    /// </summary>
    internal class MemorySession : ISession
    {
        private readonly Dictionary<string, object> _items = new Dictionary<string, object>();
        public bool Contains(string key) => _items.ContainsKey(key);
        public void Insert(string key, object value) => _items[key] = value;
        public T Get<T>(string key) => _items.TryGetValue(key, out var v) ? (T)v : default(T);
        public bool Exists() => true;
        public void Remove(string key) => _items.Remove(key);
        public void Update<T>(string key, T value) => _items[key] = value;
        public void Abandon() => _items.Clear();
        public void Clear() => _items.Clear();
        public object this[string key] { get => _items.TryGetValue(key, out var v) ? v : null; set => _items[key] = value; }
        public int Timeout { get; set; }
    }

    /// <summary>
    /// The provider's operation groups against the case-management service's stand-in (stubs/SeventhService on
    /// 127.0.0.1, with this project's data file) and the local court database (the fake SQL Server on 127.0.0.1,
    /// which also takes the provider's log entries).
    /// </summary>
    [Collection("DataServiceSettings")]
    public class SeventhProviderTests : IDisposable
    {
        /// <summary>
        /// Each test instance gets its own server, so registered results and recorded calls do not
        /// carry over between tests.
        /// </summary>
        private readonly FakeSqlServer _sql = new FakeSqlServer();
        private readonly ServiceHost _ccis;
        private readonly ConnectionInfo _conn;
        /// <summary>
        /// Party 3 is the calling user, with its court-type, case-type and division lists set to
        /// empty collections rather than left null.
        /// </summary>
        private readonly User _user = new User { PartyId = 3, RoleTypeID = 1, CourtTypes = new CourtCaseCourtTypes(), CaseTypes = new CourtCaseTypes(), Divisions = new Divisions() };
        /// <summary>
        /// The cache and session are shared by every provider object a test builds, so data stored
        /// by one call can serve a later one.
        /// </summary>
        private readonly MemoryCache _cache = new MemoryCache();
        private readonly MemorySession _session = new MemorySession();

        public SeventhProviderTests()
        {
            // Binding to port 0 yields a free port, which is released so the case service can
            // listen on it.
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            string url = "http://127.0.0.1:" + ((IPEndPoint)l.LocalEndpoint).Port + "/CcisGetService";
            l.Stop();
            _ccis = global::SeventhService.StandIn.Program.Open(url, Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ccis-provider-data.json"));
            // Enlist=false stops SqlClient from enlisting the connection in an ambient
            // transaction.
            _conn = new ConnectionInfo { ServiceURL = url, ConnectionString = _sql.ConnectionString + ";Enlist=false", SettingsGroup = "Court" };
        }

        /// <summary>
        /// Column types come from the first row's values, so that row needs a non-null value in
        /// each column; with no rows every column is a string.
        /// </summary>
        private static DataTable Table(string[] columns, params object[][] rows)
        {
            var t = new DataTable();
            for (int i = 0; i < columns.Length; i++) t.Columns.Add(columns[i], rows.Length > 0 ? rows[0][i].GetType() : typeof(string));
            foreach (var r in rows) t.Rows.Add(r);
            return t;
        }

        /// <summary>
        /// Registers the table as the result _sql returns for the named procedure.
        /// </summary>
        private void Rows(string procedure, string[] columns, params object[][] rows) => _sql.AddResult(procedure, Table(columns, rows));

        [Fact]
        public void CourtEventsOfADayComeFromTheServiceWithLocalAndScheduledCasesCounted()
        {
            // Event 801 reports CaseCount 5, which includes the 2 scheduled cases returned here.
            Rows("Web_GetEventScheduledCaseCount", new[] { "EventId", "CaseCount" }, new object[] { 801, 2 });
            var events = new SeventhCourtEvent(_user, _conn, _cache, _session, null);

            var day = events.GetCourtEvents(new DateTime(2026, 3, 2), new DateTime(2026, 3, 3), 3, true);

            var e = Assert.Single(day);
            Assert.Equal(801, e.EventId);
            Assert.Equal(5, e.CaseCount);
            Assert.Equal("SMITH, ANNE", e.Judge);
            Assert.Equal("ARRAIGNMENT", e.Type);
            Assert.Equal(12, e.JudgeId);
            Assert.Equal(new DateTime(2026, 3, 2, 9, 0, 0), e.Start);
            // _sql records a stored-procedure call as "EXEC " plus the procedure name.
            var count = _sql.Calls.Single(c => c.Text == "EXEC Web_GetEventScheduledCaseCount");
            // The ids of both events 801 and 802 go in one comma-separated parameter, while only
            // event 801 is returned.
            Assert.Equal("801,802", count.Values["@EventIds"]);
            // The search writes its own log entry to the local database, with an action beginning
            // ExecuteCourtEventSearch.
            Assert.Contains(_sql.Calls, c => c.Text == "EXEC Web_InsertLogEntry" && ((string)c.Values["@Action"]).StartsWith("ExecuteCourtEventSearch"));
        }

        [Fact]
        public void NameSearchGivesTheDefendantsCaseFromTheService()
        {
            var search = new SeventhSearch(_user, _conn, _cache, _session, null);

            // The name parts travel in one search string separated by pipe characters.
            var found = search.PerformSearch(new CaseSearchFilter { Type = SearchType.CaseName, search = "ROE|||MARY" });

            var row = Assert.Single(found);
            Assert.Equal("2024-CF-000456", row.CaseNumber);
            Assert.Equal(1002, row.CaseId);
            Assert.True(row.DefendantParty);
        }

        [Fact]
        public void DocketOfAFilingCarriesItsDocumentFromTheService()
        {
            var dockets = new SeventhCaseDocket(_user, _conn, _cache, _session, null);

            var docket = dockets.GetCaseDocket(7001, true, false, 1001);

            var data = Assert.Single(docket.Data);
            Assert.Equal("pdf", data.Extension);
            // The document bytes arrive unchanged and are read here as ASCII text.
            Assert.Equal("%PDF-1.4 order of release", System.Text.Encoding.ASCII.GetString(data.Document));
        }

        [Fact]
        public void CaseDocketsAreTheServicesFilingsWithTheLocalNoteCounts()
        {
            // The note count for docket 7001 comes from the local database and is merged onto the
            // filing from the service.
            Rows("Web_GetCaseDocketNoteCounts", new[] { "CaseDocketId", "NoteCount" }, new object[] { 7001, 2 });
            var cases = new SeventhCase(_user, _conn, new dalNotes(_conn, _user, _cache), _cache, _session, null);

            var docket = Assert.Single(cases.GetCaseDockets(1001, 3));

            Assert.Equal(7001, docket.CaseDocketId);
            Assert.Equal("ORDER ORDER OF RELEASE", docket.DocketText);
            Assert.Equal(new DateTime(2024, 3, 2), docket.DocketDate);
            Assert.Equal(2, docket.NoteCount);
            // The docket ids are sent as text, so a single docket gives "7001".
            Assert.Equal("7001", _sql.Calls.Single(c => c.Text == "EXEC Web_GetCaseDocketNoteCounts").Values["@CaseDocketID"]);
        }

        [Fact]
        public void EachUserGetsTheDocketCodesOfHisOwnPartyFromTheSharedCache()
        {
            // The docket code id is 100 plus the @JudgeID value, so each result shows whose codes
            // were loaded.
            _sql.Responder = c => c.Text == "EXEC Web_GetAllDocketCodes" ? Table(new[] { "Code", "DocketCodeId", "DocketText" }, new object[] { "ORD", 100 + (int)c.Values["@JudgeID"], "ORDER" }) : null;
            var other = new User { PartyId = 4, RoleTypeID = 1, CourtTypes = new CourtCaseCourtTypes(), CaseTypes = new CourtCaseTypes(), Divisions = new Divisions() };

            var first = Assert.Single(new SeventhCase(_user, _conn, new dalNotes(_conn, _user, _cache), _cache, _session, null).GetCaseDockets(1001, 3));
            // The second user gets a new session, which leaves the cache as the only store the two
            // users share.
            var second = Assert.Single(new SeventhCase(other, _conn, new dalNotes(_conn, other, _cache), _cache, new MemorySession(), null).GetCaseDockets(1001, 4));

            // 103 and 104 show that the cached codes are kept per party, so user 4 never receives
            // user 3's list.
            Assert.Equal(103, first.DocketCodeID);
            Assert.Equal(104, second.DocketCodeID);
        }

        [Fact]
        public void PageOfADocketAlreadyReadIsServedFromTheSessionWithItsExtension()
        {
            // Reading the docket fetches its document once, which logs one GetFilingDocument
            // entry.
            new SeventhCaseDocket(_user, _conn, _cache, _session, null).GetCaseDocket(7001, true, false, 1001);
            int served = _sql.Calls.Count(c => c.Text == "EXEC Web_InsertLogEntry" && ((string)c.Values["@Action"]).StartsWith("GetFilingDocument"));
            Assert.Equal(1, served);

            // The page is found in _session, so no second GetFilingDocument entry is logged, as
            // the last assertion checks.
            var page = new SeventhDocument(_user, _conn, _cache, _session, null).GetPageExtension(7001, false);

            Assert.Equal("pdf", page.Extension);
            // page.Data holds the list of document results serialized with BinaryFormatter.
            var data = (System.Collections.Generic.List<CaseDocketDocumentResult<byte[]>>)new System.Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(new MemoryStream(page.Data));
            Assert.Equal("%PDF-1.4 order of release", System.Text.Encoding.ASCII.GetString(data.Single().Document));
            Assert.Equal(served, _sql.Calls.Count(c => c.Text == "EXEC Web_InsertLogEntry" && ((string)c.Values["@Action"]).StartsWith("GetFilingDocument")));
        }

        [Fact]
        public void JudgesDocumentsInCourtGetTheirCaseNumbersFromTheService()
        {
            // The local row carries only the CaseID; the case number is filled in from the
            // service.
            Rows("Web_GetTodayDocuments_InCourt", new[] { "CaseID", "Description" }, new object[] { 1001, "ORDER OF RELEASE" });
            var today = new SeventhJudgeToday(_user, _conn, _cache, _session, new dalJudgeToday(_conn, _user, _cache), null);

            var doc = Assert.Single(today.GetTodayDocumentsInCourt(new DateTime(2026, 3, 2), 3));

            Assert.Equal("2024-CF-000123", doc.CaseNumber);
            // The user's party id is sent to the procedure as @PartyID.
            Assert.Equal(3, _sql.Calls.Single(c => c.Text == "EXEC Web_GetTodayDocuments_InCourt").Values["@PartyID"]);
        }

        [Fact]
        public void PartyIsReadFromTheServiceWithItsName()
        {
            var parties = new SeventhParty(_user, _conn, _cache, _session, null);

            var party = parties.GetParty(5002, false);

            Assert.Equal("ROE", party.LastOrBusinessName);
            Assert.Equal("MARY", party.FirstName);
            Assert.Equal(5002, party.PartyId);
        }

        [Fact]
        public void WatchedCasesGetTheirNumbersAndStylesFromTheService()
        {
            _sql.AddResult("Web_GetWatchListForParty", Table(new[] { "CaseId" }, new object[] { 1002 }));
            var watch = new SeventhWatchList(_user, _conn, _cache, _session, new dalWatchList(_conn, _user, _cache), null);

            // The watch list itself comes from Web_GetWatchListForParty, while case 1002's number
            // and style come from the service.
            var row = Assert.Single(watch.GetWatchListForUser(true, 3));

            Assert.Equal("2024-CF-000456", row.CaseNumber);
            Assert.Equal("STATE VS ROE, MARY", row.CaseStyle);
            Assert.Equal(3, _sql.Calls.Single(c => c.Text == "EXEC Web_GetWatchListForParty").Values["@PartyID"]);
        }

        [Fact]
        public void TemplateCaseHoldsTheServicesCaseJudgeDivisionAndDefendant()
        {
            var helper = new SeventhDocumentTemplateHelper(_user, _conn, null, _cache, _session, null);

            // The judge, division and first defendant of case 1001 are all built from the service
            // record.
            var c = helper.GetCase(1001);

            Assert.Equal("2024-CF-000123", c.CaseNumber);
            Assert.Equal("SMITH, ANNE", c.Judge.LastOrBusinessName);
            Assert.Equal("FELONY DIVISION A", c.Division.DivisionName);
            Assert.NotNull(c.FirstDefendant);
        }

        [Fact]
        public void PendingOrdersGetTheirCaseNumberAndDefendantFromTheServiceOncePerCase()
        {
            // Two local rows belong to the same case 1001.
            Rows("Web_GetPendingDocuments_InCourt_2_7", new[] { "CaseID", "Description" }, new object[] { 1001, "ORDER OF RELEASE" }, new object[] { 1001, "ORDER SETTING BOND" });
            var inCourt = new SeventhInCourt(_user, _conn, new dalInCourt(_conn, _user, _cache), _cache, _session, null);

            var documents = inCourt.GetDocuments(3, 3);

            Assert.All(documents, d => Assert.Equal("2024-CF-000123", d.CaseNumber));
            Assert.All(documents, d => Assert.Contains("DOE", d.DefendantName));
            // Only one GetCase log entry is written for two documents of one case, so the service
            // is asked once per distinct case.
            Assert.Equal(1, _sql.Calls.Count(c => c.Text == "EXEC Web_InsertLogEntry" && ((string)c.Values["@Action"]).StartsWith("GetCase - ")));
        }

        [Fact]
        public void CasesUnderReviewGetTheirNumbersAndStylesFromTheService()
        {
            Rows("Web_GetReviewCasesForParty", new[] { "ReviewCaseId", "CaseId", "ReviewState" }, new object[] { 1, 1002, 2 });
            var review = new SeventhReviewCase(_conn, _user, new dalReviewCase(_conn, _user, _cache), _cache, _session, null);

            var row = Assert.Single(review.GetForParty(3));

            Assert.Equal("2024-CF-000456", row.CaseNumber);
            Assert.Equal("STATE VS ROE, MARY", row.CaseStyle);
        }

        [Fact]
        public void ReviewOfACaseTheServiceCannotReturnStaysListedBesideTheOthers()
        {
            // Case 9999 does not exist in the service data.
            Rows("Web_GetReviewCasesForParty", new[] { "ReviewCaseId", "CaseId", "ReviewState" }, new object[] { 1, 9999, 2 }, new object[] { 2, 1002, 2 });
            var review = new SeventhReviewCase(_conn, _user, new dalReviewCase(_conn, _user, _cache), _cache, _session, null);

            var rows = review.GetForParty(3);

            // Both rows come back in their order. The one the service cannot return keeps a null
            // CaseNumber instead of being dropped or failing the call.
            Assert.Equal(2, rows.Count);
            Assert.Null(rows[0].CaseNumber);
            Assert.Equal("2024-CF-000456", rows[1].CaseNumber);
        }

        [Fact]
        public void CasePartiesSkipAPartyWithNeitherPersonNorOrganization()
        {
            var cases = new SeventhCase(_user, _conn, new dalNotes(_conn, _user, _cache), _cache, _session, null);

            // Case 1003 also holds a party with neither person nor organisation, which is left
            // out, so only party 5003 remains.
            var party = Assert.Single(cases.GetCaseParties(1003));

            Assert.Equal(5003, party.Party.PartyId);
        }

        /// <summary>
        /// Closes the case service host and disposes _sql after each test, freeing the port and the
        /// server.
        /// </summary>
        public void Dispose()
        {
            _ccis.Close();
            _sql.Dispose();
        }
    }
}

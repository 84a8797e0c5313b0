/*
 * Checks WebPreferences, RecentActivity, CaseFileRequests and JudgeTodayInfo, each over a real
 * provider on a CourtSql, with a user whose party is 8. Rows are queued by a piece of SQL text
 * before the call. The recorded calls are then checked for the party id and the other parameters
 * the provider sent. One test swaps in a FakeProvider instead, to make the preference read fail.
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
    /// The user's preferences and recent cases, requests for a case's paper file, and the judge's day: each service
    /// through its 041 data provider on the court database (the fake SQL Server on 127.0.0.1).
    /// </summary>
    public class PreferenceAndRequestTests : IDisposable
    {
        private readonly CourtSql _sql = new CourtSql();
        private readonly User _user = new User { PartyId = 8 };

        /// <summary>
        /// Builds a new provider list on each call, sharing the test's connection and user.
        /// </summary>
        private List<IUserRepository> Users() => new List<IUserRepository> { new dalUser(_sql.Connection, _user, null) };

        [Fact]
        public void DocketViewerSplitterIsTheStoredPreferenceOfTheUsersParty()
        {
            _sql.Rows("Web_GetWebPreferenceForParty", new[] { "ElementData" }, new object[] { "0.35" });
            var prefs = new WebPreferences(_sql.Connection, _user, new List<ILog>(), Users(), null, null);

            // The stored text "0.35" comes back as the number 0.35.
            Assert.Equal(0.35, prefs.GetDocketViewerSplitterLocationForParty());

            var call = _sql.Server.Calls.Single(c => c.Text.StartsWith("EXEC Web_GetWeb"));
            Assert.Equal(8, call.Values["@PartyID"]);
            Assert.Equal("WebDocketViewerSplitter", call.Values["@ElementName"]);
        }

        [Fact]
        public void PreferencesThatCannotBeReadAreNotOverwrittenWithTheDefaults()
        {
            // The read throws a TimeoutException. The save is answered, so any call to it is
            // recorded in Calls instead of throwing.
            var users = new FakeProvider<IUserRepository>()
                .Answer("GetWebPrefs", a => throw new TimeoutException("timeout"))
                .Answer("SaveWebPrefs", a => null);
            var prefs = new WebPreferences(_sql.Connection, _user, new List<ILog>(), new List<IUserRepository> { users.Provider }, null, null);

            Assert.NotNull(prefs.GetPreferences());
            // GetPreferences still returns an object, but with no SaveWebPrefs recorded, the
            // stored preferences are left as they were.
            Assert.DoesNotContain(users.Calls, c => c.Key == "SaveWebPrefs");
        }

        [Fact]
        public void OpenedCaseGoesFirstInTheRecentCasesStoredForTheUser()
        {
            var recent = new RecentActivity(_sql.Connection, _user, null, new List<ILog>(), Users(), null, null);

            // On the first add no stored list exists yet, so the provider inserts a row for party
            // 8.
            recent.AddCase(new RecentCase { CaseId = 9, CaseNumber = "2026 CF 000009", LastOpened = new DateTime(2026, 3, 1, 9, 0, 0) });
            var insert = _sql.Server.Calls.Single(c => c.Text.Contains("INSERT INTO tblUserPreference"));
            Assert.Equal(8, insert.Values["@PartyId"]);
            // The XML just inserted is fed back as the stored recent cases, so the second add
            // reads case 9 from it.
            _sql.Rows("Web_RecentCases", new[] { "ElementData" }, new object[] { (string)insert.Values["@xml"] });

            var cases = recent.AddCase(new RecentCase { CaseId = 5, CaseNumber = "2026 CF 000005", LastOpened = new DateTime(2026, 3, 1, 10, 0, 0) });

            // The newly opened case 5 comes first and case 9 is kept. Because a stored row now
            // exists, the save is an UPDATE that carries both case numbers.
            Assert.Equal(new[] { 5, 9 }, cases.Select(c => c.CaseId));
            var update = _sql.Server.Calls.Single(c => c.Text.StartsWith("UPDATE tblUserPreference"));
            Assert.Contains("2026 CF 000005", (string)update.Values["@xml"]);
            Assert.Contains("2026 CF 000009", (string)update.Values["@xml"]);
        }

        private CaseFileRequests FileRequests(User user)
        {
            return new CaseFileRequests(_sql.Connection, user, null, new List<ICaseFileRequest> { new dalCaseFileRequest(_sql.Connection, user, null) },
                new List<ILog>(), null, null, null);
        }

        [Fact]
        public void FileRequestIsRecordedForTheRequestedPartyAndLocation()
        {
            _sql.Rows("Web_GetCaseStorageItem", new[] { "StorageItemId", "CaseNumber" }, new object[] { 30, "2026 CF 000123" });
            // Without this right the request is refused, as the test below shows.
            _user.WebViewCaseFileRequests = true;

            var result = FileRequests(_user).SubmitRequest(30, 12, "COURTROOM 3A", 2, true, "FOR HEARING", null);

            Assert.True(result.Item1);
            var insert = _sql.Server.Calls.Single(c => c.Text.Contains("INSERT INTO tblitemcheckout"));
            Assert.Equal(30, insert.Values["@StorageItemID"]);
            Assert.Equal(12, insert.Values["@RequestToPartyID"]);
            Assert.Equal(8, insert.Values["@RequestMadeByPartyID"]);
            // The given notes "FOR HEARING" are stored with the prefix "LOOSE PAPERS - " added by
            // the service.
            Assert.Equal("LOOSE PAPERS - FOR HEARING", insert.Values["@Notes"]);
        }

        [Fact]
        public void FileRequestOfAUserWithoutTheRightIsRefusedAndNothingIsRead()
        {
            // A new user with only a party id lacks WebViewCaseFileRequests.
            var result = FileRequests(new User { PartyId = 8 }).SubmitRequest(30, 12, "COURTROOM 3A", 2, false, "", null);

            Assert.False(result.Item1);
            Assert.Equal("This party is not allowed to submit requests.", result.Item2);
            // No SQL is sent at all, which shows the right is checked before the storage item is
            // read.
            Assert.Empty(_sql.Server.Calls);
        }

        [Fact]
        public void JudgesDocumentsInCourtAreThoseOfTheDayForTheJudge()
        {
            _sql.Rows("Web_GetTodayDocuments_InCourt", new[] { "CaseID", "CaseNumber", "Description" }, new object[] { 7, "2026 CF 000007", "ORDER OF RELEASE" });
            var today = new JudgeTodayInfo(_sql.Connection, _user, new List<ILog>(), null, new List<IJudgeToday> { new dalJudgeToday(_sql.Connection, _user, null) }, null, null, null);

            // Assert.Single fails unless exactly one document comes back from the one queued row.
            var doc = Assert.Single(today.GetTodayDocumentsInCourt(new DateTime(2026, 3, 2)));

            Assert.Equal("ORDER OF RELEASE", doc.Description);
            var call = _sql.Call("Web_GetTodayDocuments_InCourt");
            Assert.Equal(8, call.Values["@PartyID"]);
            // The date reaches the procedure exactly as passed, together with the user's party id.
            Assert.Equal(new DateTime(2026, 3, 2), call.Values["@Date"]);
        }

        public void Dispose() => _sql.Dispose();
    }
}

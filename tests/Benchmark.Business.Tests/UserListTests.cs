/*
 * Five tests, one for each user-list service: WatchList, CaseSubscriptionList, ReviewCaseInfo,
 * WorkQueue and JudicialTaskInfo. Each service is built on its real data provider over the
 * CourtSql server, with a user of party 8. Each test seeds the rows a procedure returns where the
 * call reads any, calls one method, then checks the mapped result. It also checks that the party
 * id sent is the user's, since none of these methods takes a party argument.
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
    /// The signed-in user's own lists (watch list, case subscriptions, cases under review, work queues, judicial
    /// tasks): each service reaches its 041 data provider on the court database (the fake SQL Server on
    /// 127.0.0.1) for the user's party.
    /// </summary>
    public class UserListTests : IDisposable
    {
        /// <summary>
        /// xUnit builds one instance per test, so each test gets its own server. Dispose closes it.
        /// </summary>
        private readonly CourtSql _sql = new CourtSql();
        private readonly User _user = new User { PartyId = 8 };

        [Fact]
        public void CaseAddedToTheWatchListIsStoredForTheUsersPartyAndItsIdReturned()
        {
            // 61 is the id the add must return.
            _sql.Rows("Web_AddWatchListCaseForParty", new[] { "WatchListID" }, new object[] { 61 });
            var service = new WatchList(_sql.Connection, _user, new List<IWatchList> { new dalWatchList(_sql.Connection, _user, null) }, new List<ILog>(), null, null);

            // Only the case id is passed; the party is filled in from the user.
            Assert.Equal(61, service.AddWatchListCaseForCurrentUser(55));

            var call = _sql.Call("Web_AddWatchListCaseForParty");
            Assert.Equal(55, call.Values["@CaseID"]);
            Assert.Equal(8, call.Values["@PartyID"]);
        }

        [Fact]
        public void SubscribedCasesAreReadForTheUsersParty()
        {
            // Two rows let the test check both their order and the mapping of CaseId and
            // CaseNumber.
            _sql.Rows("Web_GetCaseSubscribedList", new[] { "CaseId", "CaseNumber" }, new object[] { 7, "2026 CF 000123" }, new object[] { 9, "2026 CC 000456" });
            var service = new CaseSubscriptionList(_sql.Connection, _user, new List<ICaseSubscriptionList> { new dalCaseSubscriptionList(_sql.Connection, _user, null) },
                new List<ILog>(), null, null);

            var cases = service.GetCaseSubscriptionListForCurrentUser();

            Assert.Equal(new[] { "2026 CF 000123", "2026 CC 000456" }, cases.Select(c => c.CaseNumber));
            Assert.Equal(7, cases[0].CaseId);
            Assert.Equal(8, _sql.Call("Web_GetCaseSubscribedList").Values["@PartyID"]);
        }

        [Fact]
        public void ReviewStateOfACaseIsStoredForTheUsersParty()
        {
            // No rows are seeded, so only the parameters of the call are checked.
            var service = new ReviewCaseInfo(_sql.Connection, _user, new List<IReviewCase> { new dalReviewCase(_sql.Connection, _user, null) }, new List<ILog>(), null, null);

            // Case 7 is given review state 2.
            service.InsertOrUpdate(7, 2);

            var call = _sql.Call("Web_InsertOrUpdateReviewCaseForParty");
            Assert.Equal(8, call.Values["@PartyId"]);
            Assert.Equal(7, call.Values["@CaseId"]);
            Assert.Equal(2, call.Values["@ReviewState"]);
        }

        [Fact]
        public void NewWorkQueueTypeIsAddedForTheUsersParty()
        {
            var service = new WorkQueue(_sql.Connection, _user, new List<IWorkQueue> { new dalWorkQueue(_sql.Connection, _user, null) }, new List<ILog>(), null, null);

            service.AddWorkQueueType("MOTIONS TO REVIEW");

            // The call is looked up by its full procedure name, suffix included, so a different
            // name would find no call.
            var call = _sql.Call("Web_AddWorkQueueType_2_7");
            Assert.Equal("MOTIONS TO REVIEW", call.Values["@Description"]);
            Assert.Equal(8, call.Values["@PartyID"]);
        }

        [Fact]
        public void JudicialTasksOfTheUsersPartyAreReadWithTitlesAndDueDates()
        {
            // One incomplete task with a due date, so that both the date column and the flag
            // column are mapped.
            _sql.Rows("Web_GetAllJudicialTasksForParty", new[] { "JudicialTaskID", "Title", "DueDate", "Complete" },
                new object[] { 3, "SIGN ORDER", new DateTime(2026, 3, 4), false });
            var service = new JudicialTaskInfo(_sql.Connection, _user, new List<ILog>(), new List<IJudicialTask> { new dalJudicialTask(_sql.Connection, _user, null) }, null, null);

            var task = Assert.Single(service.GetAllJudicialTasksForParty());

            Assert.Equal(3, task.JudicialTaskID);
            Assert.Equal("SIGN ORDER", task.Title);
            // The due date must come back as the same DateTime that was seeded.
            Assert.Equal(new DateTime(2026, 3, 4), task.DueDate);
            Assert.Equal(8, _sql.Call("Web_GetAllJudicialTasksForParty").Values["@PartyID"]);
        }

        /// <summary>
        /// Closes the server opened for this instance.
        /// </summary>
        public void Dispose() => _sql.Dispose();
    }
}

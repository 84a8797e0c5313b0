/*
 * Checks CourtEvent in two ways: rejecting a queue item goes to Web_RejectQueueItem with the
 * user's party, and GetRecurrenceDates expands weekly and monthly rules into short date strings.
 * NewService builds a CourtEvent whose only court event provider is a dalCourtEvent on this test's
 * CourtSql connection; the other provider lists are empty and the remaining dependencies are null.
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
    /// The calendar queue (CourtEvent over 041 dalCourtEvent on the fake SQL Server on 127.0.0.1) and the dates a
    /// recurring court event falls on (CourtEvent.GetRecurrenceDates).
    /// </summary>
    public class CalendarQueueTests : IDisposable
    {
        private readonly CourtSql _sql = new CourtSql();

        private CourtEvent NewService(User user)
        {
            return new CourtEvent(_sql.Connection, user, new List<ICourtEvent> { new dalCourtEvent(_sql.Connection, user, null) }, new List<ISettings>(),
                new List<ILog>(), new List<IUserRepository>(), new List<IQuery>(), new List<IAudit>(), null, null, null, null);
        }

        [Fact]
        public void QueuedCalendarRequestIsRejectedWithTheReasonByTheUsersParty()
        {
            NewService(new User { PartyId = 8 }).RejectQueueItem(44, "JUDGE UNAVAILABLE");

            var call = _sql.Call("Web_RejectQueueItem");
            Assert.Equal(44, call.Values["@QueueId"]);
            Assert.Equal(8, call.Values["@PartyID"]);
            Assert.Equal("JUDGE UNAVAILABLE", call.Values["@Reason"]);
        }

        [Fact]
        public void WeeklyRecurrenceFallsOnTheChosenDaysUpToTheEndDate()
        {
            // The start is a Monday and the end a Sunday, so two full weeks of Mondays and
            // Wednesdays give four dates, and the start itself counts.
            var dates = NewService(new User()).GetRecurrenceDates(new CourtEventRecurrence
            {
                type = RecurrenceType.Weekly, endType = RecurrenceEndType.Date,
                start = new DateTime(2026, 3, 2), end = new DateTime(2026, 3, 15),
                days = new List<DayOfWeek> { DayOfWeek.Monday, DayOfWeek.Wednesday }
            });

            // The service returns strings, so the expected dates are turned into the same short
            // date text before comparing.
            Assert.Equal(new[] { new DateTime(2026, 3, 2), new DateTime(2026, 3, 4), new DateTime(2026, 3, 9), new DateTime(2026, 3, 11) }
                .Select(d => d.ToShortDateString()), dates);
        }

        [Fact]
        public void MonthlyRecurrenceByDayNumberStopsAfterTheNumberOfOccurrences()
        {
            // Monthly by day number: day 10 every 5 months, stopping after 3 dates, with the start
            // date counted as the first.
            var dates = NewService(new User()).GetRecurrenceDates(new CourtEventRecurrence
            {
                type = RecurrenceType.Monthly, subType = RecurrenceSubType.DayNumber, endType = RecurrenceEndType.Occurences, endNum = 3,
                start = new DateTime(2026, 11, 10), dayNum = 10, month = 5
            });

            // Every five months counts across the new year: April, not January.
            Assert.Equal(new[] { new DateTime(2026, 11, 10), new DateTime(2027, 4, 10), new DateTime(2027, 9, 10) }.Select(d => d.ToShortDateString()), dates);
        }

        public void Dispose() => _sql.Dispose();
    }
}

/*
 * Tests that CourtEvent turns court events into iCalendar text and cancels an event through the
 * legacy court database. NewService puts a FakeCourtEvents in front of a CourtEvent for party 7,
 * with every other provider list empty. The calendar tests read the text that GetRFCCourtEvents
 * returns. The cancel test works differently: it loads rows into a CourtDatabase, opens
 * CourtDataLayer on that connection string, and only then builds the service. It then inspects the
 * UPDATE statement that the fake server recorded.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// The court calendar as iCalendar text (CourtEvent.GetRFCCourtEvents), from the events the calendar data
    /// provider gives, and the cancelling of a court event over the court database (fake SQL Server on 127.0.0.1).
    /// </summary>
    public class CalendarTests
    {
        /// <summary>
        /// Builds a CourtEvent whose only court event provider is the given fake, for a user with
        /// PartyId 7.
        /// </summary>
        private static CourtEvent NewService(FakeCourtEvents events)
        {
            // Of the constructor's twelve arguments, the four trailing ones are null and the other
            // provider lists are empty, so these calendar paths use only the court event provider.
            return new CourtEvent(new ConnectionInfo(), new User { PartyId = 7 }, new List<ICourtEvent> { events }, new List<ISettings>(),
                new List<ILog>(), new List<IUserRepository>(), new List<IQuery>(), new List<IAudit>(), null, null, null, null);
        }

        [Fact]
        public void EachCourtEventBecomesAnEventWithJudgeTypeTimesAndRoom()
        {
            var events = new FakeCourtEvents();
            // One event from 09:00 to 10:30 on 2 March, which falls inside the 1–31 March range
            // asked for below.
            events.Events.Add(new Core.CourtEvent { EventId = 41, Judge = "SMITH, ANNE", Type = "ARRAIGNMENT", Location = "COURTROOM 3A",
                Start = new DateTime(2026, 3, 2, 9, 0, 0), End = new DateTime(2026, 3, 2, 10, 30, 0) });

            string ics = NewService(events).GetRFCCourtEvents(new DateTime(2026, 3, 1), new DateTime(2026, 3, 31), "12");

            Assert.StartsWith("BEGIN:VCALENDAR", ics);
            Assert.Contains("UID:41", ics);
            // The summary is the judge, " - ", then the type, and the comma in the judge's name is
            // escaped as "\," as RFC 5545 requires for text values.
            Assert.Contains("SUMMARY:SMITH\\, ANNE - ARRAIGNMENT", ics);
            // Times are written as yyyyMMddTHHmmss, so 09:00 becomes 090000 and 10:30 becomes
            // 103000.
            Assert.Contains("DTSTART:20260302T090000", ics);
            Assert.Contains("DTEND:20260302T103000", ics);
            Assert.Contains("LOCATION:COURTROOM 3A", ics);
            // A whole month's calendar costs exactly one call to the provider.
            Assert.Equal(1, events.Calls);
        }

        [Fact]
        public void CourtEventOpenedFromTheCalendarComesFromItsProvider()
        {
            // The fake answers GetCalendarCourtEvent by its method name and ignores the arguments.
            var events = new FakeProvider<ICourtEvent>().Answer("GetCalendarCourtEvent", a => new Core.CourtEvent { EventId = 41, Location = "COURTROOM 3A" });
            var service = new CourtEvent(new ConnectionInfo(), new User { PartyId = 7 }, new List<ICourtEvent> { events.Provider }, new List<ISettings>(),
                new List<ILog>(), new List<IUserRepository>(), new List<IQuery>(), new List<IAudit>(), null, null, null, null);

            var opened = service.GetCalendarCourtEvent(41, false);

            // The opened event exposes lower-case id and location fields, filled from EventId and
            // Location.
            Assert.Equal(41, opened.id);
            Assert.Equal("COURTROOM 3A", opened.location);
        }

        [Fact]
        public void CalendarForAnotherPartyLeavesTheJudgeOutOfTheTitle()
        {
            var events = new FakeCourtEvents();
            events.Events.Add(new Core.CourtEvent { EventId = 5, Judge = "DOE", Type = "TRIAL", Start = DateTime.Today, End = DateTime.Today });

            // bypassid 99 is not the signed-in PartyId 7, so the calendar is built for another
            // party.
            string ics = NewService(events).GetRFCCourtEvents(DateTime.Today, DateTime.Today, "1", bypassid: 99);

            // The CRLF line ending straight after TRIAL shows that nothing, and no judge, follows
            // the type in the summary.
            Assert.Contains("SUMMARY:TRIAL\r\n", ics);
        }

        [Fact]
        public void CancelledEventWithTwoHearingsOfOneCaseIsMadeInactive()
        {
            // Party 7 and group "Court" match the user and SettingsGroup given to the service
            // further down.
            using (var db = new CourtDatabase(7, "Court"))
            {
                // Each Add answers any statement containing the text; event 41 starts active and
                // has judge 12.
                db.Add("FROM tblEvent WITH", typeof(FENRIZA.Court.Business.cEvent), new Dictionary<string, object> { { "EventID", 41 }, { "JudgeID", 12 }, { "Active", true } });
                // Two case-event rows link event 41 to the same case 9, giving two hearings of one
                // case.
                db.Add("FROM tblCaseEvent", typeof(FENRIZA.Court.Business.cCaseEvent), new Dictionary<string, object> { { "CaseEventID", 1 }, { "EventID", 41 }, { "CaseID", 9 } },
                    new Dictionary<string, object> { { "CaseEventID", 2 }, { "EventID", 41 }, { "CaseID", 9 } });
                // The case, its court type, the judge's party and that party's name complete the
                // chain of reads that the cancel loads.
                db.Add("win_CaseByID_2_4", typeof(FENRIZA.Court.Business.cCase), new Dictionary<string, object> { { "CaseID", 9 }, { "CourtTypeID", 1 } });
                db.Add("FROM [tblCourtType]", typeof(FENRIZA.Court.Business.cCourtType), new Dictionary<string, object> { { "CourtTypeID", 1 } });
                db.Add("win_PartyByPrimaryPartyType_2_4", typeof(FENRIZA.Court.Business.cParty), new Dictionary<string, object> { { "PartyID", 12 } });
                db.Add("win_PartyNamesByPartyID_2_4", typeof(FENRIZA.Court.Business.cPartyName), new Dictionary<string, object> { { "PartyNameID", 1 }, { "PartyID", 12 }, { "LastOrBusinessName", "SMITH" } });
                // The shared court database, which the site's first global opens from its ConnectionString setting.
                new FENRIZA.Court.Business.CourtDataLayer(false, db.ConnectionString, false);
                // GetCancelEventEmails is answered with an empty result object, so no real
                // provider is needed for the mail step.
                var events = new FakeProvider<ICourtEvent>().Answer("GetCancelEventEmails", a => new RescheduleCaseEventResults());
                var service = new CourtEvent(new ConnectionInfo { ConnectionString = db.ConnectionString, SettingsGroup = "Court" }, new User { PartyId = 7 }, new List<ICourtEvent> { events.Provider }, new List<ISettings>(),
                    new List<ILog>(), new List<IUserRepository>(), new List<IQuery>(), new List<IAudit>(), null, null, null, null);

                service.CancelEvent(41, new SmtpConfig());

                // Single fails the test if the event UPDATE ran zero times or more than once.
                var update = db.Server.Calls.Single(c => c.Text.Contains("UPDATE tblEvent"));
                // Convert.ToInt32 accepts the recorded Active value whether it arrives as a bool
                // or a number; 0 means inactive.
                Assert.Equal(0, Convert.ToInt32(update.Values["@Active"]));
                Assert.Equal(41, update.Values["@EventID"]);
            }
        }
    }
}

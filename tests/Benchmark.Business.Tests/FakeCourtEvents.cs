/*
 * Stands in for the court-event provider with one working member. GetCourtEventsForCalendar hands
 * back the CourtEvents object stored in Events and counts each call in Calls, so a test can preset
 * the result and later check how often the business layer asked for it. The three properties
 * report the BENCHMARK option and no cache or user. Every other member is a one-line throw.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Entities;

namespace BusinessTestDoubles
{
    /// <summary>
    /// A calendar data provider for the tests: it answers GetCourtEventsForCalendar with the events it is
    /// given; the business layer's dispatcher skips the rest (they throw NotImplementedException, as a
    /// provider that does not serve a call does).
    /// </summary>
    public class FakeCourtEvents : ICourtEvent
    {
        /// <summary>
        /// Starts as an empty CourtEvents, so a test that sets nothing still gets a non-null
        /// result. The same instance is returned on every call.
        /// </summary>
        public CourtEvents Events { get; set; } = new CourtEvents();
        /// <summary>
        /// Only GetCourtEventsForCalendar raises this count. The setter is private, so tests can
        /// read it but not reset it, and a new fake starts at zero.
        /// </summary>
        public int Calls { get; private set; }

        /// <summary>
        /// Fixed to BENCHMARK, the same value FakeProvider gives for get_Option.
        /// </summary>
        public Options Option => Options.BENCHMARK;
        /// <summary>
        /// Code that reads the cache or user off this provider gets null.
        /// </summary>
        public ICache Cache => null;
        public IUser User => null;

        /// <summary>
        /// Reads and updates of a single case event are not served.
        /// </summary>
        public EventCase GetCaseEvent(int caseeventid) => throw new NotImplementedException();

        public void UpdateCaseEventRemark(int caseeventid, int eventid, string remark) => throw new NotImplementedException();

        public void UpdateCaseEventStatus(int caseEventId, bool complete, int partyId) => throw new NotImplementedException();

        /// <summary>
        /// Double-booking checks and event updates throw as well, so nothing here records a
        /// scheduling change.
        /// </summary>
        public DateResults CheckDoubleBooking(CourtCalendarEvent courtEvent, int judgeId, int year) => throw new NotImplementedException();

        public void UpdateCourtEvent(CourtCalendarEvent courtEvent, int judgeId, int partyId) => throw new NotImplementedException();

        public void ChangeCourtResultForCases(string caseEventIds, string courtResult, int partyId) => throw new NotImplementedException();

        public CaseEventResults AddCaseToCourtEvent(string caseIds, int eventId, int partyId) => throw new NotImplementedException();

        public CourtCases GetCases(string caseIds) => throw new NotImplementedException();

        public void RemoveCasesFromCourtDocket(string caseEventIds, int partyId) => throw new NotImplementedException();

        /// <summary>
        /// The calendar queue, event types, court rooms and sale dates are not served.
        /// </summary>
        public List<CalendarQueue> GetCalendarQueue(int partyId) => throw new NotImplementedException();

        public EventTypes GetEventTypes() => throw new NotImplementedException();

        public Lookups GetCourtRooms() => throw new NotImplementedException();

        public DateTime GetMaxSaleDate(int caseId) => throw new NotImplementedException();

        public CourtPersonalEvent GetCalendarPersonalEvent(int id) => throw new NotImplementedException();

        public CourtEvent GetCalendarCourtEvent(int id) => throw new NotImplementedException();

        public CalendarCourtEventDays GetDaysForEvent(int eventId, int year) => throw new NotImplementedException();

        /// <summary>
        /// Every per-party report list throws: search, case list, notice, calendar and docket.
        /// </summary>
        public Queries GetSearchReportsForParty(int partyId) => throw new NotImplementedException();

        public void AddCalendarEditorParty(int webroleid, int currentPartyId) => throw new NotImplementedException();

        public void RemoveCalendarEditorParty(int webroleid, int currentPartyId) => throw new NotImplementedException();

        public Queries GetCaseListReportsForParty(int partyId) => throw new NotImplementedException();

        public Queries GetCaseEventNoticeReportsForParty(int partyId) => throw new NotImplementedException();

        public Queries GetCalendarReportsForParty(int partyId) => throw new NotImplementedException();

        public Queries GetCaseDocketReportsForParty(int partyId) => throw new NotImplementedException();

        public EventCases GetCasesForCourtEvent(int loggedInPartyId, string sql, List<string> paramList, bool calendar, bool doNotHideCourtResult) => throw new NotImplementedException();

        /// <summary>
        /// None of the three GetCourtEvents overloads reads Events. Stored events can be reached
        /// only through GetCourtEventsForCalendar below.
        /// </summary>
        public CourtEvents GetCourtEvents(DateTime fromDate, DateTime toDate, int partyid, bool withCases) => throw new NotImplementedException();

        public CourtEvents GetCourtEvents(string ids) => throw new NotImplementedException();

        public CourtEvents GetCourtEvents(DateTime selectedDate, bool withCases) => throw new NotImplementedException();

        /// <summary>
        /// The date range, judge ids, party and withCases flag are all ignored. Every call gets the
        /// same Events object, so a test can check that the call was made and how often, but not
        /// any filtering.
        /// </summary>
        public CourtEvents GetCourtEventsForCalendar(DateTime fromDate, DateTime toDate, string judgeIds, int partyId, bool withCases)
        {
            // The count is taken before the return. If the calendar is read twice, Calls goes from
            // 0 to 1 to 2, whatever arguments were passed.
            Calls++;
            return Events;
        }

        /// <summary>
        /// The judge's event list and the personal-event calendar read throw, even though they take
        /// date ranges like the calendar call.
        /// </summary>
        public CourtEvents GetCourtEventsForJudge(DateTime fromDate, DateTime toDate, int viewerJudgeID, int filterJudgeID) => throw new NotImplementedException();

        public CourtPersonalEvents GetCourtPersonalEventsForCalendar(DateTime fromDate, DateTime toDate, string judgeIds, int currentpartyid) => throw new NotImplementedException();

        /// <summary>
        /// Inserts, removals and updates of personal events declare int results but never return
        /// one here.
        /// </summary>
        public int InsertCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId, int currentUserId) => throw new NotImplementedException();

        public int RemoveCourtPersonalEvent(int personalEventId) => throw new NotImplementedException();

        public int UpdateCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId) => throw new NotImplementedException();

        public CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForParty(int partyId) => throw new NotImplementedException();

        public CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForCurrentParty(int partyId) => throw new NotImplementedException();

        public int AddNewSpecialEvent(SpecialEvent specialEvent, int partyId) => throw new NotImplementedException();

        public CalendarQueue GetCalendarQueueItem(int queueId) => throw new NotImplementedException();

        /// <summary>
        /// Rescheduling and the queue actions (accept, reject, dismiss and request) all throw.
        /// </summary>
        public RescheduleCaseEventResults RescheduleEvent(string caseIds, int oldEventId, int newEventId) => throw new NotImplementedException();

        public void AcceptQueueItem(int queueId, int partyId) => throw new NotImplementedException();

        public void RejectQueueItem(int queueId, string reason, int partyId) => throw new NotImplementedException();

        public void DismissQueueItem(int queueId, int partyId) => throw new NotImplementedException();

        public void RequestAddCaseToCourtEvent(string caseId, int eventId, int partyId) => throw new NotImplementedException();

        public DateResults GetDatesWithEvents(string partyIds, DateTime start, DateTime end) => throw new NotImplementedException();

        public void SaveCalendarEditorParty(int partyid, bool queue, string eventTypes, int currentpartyid) => throw new NotImplementedException();

        /// <summary>
        /// The second add-case variant throws like the first, so neither way of adding a case to an
        /// event is served.
        /// </summary>
        public CaseEventResults AddCaseToCourtEventTwo(string caseId, int eventId, string remarks, string appearanceReason, string appearanceDuration, string oldEvent, int loggedInUserID, int loggedInUserRoleID) => throw new NotImplementedException();

        public void UpdateCaseEventAppearance(int caseeventid, string appearanceReason, string appearanceDuration) => throw new NotImplementedException();

        public void UpdateMaxSaleDate(int caseId) => throw new NotImplementedException();

        /// <summary>
        /// Throws like every member except the calendar call and the three properties.
        /// </summary>
        public RescheduleCaseEventResults GetCancelEventEmails(int eventId) => throw new NotImplementedException();
    }
}

/*
 * Gives SeventhCourtEvent calendar and court-event signatures: queue actions, calendar editors,
 * case-to-event links, personal and special events, rescheduling, report lists, reference lookups
 * and sale dates. Each is tagged [IgnoreDALMethod] and has NotImplementedException as its only
 * statement. Reads return nothing and writes change nothing; no field is used and no member calls
 * another.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Attributes;

namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// The ICourtEvent members that this provider does not serve. As with the provider's other such members,
    /// [IgnoreDALMethod] tells the business layer's dispatcher (016 BaseBussinessHelper.Execute) never to call
    /// them here and to ask the next provider (041 Benchmark.Data, the local database) instead.
    /// </summary>
    public partial class SeventhCourtEvent
    {
        /// <summary>
        /// Accept, dismiss and reject of a queue item all take the queue id and the acting party
        /// id. All three throw before either value is read, so no queue item changes state.
        /// </summary>
        [IgnoreDALMethod]
        public void AcceptQueueItem(int queueId, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void AddCalendarEditorParty(int webroleid, int currentPartyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// caseIds is one string, not a collection. It is not split, so its separator format is not
        /// checked here, and no CaseEventResults is built.
        /// </summary>
        [IgnoreDALMethod]
        public CaseEventResults AddCaseToCourtEvent(string caseIds, int eventId, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public int AddNewSpecialEvent(SpecialEvent specialEvent, int partyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Both the case event ids and the new court result arrive as strings and are left
        /// unparsed.
        /// </summary>
        [IgnoreDALMethod]
        public void ChangeCourtResultForCases(string caseEventIds, string courtResult, int partyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// No booking clash is looked for. The event, judge id and year are not read, so no
        /// DateResults comes back, empty or not.
        /// </summary>
        [IgnoreDALMethod]
        public DateResults CheckDoubleBooking(CourtCalendarEvent courtEvent, int judgeId, int year)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void DismissQueueItem(int queueId, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtPersonalEvent GetCalendarPersonalEvent(int id)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public List<CalendarQueue> GetCalendarQueue(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CalendarQueue GetCalendarQueueItem(int queueId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public Queries GetCalendarReportsForParty(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public RescheduleCaseEventResults GetCancelEventEmails(int eventId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public Queries GetCaseDocketReportsForParty(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public EventCase GetCaseEvent(int caseeventid)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public Queries GetCaseEventNoticeReportsForParty(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public Queries GetCaseListReportsForParty(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtEvents GetCourtEvents(string ids)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The date range is not validated; a from date after the to date throws the same exception
        /// as a valid range.
        /// </summary>
        [IgnoreDALMethod]
        public CourtEvents GetCourtEventsForJudge(DateTime fromDate, DateTime toDate, int viewerJudgeID, int filterJudgeID)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// judgeIds is a single string, unlike the int judge ids of GetCourtEventsForJudge.
        /// </summary>
        [IgnoreDALMethod]
        public CourtPersonalEvents GetCourtPersonalEventsForCalendar(DateTime fromDate, DateTime toDate, string judgeIds,
			int currentpartyid)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public Lookups GetCourtRooms()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Year is a plain int with no range check; any value, zero or negative, throws alike.
        /// </summary>
        [IgnoreDALMethod]
        public CalendarCourtEventDays GetDaysForEvent(int eventId, int year)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Parameterless lookups such as this one and GetCourtRooms build no list, not even an
        /// empty one.
        /// </summary>
        [IgnoreDALMethod]
        public EventTypes GetEventTypes()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// DateTime is a value type, so there is no null answer for a case with no sale date; the
        /// exception is the only outcome.
        /// </summary>
        [IgnoreDALMethod]
        public DateTime GetMaxSaleDate(int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForCurrentParty(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForParty(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public Queries GetSearchReportsForParty(int partyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Returns int, but no new event id is produced; the event object is not read.
        /// </summary>
        [IgnoreDALMethod]
        public int InsertCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId, int currentUserId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void RejectQueueItem(int queueId, string reason, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void RemoveCalendarEditorParty(int webroleid, int currentPartyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Removing cases from a docket deletes nothing here, and neither does removing a personal
        /// event below.
        /// </summary>
        [IgnoreDALMethod]
        public void RemoveCasesFromCourtDocket(string caseEventIds, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public int RemoveCourtPersonalEvent(int personalEventId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void RequestAddCaseToCourtEvent(string caseId, int eventId, int partyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Moves cases from oldEventId to newEventId by signature only. Equal ids are not rejected;
        /// every input meets the exception.
        /// </summary>
        [IgnoreDALMethod]
        public RescheduleCaseEventResults RescheduleEvent(string caseIds, int oldEventId, int newEventId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// queue is a plain flag and eventTypes is one string; neither is stored.
        /// </summary>
        [IgnoreDALMethod]
        public void SaveCalendarEditorParty(int partyid, bool queue, string eventTypes, int currentpartyid)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Duration comes as text, not a number or TimeSpan, and is not parsed.
        /// </summary>
        [IgnoreDALMethod]
        public void UpdateCaseEventAppearance(int caseeventid, string appearanceReason, string appearanceDuration)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void UpdateCaseEventStatus(int caseEventId, bool complete, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public void UpdateCourtEvent(CourtCalendarEvent courtEvent, int judgeId, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public int UpdateCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Takes only the case id, matching GetMaxSaleDate; the update writes nothing.
        /// </summary>
        [IgnoreDALMethod]
        public void UpdateMaxSaleDate(int caseId)
        {
            throw new NotImplementedException();
        }
    }
}

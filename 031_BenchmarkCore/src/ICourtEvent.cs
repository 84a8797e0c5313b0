/*
 * Data-access contract for the court calendar, covering court events, the cases booked onto them,
 * personal events, a calendar request queue and the saved reports a party can run. Several methods
 * take ids as one string (caseIds, caseEventIds, judgeIds, partyIds), so a batch goes through in a
 * single call. Queue items are fetched by id and then accepted, rejected with a reason, or
 * dismissed, and each of those calls takes the acting party id.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface ICourtEvent : IDAL
	{
		EventCase GetCaseEvent(int caseeventid);

		void UpdateCaseEventRemark(int caseeventid, int eventid, string remark);

		void UpdateCaseEventStatus(int caseEventId, bool complete, int partyId);

		/// <summary>
		/// Checks a proposed CourtCalendarEvent for one judge within a given year. It returns a
		/// DateResults, the same type that GetDatesWithEvents returns.
		/// </summary>
		DateResults CheckDoubleBooking(CourtCalendarEvent courtEvent, int judgeId, int year);

		void UpdateCourtEvent(CourtCalendarEvent courtEvent, int judgeId, int partyId);

		void ChangeCourtResultForCases(string caseEventIds, string courtResult, int partyId);

		CaseEventResults AddCaseToCourtEvent(string caseIds, int eventId, int partyId);

		CourtCases GetCases(string caseIds);

		void RemoveCasesFromCourtDocket(string caseEventIds, int partyId);

		List<CalendarQueue> GetCalendarQueue(int partyId);

		EventTypes GetEventTypes();

		Lookups GetCourtRooms();

		DateTime GetMaxSaleDate(int caseId);

		CourtPersonalEvent GetCalendarPersonalEvent(int id);

		CourtEvent GetCalendarCourtEvent(int id);

		CalendarCourtEventDays GetDaysForEvent(int eventId, int year);

		Queries GetSearchReportsForParty(int partyId);

		void AddCalendarEditorParty(int webroleid, int currentPartyId);

		void RemoveCalendarEditorParty(int webroleid, int currentPartyId);
		Queries GetCaseListReportsForParty(int partyId);

		Queries GetCaseEventNoticeReportsForParty(int partyId);
		Queries GetCalendarReportsForParty(int partyId);

		Queries GetCaseDocketReportsForParty(int partyId);
		/// <summary>
		/// The caller builds the SQL text and its list of string parameters. calendar and
		/// doNotHideCourtResult are required flags with no defaults.
		/// </summary>
		EventCases GetCasesForCourtEvent(int loggedInPartyId, string sql, List<string> paramList, bool calendar, bool doNotHideCourtResult);

		/// <summary>
		/// GetCourtEvents has three overloads: by date range with party id and withCases, by a
		/// string of ids, and by a single date with withCases. Passing a DateTime and a bool
		/// selects the single-date form.
		/// </summary>
		CourtEvents GetCourtEvents(DateTime fromDate, DateTime toDate, int partyid, bool withCases);

		CourtEvents GetCourtEvents(string ids);

		CourtEvents GetCourtEvents(DateTime selectedDate, bool withCases);

		CourtEvents GetCourtEventsForCalendar(DateTime fromDate, DateTime toDate, string judgeIds, int partyId, bool withCases);

		/// <summary>
		/// viewerJudgeID and filterJudgeID are separate ints, so the viewing judge and the filtered
		/// judge can differ.
		/// </summary>
		CourtEvents GetCourtEventsForJudge(DateTime fromDate, DateTime toDate, int viewerJudgeID, int filterJudgeID);

		CourtPersonalEvents GetCourtPersonalEventsForCalendar(DateTime fromDate, DateTime toDate, string judgeIds,
			int currentpartyid);

		/// <summary>
		/// Insert, remove and update all return an int. Only insert takes currentUserId in addition
		/// to partyId.
		/// </summary>
		int InsertCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId, int currentUserId);

		int RemoveCourtPersonalEvent(int personalEventId);

		int UpdateCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId);

		/// <summary>
		/// These two lookups share an int parameter and a return type, so only their names tell
		/// them apart.
		/// </summary>
		CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForParty(int partyId);

		CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForCurrentParty(int partyId);

		int AddNewSpecialEvent(SpecialEvent specialEvent, int partyId);

		CalendarQueue GetCalendarQueueItem(int queueId);

		/// <summary>
		/// Takes the cases in caseIds with the old and new event ids. It returns a
		/// RescheduleCaseEventResults, the type that GetCancelEventEmails also returns.
		/// </summary>
		RescheduleCaseEventResults RescheduleEvent(string caseIds, int oldEventId, int newEventId);

		void AcceptQueueItem(int queueId, int partyId);

		void RejectQueueItem(int queueId, string reason, int partyId);

		void DismissQueueItem(int queueId, int partyId);

		void RequestAddCaseToCourtEvent(string caseId, int eventId, int partyId);

		DateResults GetDatesWithEvents(string partyIds, DateTime start, DateTime end);

		void SaveCalendarEditorParty(int partyid, bool queue, string eventTypes, int currentpartyid);

		/// <summary>
		/// This method is a separate entry point, not an overload of AddCaseToCourtEvent. It adds
		/// remarks, appearance details and an old-event string, and it takes the logged-in user and
		/// role ids in place of a party id.
		/// </summary>
		CaseEventResults AddCaseToCourtEventTwo(string caseId, int eventId, string remarks, string appearanceReason, string appearanceDuration, 
			string oldEvent, int loggedInUserID, int loggedInUserRoleID);

		void UpdateCaseEventAppearance(int caseeventid, string appearanceReason, string appearanceDuration);

		/// <summary>
		/// Takes only the case id and pairs with GetMaxSaleDate, which returns a DateTime for the
		/// same case id.
		/// </summary>
		void UpdateMaxSaleDate(int caseId);

		RescheduleCaseEventResults GetCancelEventEmails(int eventId);
	}
}

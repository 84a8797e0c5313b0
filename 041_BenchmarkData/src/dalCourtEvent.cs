/*
 * Reads and writes court calendar data: court events, personal events, case events, the calendar
 * request queue, lookups and saved report lists. Most reads build a stored-procedure command with
 * the base class's NewCommand, bind parameters, and map the reader into typed objects or
 * collections. The queue reads instead use Dapper on the command's connection, splitting each row
 * into a queue entry and its court event. Every method marked DataService except
 * UpdateCaseEventAppearance first asks DataServiceSettings whether to forward the call to a
 * BenchmarkDataServiceClass; if not, it runs its stored procedure locally.
 * AddCaseToCourtEventTwo's local path instead works through business objects in a cGlobal context
 * that CreateGlobal builds for the given user.
 */
using System;
using System.Collections.Generic;
using System.Data.Common;
using System.Data.SqlClient;
using System.Globalization;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Database;
using FENRIZA.Court.Business;
using ElvaRo;
using FENRIZA.SharedRemoting;
using Dapper; // was FENRIZA.Shared.Dapper, the vendored copy of the Dapper package
using Newtonsoft.Json;

namespace Benchmark.Data
{
    /// <summary>
    /// Data access class that serves ICourtEvent, IDAL and IdalCourtEventDataService through one
    /// set of methods. The only field declared here is _conInfo; commands, the current user, the
    /// connection and the cache come from baseDal.
    /// </summary>
    public class dalCourtEvent : baseDal, ICourtEvent, IDAL, IdalCourtEventDataService
    {
        /// <summary>
        /// Stored procedure names used with NewCommand below. A few methods pass a literal
        /// procedure name instead, for example GetCancelEventEmails, GetCourtEvents(string),
        /// GetMaxSaleDate and UpdateMaxSaleDate.
        /// </summary>
        const string spGenericGetCourtEvents = "Web_GetCourtEvents";
        const string spCourtEventsAllJudges = "Web_GetCourtEventsForDateRange_AllJudges";
        const string spCourtEventsDateRange = "Web_GetCourtEventsForDateRange";
        const string spCourtEventsDateRangeJudgeFilter = "Web_GetCourtEventsForDateRange_JudgeFilter";
        const string spCourtEventsForCalendar = "Web_GetCourtEventsForDateRange_Judge";
        const string spCourtPersonalEventsForCalendar = "Web_GetCourtEventsPersonalForDateRange_Party";
        const string spDeleteCourtPersonalEvent = "Web_RemoveCourtPersonalEVent";
        const string spEventDescription = "Web_GetEventDescription";
        const string spInsertCourtPersonalEvent = "Web_InsertCourtPersonalEvent";
        const string spUpdateCourtPersonalEvent = "Web_UpdateCourtPersonalEvent";
        const string spGetPersonalEventPartyLinksForParty = "Web_GetPersonalEventPartyLinksForParty";
        const string spGetPersonalEventPartyLinksForCurrentParty = "Web_GetPersonalEventPartyLinksForCurrentParty";
        const string spGetCaseDocketReportsForParty = "Web_GetCaseDocketReportsForParty";
        const string spGetCalendarReportsForParty = "Web_GetCalendarReportsForParty";
        const string spGetCaseEventNoticeReportsForParty = "Web_GetCaseEventNoticeReportsForParty";
        const string spGetSearchReportsForParty = "Web_GetSearchReportsForParty";
        const string spGetCaseListReportsForParty = "Web_GetCaseListReportsForParty";
        const string spGetCalendarPersonalEventById = "Web_GetCalendarPersonalEventById";
        const string spGetCalendarCourtEventById = "Web_GetCalendarCourtEventById";
        const string spGetEventTypes = "Web_GetEventTypes";
        const string spGetCourtRooms = "Web_GetCourtRooms";
        const string spGetDaysForEvent = "Web_GetDaysForEvent";
        const string spAddCaseToCourtEvent = "Web_InsertCaseEvent";
        const string spGetCases = "Web_GetCases";
        const string spChangeCourtResultForCases = "Web_ChangeCourtResultForCases";
        const string spRescheduleEvent = "Web_RescheduleEvent";
        const string spRemoveCasesFromCourtDocket = "Web_RemoveCasesFromCourtDocket";
        const string spUpdateCourtEvent = "Web_UpdateCourtEvent";
        const string spGetCalendarQueue = "Web_GetCalendarQueue";
        const string spGetCalendarQueueItem = "Web_GetCalendarQueueItem";
        const string spUpdateCaseEventStatus = "Web_UpdateCaseEventStatus";
        const string spUpdateCaseEventRemark = "Web_UpdateCaseEventRemark";
        const string spUpdateCaseEventAppearance = "Web_UpdateCaseEventAppearance";
        const string spGetCaseEvent = "Web_GetCaseEvent";
        const string spAcceptQueueItem = "Web_AcceptQueueItem";
        const string spDismissQueueItem = "Web_DismissQueueItem";
        const string spRequestAddCaseToCourtEvent = "Web_RequestAddCaseToCourtEvent";
        const string spRejectQueueItem = "Web_RejectQueueItem";
        const string spCheckDoubleBooking = "Web_CheckDoubleBooking";
        const string spGetDatesWithEvents = "Web_GetDatesWithEvents";
        const string spAddNewSpecialEvent = "Web_AddNewSpecialEvent";
        const string spRemoveCalendarEditorParty = "Web_RemoveCalendarEditorParty";
        const string spAddCalendarEditorParty = "Web_AddCalendarEditorParty";
        const string spSaveCalendarEditorParty = "Web_SaveCalendarEditorParty";
        /// <summary>
        /// Kept from the constructor because CreateGlobal reads SettingsGroup from it. The
        /// connection string used there comes from the base class's _conn instead.
        /// </summary>
        private ConnectionInfo _conInfo;

        /// <summary>
        /// Hands the connection, user and cache to baseDal and keeps its own reference to the
        /// connection info for CreateGlobal.
        /// </summary>
        public dalCourtEvent(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        {
            _conInfo = connection;
        }

        /// <summary>
        /// Reads one case event by its id and maps the reader into a single EventCase.
        /// </summary>
        public EventCase GetCaseEvent(int caseeventid) {
            using (var newCommand = NewCommand(spGetCaseEvent)) {
                newCommand.NewParameter.Int32Parameter("@CaseEventId", caseeventid);
                using (var r = newCommand.ExecuteReader()) {
                    return r.ReaderToCoreObject<EventCase>(true);
                }
            }
        }
        /// <summary>
        /// Has no DataServiceSettings check, so it always runs the procedure on the local
        /// connection. Reason and duration are both bound as strings, so any format for the
        /// duration is left to the procedure.
        /// </summary>
        [System.DataService]
        public void UpdateCaseEventAppearance(int caseeventid, string appearanceReason, string appearanceDuration) {
            using (var newCommand = NewCommand(spUpdateCaseEventAppearance)) {
                newCommand.NewParameter.Int32Parameter("@CaseEventId", caseeventid);
                newCommand.NewParameter.StringParameter("@AppearanceReason", appearanceReason);
                newCommand.NewParameter.StringParameter("@AppearanceDuration", appearanceDuration);
                newCommand.ExecuteNonQuery();
            }
        }
        [System.DataService]
        public void UpdateCaseEventRemark(int caseeventid, int eventid, string remark) {
            // Forwarding pattern shared by the DataService methods: when the settings say so, the
            // call goes to the remote service with the same arguments. Otherwise the stored
            // procedure below runs on this DAL's own connection.
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                // A new client is created for each call and not kept. It is given the service URL
                // and this DAL's current user.
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.UpdateCaseEventRemark(caseeventid, eventid, remark);
            } else {
                using (var newCommand = NewCommand(spUpdateCaseEventRemark)) {
                    newCommand.NewParameter.Int32Parameter("@CaseEventId", caseeventid);
                    newCommand.NewParameter.StringParameter("@Remark", remark);
                    newCommand.ExecuteNonQuery();
                }
            };
        }
        /// <summary>
        /// Calls Web_GetCancelEventEmails through the base Get helper. The anonymous object carries
        /// eventId, and Get returns the rows as a RescheduleCaseEventResults collection.
        /// </summary>
        public RescheduleCaseEventResults GetCancelEventEmails(int eventId) {
            var obj = new { eventId = eventId };
            return Get<RescheduleCaseEventResults, RescheduleCaseEventResult>("Web_GetCancelEventEmails", obj);
        }
        [System.DataService]
        public void UpdateCaseEventStatus(int caseEventId, bool complete, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.UpdateCaseEventStatus(caseEventId, complete, partyId);
            } else {
                using (var newCommand = NewCommand(spUpdateCaseEventStatus)) {
                    newCommand.NewParameter.Int32Parameter("@CaseEventId", caseEventId);
                    newCommand.NewParameter.BoolParameter("@Complete", complete);
                    newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        /// <summary>
        /// Asks the database which dates would clash for a judge in a year if this event were
        /// saved. start and end are converted with Convert.ToDateTime, which throws FormatException
        /// on a string it cannot parse. addedDays and updatedIds are sent as strings unchanged, so
        /// their list format is left to the procedure.
        /// </summary>
        public DateResults CheckDoubleBooking(CourtCalendarEvent courtEvent,int judgeId,int year) {
            using (var newCommand = NewCommand(spCheckDoubleBooking)) {
                newCommand.NewParameter.Int32Parameter("@JudgeId", judgeId);
                newCommand.NewParameter.Int32Parameter("@Year", year);
                newCommand.NewParameter.DateTimeParameter("@Start", Convert.ToDateTime(courtEvent.start));
                newCommand.NewParameter.DateTimeParameter("@End", Convert.ToDateTime(courtEvent.end));
                newCommand.NewParameter.StringParameter("@AddedDates", courtEvent.addedDays);
                newCommand.NewParameter.StringParameter("@UpdatedIds", courtEvent.updatedIds);

                // Each returned row becomes a DateResult in the DateResults collection.
                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObjectCollection<DateResults, DateResult>(true);
                }
            }
        }
        [System.DataService]
        public void UpdateCourtEvent(CourtCalendarEvent courtEvent, int judgeId, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.UpdateCourtEvent(courtEvent, judgeId, partyId);
            } else {
                using (var newCommand = NewCommand(spUpdateCourtEvent)) {
                    newCommand.NewParameter.StringParameter("@UpdatedIds", courtEvent.updatedIds);
                    newCommand.NewParameter.StringParameter("@AddedDays", courtEvent.addedDays);
                    newCommand.NewParameter.StringParameter("@LocationCode", courtEvent.courtRoom);
                    // start and end again go through Convert.ToDateTime. A value it cannot read
                    // throws before the procedure runs.
                    newCommand.NewParameter.DateTimeParameter("@Start", Convert.ToDateTime(courtEvent.start));
                    newCommand.NewParameter.DateTimeParameter("@End", Convert.ToDateTime(courtEvent.end));
                    newCommand.NewParameter.Int32Parameter("@MaxCaseLoad", courtEvent.maxCaseLoad);
                    newCommand.NewParameter.Int32Parameter("@EventTypeId", courtEvent.eventTypeID);
                    newCommand.NewParameter.Int32Parameter("@JudgeId", judgeId);
                    newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                    newCommand.NewParameter.BoolParameter("@DirectBooking", courtEvent.directBooking);
                    newCommand.NewParameter.BoolParameter("@DisallowAttorneySchedule", courtEvent.disallowAttorneySchedule);
                    courtEvent.eventId = newCommand.ExecuteScalarInt();
                }
            }
        }
        [System.DataService]
        public void ChangeCourtResultForCases(string caseEventIds, string courtResult, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.ChangeCourtResultForCases(caseEventIds, courtResult, partyId);
            } else {
                using (var newCommand = NewCommand(spChangeCourtResultForCases)) {
                    newCommand.NewParameter.StringParameter("@CaseEventIds", caseEventIds);
                    newCommand.NewParameter.StringParameter("@CourtResult", courtResult);
                    newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        [System.DataService]
        public CaseEventResults AddCaseToCourtEvent(string caseIds, int eventId, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return bncData.AddCaseToCourtEvent(caseIds, eventId, partyId);
            } else {
                using (var newCommand = NewCommand(spAddCaseToCourtEvent)) {
                    newCommand.NewParameter.StringParameter("@CaseId", caseIds);
                    newCommand.NewParameter.Int32Parameter("@EventId", eventId);
                    newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                    using (var reader = newCommand.ExecuteReader()) {
                        return reader.ReaderToCoreObjectCollection<CaseEventResults, CaseEventResult>(true);
                    }
                }
            }
        }
        /// <summary>
        /// Fetches the cases named in a string of ids. The string is passed to the procedure
        /// unparsed and the rows map to CourtCase items.
        /// </summary>
        public CourtCases GetCases(string caseIds) {
            using (var newCommand = NewCommand(spGetCases)) {
                newCommand.NewParameter.StringParameter("@CaseIds", caseIds);
                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObjectCollection<CourtCases, CourtCase>(true);
                }
            }
        }
        [System.DataService]
        public void RemoveCasesFromCourtDocket(string caseEventIds, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.RemoveCasesFromCourtDocket(caseEventIds, partyId);
            } else {
                using (var newCommand = NewCommand(spRemoveCasesFromCourtDocket)) {
                    newCommand.NewParameter.StringParameter("@CaseEventIds", caseEventIds);
                    newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                    newCommand.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// The command from NewCommand only supplies a connection for Dapper and is disposed when
        /// the query finishes. The anonymous object's partyId becomes the procedure's parameter.
        /// </summary>
        public List<CalendarQueue> GetCalendarQueue(int partyId) {
            using (var newCommand = NewCommand(spGetCalendarQueue)) {
                // Dapper cuts each row at the column named Seperator. Columns before it fill a
                // CalendarQueue, and that column and the ones after it fill a CourtEvent. The
                // lambda then hangs the event on its queue entry, so each returned entry carries
                // its court event.
                return newCommand.Connection.Query<CalendarQueue, CourtEvent, CalendarQueue>(
                    spGetCalendarQueue, (x, y) => { x.CourtEvent = y; return x; }
                    , new { partyId = partyId }
                    , splitOn: "Seperator", commandType: System.Data.CommandType.StoredProcedure).ToList();
            }
        }
        /// <summary>
        /// Reads every event type through a parameterless procedure.
        /// </summary>
        public EventTypes GetEventTypes() {
            using (var newCommand = NewCommand(spGetEventTypes)) {
                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObjectCollection<EventTypes, EventType>(true);
                }
            }
        }
        /// <summary>
        /// Reads the court rooms as generic Lookup items through a parameterless procedure.
        /// </summary>
        public Lookups GetCourtRooms() {
            using (var newCommand = NewCommand(spGetCourtRooms)) {
                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObjectCollection<Lookups, Lookup>(true);
                }
            }
        }
        /// <summary>
        /// Reads one personal event by its id.
        /// </summary>
        public CourtPersonalEvent GetCalendarPersonalEvent(int id) {
            using (var newCommand = NewCommand(spGetCalendarPersonalEventById)) {
                newCommand.NewParameter.Int32Parameter("@PersonalEventId", id);
                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObject<CourtPersonalEvent>(true);
                }
            }
        }
        /// <summary>
        /// Reads one court event by id. The party sent is always the current user's PartyId taken
        /// from _user, not a caller argument.
        /// </summary>
        public CourtEvent GetCalendarCourtEvent(int id) {
            using (var newCommand = NewCommand(spGetCalendarCourtEventById)) {
                newCommand.NewParameter.Int32Parameter("@CourtEventId", id);
                newCommand.NewParameter.Int32Parameter("@PartyId", this._user.PartyId);
                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObject<CourtEvent>(true);
                }
            }
        }
        /// <summary>
        /// Lists the calendar days an event falls on within the given year.
        /// </summary>
        public CalendarCourtEventDays GetDaysForEvent(int eventId, int year) {
            using (var newCommand = NewCommand(spGetDaysForEvent)) {
                newCommand.NewParameter.Int32Parameter("@EventID", eventId);
                newCommand.NewParameter.Int32Parameter("@Year", year);

                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObjectCollection<CalendarCourtEventDays, CalendarCourtEventDay>(true);
                }
            }
        }
        /// <summary>
        /// Returns the saved search reports for a party. The empty Queries assigned first is
        /// replaced by the reader's result. The other ...ReportsForParty methods below follow this
        /// same shape with their own procedures.
        /// </summary>
        public Queries GetSearchReportsForParty(int partyId) {
            var reports = new Queries();
            using (var newCommand = NewCommand(spGetSearchReportsForParty)) {
                newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                using (var reader = newCommand.ExecuteReader()) {
                    reports = reader.ReaderToCoreObjectCollection<Queries, Query>(true);
                }
            }
            return reports;
        }
        [System.DataService]
        public void AddCalendarEditorParty(int webroleid, int currentPartyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.AddCalendarEditorParty(webroleid, currentPartyId);
            } else {
                using (var newCommand = NewCommand(spAddCalendarEditorParty)) {
                    newCommand.NewParameter.Int32Parameter("@WebRoleID", webroleid);
                    newCommand.NewParameter.Int32Parameter("@CurrentPartyId", currentPartyId);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        [System.DataService]
        public void SaveCalendarEditorParty(int partyid, bool queue, string eventTypes, int currentpartyid) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.SaveCalendarEditorParty(partyid, queue, eventTypes, currentpartyid);
            } else {
                using (var newCommand = NewCommand(spSaveCalendarEditorParty)) {
                    newCommand.NewParameter.Int32Parameter("@PartyID", partyid);
                    newCommand.NewParameter.BoolParameter("@Queue", queue);
                    newCommand.NewParameter.StringParameter("@EventTypes", eventTypes);
                    newCommand.NewParameter.Int32Parameter("@CurrentPartyId", currentpartyid);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        [System.DataService]
        public void RemoveCalendarEditorParty(int webroleid, int currentPartyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.RemoveCalendarEditorParty(webroleid, currentPartyId);
            } else {
                using (var newCommand = NewCommand(spRemoveCalendarEditorParty)) {
                    newCommand.NewParameter.Int32Parameter("@WebRoleID", webroleid);
                    newCommand.NewParameter.Int32Parameter("@CurrentPartyId", currentPartyId);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        /// <summary>
        /// Saved case-list reports for a party, read in the same way as GetSearchReportsForParty.
        /// </summary>
        public Queries GetCaseListReportsForParty(int partyId) {
            var reports = new Queries();
            using (var newCommand = NewCommand(spGetCaseListReportsForParty)) {
                newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                using (var reader = newCommand.ExecuteReader()) {
                    reports = reader.ReaderToCoreObjectCollection<Queries, Query>(true);
                }
            }
            return reports;
        }
        /// <summary>
        /// Saved case event notice reports for a party.
        /// </summary>
        public Queries GetCaseEventNoticeReportsForParty(int partyId) {
            var reports = new Queries();
            using (var newCommand = NewCommand(spGetCaseEventNoticeReportsForParty)) {
                newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                using (var reader = newCommand.ExecuteReader()) {
                    reports = reader.ReaderToCoreObjectCollection<Queries, Query>(true);
                }
            }
            return reports;
        }
        /// <summary>
        /// Saved calendar reports for a party.
        /// </summary>
        public Queries GetCalendarReportsForParty(int partyId) {
            var reports = new Queries();
            using (var newCommand = NewCommand(spGetCalendarReportsForParty)) {
                newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                using (var reader = newCommand.ExecuteReader()) {
                    reports = reader.ReaderToCoreObjectCollection<Queries, Query>(true);
                }
            }
            return reports;
        }
        /// <summary>
        /// Saved case docket reports for a party.
        /// </summary>
        public Queries GetCaseDocketReportsForParty(int partyId) {
            var reports = new Queries();
            using (var newCommand = NewCommand(spGetCaseDocketReportsForParty)) {
                newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                using (var reader = newCommand.ExecuteReader()) {
                    reports = reader.ReaderToCoreObjectCollection<Queries, Query>(true);
                }
            }
            return reports;
        }
        public EventCases GetCasesForCourtEvent(int loggedInPartyId, string sql, List<string> paramList, bool calendar = false,bool doNotHideCourtResult = false) {
            EventCases lstCourtEvents;
            using (var newCommand = NewSqlCommand(sql)) {
                newCommand.NewParameter.Int32Parameter("@LoggedInPartyId", loggedInPartyId);
                // Each entry has the form name|value. For example, "@caseType|Civil" becomes a
                // string parameter @caseType with the value Civil.
                foreach (var param in paramList) {
                    // An entry with no pipe throws IndexOutOfRangeException at values[1]. Text
                    // after a second pipe is dropped, because only values[0] and values[1] are
                    // read.
                    string[] values = param.Split("|".ToCharArray());
                    // The names are matched exactly and with case, so only "@start" and "@end"
                    // become DateTime parameters through Convert.ToDateTime. An entry such as
                    // "@Start|..." is bound as a string.
                    if ((values[0] == "@start") || (values[0] == "@end"))
                        newCommand.NewParameter.DateTimeParameter(values[0], Convert.ToDateTime(values[1]));
                    else { newCommand.NewParameter.StringParameter(values[0], values[1]); }
                }

                using (var reader = newCommand.ExecuteReader()) {
                    lstCourtEvents = reader.ReaderToCoreObjectCollection<EventCases, EventCase>(true);
                }
            }
            return lstCourtEvents;
        }
        /// <summary>
        /// Formats the date with a fixed time of day and parses the text back, so the result keeps
        /// the date and takes the given time. For example, a value at 14:30 with "MM/dd/yyyy
        /// 23:59:59" comes back as 23:59:59 on the same day. ToString and TryParse both use the
        /// invariant culture. If that
        /// parse fails, the result is DateTime.MinValue and no error is raised.
        /// </summary>
        private DateTime GetDateTimeParameterValue(DateTime sourceDate, string format) {
            DateTime.TryParse(sourceDate.ToString(format, CultureInfo.InvariantCulture), CultureInfo.InvariantCulture, DateTimeStyles.None, out var outVal);
            return outVal;
        }          
        /// <summary>
        /// Returns events for whole days. GetDateTimeParameterValue moves fromDate to 00:00:00 and
        /// toDate to 23:59:59 of its own day. Both bounds, the party and withCases then go to
        /// Web_GetCourtEvents through Get, which receives them as an anonymous object.
        /// </summary>
        public CourtEvents GetCourtEvents(DateTime fromDate, DateTime toDate, int partyid, bool withCases) {
            var obj = new { fromDate = GetDateTimeParameterValue(fromDate, "MM/dd/yyyy 00:00:00"), toDate = GetDateTimeParameterValue(toDate, "MM/dd/yyyy 23:59:59"), partyId = partyid, withCases = withCases };
            return Get<CourtEvents, CourtEvent>(spGenericGetCourtEvents, obj);
        }
        /// <summary>
        /// Single-day overload with no party. For a value at 14:30, fromDate is 00:00 of that day
        /// and toDate is 00:00 of the next day. So the upper bound is the following midnight, not
        /// 23:59:59 as in the other overload.
        /// </summary>
        public CourtEvents GetCourtEvents(DateTime selectedDate, bool withCases) {
            var obj = new { fromDate = selectedDate.Date, toDate = selectedDate.AddDays(1).Date, withCases = withCases };
            return Get<CourtEvents, CourtEvent>(spGenericGetCourtEvents, obj);
        }       
        /// <summary>
        /// Calendar read for several judges at once, given as one string of party ids. Both dates
        /// are cut to midnight with .Date, so toDate is the start of its day, not 23:59:59 as in
        /// GetCourtEventsForJudge.
        /// </summary>
        public CourtEvents GetCourtEventsForCalendar(DateTime fromDate, DateTime toDate, string judgeIds, int partyId, bool withCases) {
            var courtEvents = new CourtEvents();
            using (var newCommand = NewCommand(spCourtEventsForCalendar)) {
                newCommand.NewParameter.StringParameter("@PartyIDs", judgeIds);
                newCommand.NewParameter.Int32Parameter("@CurrentPartyID", partyId);
                newCommand.NewParameter.DateTimeParameter("@fromDate", fromDate.Date);
                newCommand.NewParameter.DateTimeParameter("@toDate", toDate.Date);
                newCommand.NewParameter.BoolParameter("@withCases", withCases);
                using (var reader = newCommand.ExecuteReader()) {
                    courtEvents = reader.ReaderToCoreObjectCollection<CourtEvents, CourtEvent>(true);
                }
            }
            return courtEvents;
        }
        public CourtEvents GetCourtEventsForJudge(DateTime fromDate, DateTime toDate, int viewerJudgeID, int filterJudgeID) {
            var courtEvents = new CourtEvents();
            using (var newCommand = NewCommand(spCourtEventsDateRangeJudgeFilter)) {
                newCommand.NewParameter.Int32Parameter("@ViewerPartyID", viewerJudgeID);
                newCommand.NewParameter.Int32Parameter("@FilterPartyID", filterJudgeID);
                // The same invariant-culture round trip as GetDateTimeParameterValue, written out
                // inline. A failed parse sends DateTime.MinValue as the bound.
                DateTime.TryParse(fromDate.ToString("MM/dd/yyyy 00:00:00", CultureInfo.InvariantCulture), CultureInfo.InvariantCulture, DateTimeStyles.None, out var fromDateParam);
                newCommand.NewParameter.DateTimeParameter("@fromDate", fromDateParam);
                DateTime.TryParse(toDate.ToString("MM/dd/yyyy 23:59:59", CultureInfo.InvariantCulture), CultureInfo.InvariantCulture, DateTimeStyles.None, out var toDateParam);
                newCommand.NewParameter.DateTimeParameter("@toDate", toDateParam);
                using (var reader = newCommand.ExecuteReader()) {
                    courtEvents = reader.ReaderToCoreObjectCollection<CourtEvents, CourtEvent>(true);
                }
            }
            return courtEvents;
        }
        /// <summary>
        /// Personal events for the parties in judgeIds, as seen by currentpartyid. The dates get
        /// the same 00:00:00 to 23:59:59 bounds, built inline.
        /// </summary>
        public CourtPersonalEvents GetCourtPersonalEventsForCalendar(DateTime fromDate, DateTime toDate, string judgeIds, int currentpartyid) {
            var courtPersonalEvents = new CourtPersonalEvents();
            using (var newCommand = NewCommand(spCourtPersonalEventsForCalendar)) {
                newCommand.NewParameter.StringParameter("@PartyIDs", judgeIds);
                newCommand.NewParameter.Int32Parameter("@CurrentPartyID", currentpartyid);

                // The same round trip as GetDateTimeParameterValue. If it fails, DateTime.MinValue
                // is sent as the bound.
                DateTime.TryParse(fromDate.ToString("MM/dd/yyyy 00:00:00", CultureInfo.InvariantCulture), CultureInfo.InvariantCulture, DateTimeStyles.None, out var fromDateParam);
                newCommand.NewParameter.DateTimeParameter("@fromDate", fromDateParam);
                DateTime.TryParse(toDate.ToString("MM/dd/yyyy 23:59:59", CultureInfo.InvariantCulture), CultureInfo.InvariantCulture, DateTimeStyles.None, out var toDateParam);
                newCommand.NewParameter.DateTimeParameter("@toDate", toDateParam);

                using (var reader = newCommand.ExecuteReader()) {
                    courtPersonalEvents = reader.ReaderToCoreObjectCollection<CourtPersonalEvents, CourtPersonalEvent>(true);
                }
            }
            return courtPersonalEvents;
        }
        [System.DataService]
        public int InsertCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId, int currentUserId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return bncData.InsertCourtPersonalEvent(personalEvent, partyId, currentUserId);
            } else {
                int newInt = -1;
                using (var newCommand = NewCommand(spInsertCourtPersonalEvent)) {
                    newCommand.NewParameter.Int32Parameter("@CurrentUserPartyID", currentUserId);
                    newCommand.NewParameter.Int32Parameter("@PartyID", partyId);
                    newCommand.NewParameter.DateTimeParameter("@Start", personalEvent.Start);
                    newCommand.NewParameter.DateTimeParameter("@End", personalEvent.End);
                    newCommand.NewParameter.StringParameter("@Title", personalEvent.Title);
                    newCommand.NewParameter.StringParameter("@Description", personalEvent.Description);
                    newCommand.NewParameter.BoolParameter("@Unavailable", personalEvent.Unavailable);
                    newInt = newCommand.ExecuteScalarInt();
                }
                return newInt;
            }
        }
        [System.DataService]
        public int RemoveCourtPersonalEvent(int personalEventId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return bncData.RemoveCourtPersonalEvent(personalEventId);
            } else {
                int outInt = 0;
                using (var newCommand = NewCommand(spDeleteCourtPersonalEvent)) {
                    newCommand.NewParameter.Int32Parameter("@PersonalEventID", personalEventId);
                    outInt = newCommand.ExecuteScalarInt();
                }
                return outInt;
            }
        }
        [System.DataService]
        public int UpdateCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return bncData.UpdateCourtPersonalEvent(personalEvent, partyId);
            } else {
                int outInt = 0;
                using (var newCommand = NewCommand(spUpdateCourtPersonalEvent)) {
                    newCommand.NewParameter.Int32Parameter("@PersonalEventID", personalEvent.ID);
                    newCommand.NewParameter.Int32Parameter("@PartyID", partyId);
                    newCommand.NewParameter.DateTimeParameter("@Start", personalEvent.Start);
                    newCommand.NewParameter.DateTimeParameter("@End", personalEvent.End);
                    newCommand.NewParameter.StringParameter("@Title", personalEvent.Title);
                    newCommand.NewParameter.StringParameter("@Description", personalEvent.Description);
                    newCommand.NewParameter.BoolParameter("@Unavailable", personalEvent.Unavailable);
                    outInt = newCommand.ExecuteScalarInt();
                }
                return outInt;
            }
        }
        public CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForParty(int partyId) {
            var lstPartyLinks = new CourtPersonalEventPartyLinks();
            using (var newCommand = NewCommand(spGetPersonalEventPartyLinksForParty)) {
                newCommand.NewParameter.Int32Parameter("@EditorPartyID", partyId);
                using (var reader = newCommand.ExecuteReader()) {
                    lstPartyLinks = reader.ReaderToCoreObjectCollection<CourtPersonalEventPartyLinks, CourtPersonalEventPartyLink>(true);
                }
            }
            return lstPartyLinks;
        }
        /// <summary>
        /// Same shape as GetPersonalEventPartyLinksForParty, run through the current-party
        /// procedure.
        /// </summary>
        public CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForCurrentParty(int partyId) {
            var lstPartyLinks = new CourtPersonalEventPartyLinks();
            using (var newCommand = NewCommand(spGetPersonalEventPartyLinksForCurrentParty)) {
                newCommand.NewParameter.Int32Parameter("@EditorPartyID", partyId);
                using (var reader = newCommand.ExecuteReader()) {
                    lstPartyLinks = reader.ReaderToCoreObjectCollection<CourtPersonalEventPartyLinks, CourtPersonalEventPartyLink>(true);
                }
            }
            return lstPartyLinks;
        }
        [System.DataService]
        public int AddNewSpecialEvent(SpecialEvent specialEvent, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return bncData.AddNewSpecialEvent(specialEvent, partyId);
            } else {
                using (var newCommand = NewCommand(spAddNewSpecialEvent)) {
                    newCommand.NewParameter.Int32Parameter("@PartyId", partyId);
                    newCommand.NewParameter.Int32Parameter("@EventTypeId", specialEvent.eventTypeId);
                    newCommand.NewParameter.StringParameter("@CourtRoom", specialEvent.courtRoom);
                    newCommand.NewParameter.Int32Parameter("@Judge", specialEvent.judge);
                    newCommand.NewParameter.Int32Parameter("@PrimaryClerk", specialEvent.primaryClerk);
                    newCommand.NewParameter.Int32Parameter("@SecondaryClerk", specialEvent.secondaryClerk);
                    newCommand.NewParameter.DateTimeParameter("@StartTime", specialEvent.startTime);
                    newCommand.NewParameter.DateTimeParameter("@EndTime", specialEvent.endTime);
                    return newCommand.ExecuteScalarInt();
                }
            }
        }
        /// <summary>
        /// Builds a business-layer context for the given user. The steps run in this order: a
        /// CourtDataLayer on this DAL's connection string, Load with the settings group, the
        /// CurrentUser with party and role, then that role's rights. The caller owns the returned
        /// cGlobal and disposes it, as AddCaseToCourtEventTwo does.
        /// </summary>
        public cGlobal CreateGlobal(int loggedInUserID,int loggedInUserRoleID) {
            var global = new cGlobal();
            global.DataLayer = new CourtDataLayer(true, this._conn.ConnectionString, true, 0);
            // Load runs before CurrentUser is set, so the user and rights below go onto the
            // database object present after loading.
            global.Load(this._conInfo.SettingsGroup, false);
            global.Database.CurrentUser = new FENRIZAUser() { PartyID = loggedInUserID, RoleID = loggedInUserRoleID };
            // Rights are loaded for the role id given, not read from the connection's user.
            global.Database.CurrentUser.Rights = new UserSecurity().LoadRoleRights(loggedInUserRoleID,0,0);
            // The static shared database is set only while it is null, so a value set earlier is
            // kept and reused. A temporary CourtDataLayer sets it from global.Database's
            // connection string.
            if (CourtDataLayer.DataBaseShared == null) {
                new CourtDataLayer().SetDatabase(global.Database.ConnectionString,0);
            }
            return global;
        }
        [System.DataService]
        public CaseEventResults AddCaseToCourtEventTwo(string caseId, int eventId, string remarks, string appearanceReason, string appearanceDuration, string oldEvent, int loggedInUserID, int loggedInUserRoleID) {
            // Stays null until the first case loads. So if no case loads, the method returns null,
            // not an empty collection.
            CaseEventResults outObj = null;
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return bncData.AddCaseToCourtEventTwo(caseId, eventId, remarks, appearanceReason, appearanceDuration, oldEvent, loggedInUserID, loggedInUserRoleID);
            } else {
                // The using disposes the context built by CreateGlobal after all cases are
                // processed, or when an exception leaves the block.
                using (var global = this.CreateGlobal(loggedInUserID,loggedInUserRoleID)) {
                    var thisEvent = new cEvent(global.Database, global);
                    thisEvent.Load(eventId);
                    // Splits on commas, drops empty parts and converts each part with
                    // Convert.ToInt32. For example "12,,34" gives 12 and 34, and " 7" parses
                    // because surrounding spaces are allowed. A part such as "x" throws
                    // FormatException before any case is saved.
                    var caseIds = caseId.Split(new string[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x)).ToList();
                    foreach (var item in caseIds) {
                        var thisCase = new cCase(global.Database, global);
                        // A case whose Load returns zero or less is skipped and gets no entry in
                        // the result.
                        if (thisCase.Load(item) > 0) {
                            var thisCaseEvent = thisCase.CaseEvents.CreateNew();
                            thisCaseEvent.EventID = eventId;
                            thisCaseEvent.Remark = remarks;
                            thisCaseEvent.AppearanceReason = appearanceReason;
                            thisCaseEvent.AppearanceDuration = appearanceDuration;
                            thisCaseEvent.CaseID = item;
                            // The case event is saved before its case. CaseEventID is read for the
                            // result only after this Save.
                            thisCaseEvent.Save();
                            thisCase.Save(DateTime.Now);
                            if (outObj == null)
                                outObj = new CaseEventResults();
                            // The count and save happen once per case. Adding three cases saves
                            // the event three times, raising the count by one each time. A failure
                            // partway through leaves the earlier cases and counts already saved.
                            thisEvent.EventCountScheduled++;
                            thisEvent.Save(DateTime.Now);
                            outObj.Add(new CaseEventResult() { caseId = item, caseEventId = thisCaseEvent.CaseEventID });
                        }
                    }                       
                };
            }
            return outObj;
        }
        /// <summary>
        /// Same Dapper split on the Seperator column as GetCalendarQueue, but for one queue id.
        /// FirstOrDefault gives null when the procedure returns no row.
        /// </summary>
        public CalendarQueue GetCalendarQueueItem(int queueId) {
            using (var newCommand = NewCommand(spGetCalendarQueueItem)) {
                return newCommand.Connection.Query<CalendarQueue, CourtEvent, CalendarQueue>(
                    spGetCalendarQueueItem, (x, y) => { x.CourtEvent = y; return x; }
                    , new { queueId = queueId }
                    , splitOn: "Seperator", commandType: System.Data.CommandType.StoredProcedure).FirstOrDefault();
            }
        }

        [System.DataService]
        public RescheduleCaseEventResults RescheduleEvent(string caseIds, int oldEventId, int newEventId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                return bncData.RescheduleEvent(caseIds, oldEventId, newEventId);
            } else {
                using (var newCommand = NewCommand(spRescheduleEvent)) {
                    newCommand.NewParameter.StringParameter("@CaseIds", caseIds);
                    using (var reader = newCommand.ExecuteReader()) {
                        return reader.ReaderToCoreObjectCollection<RescheduleCaseEventResults, RescheduleCaseEventResult>(true);
                    }
                }
            }
        }

        [System.DataService]
        public void AcceptQueueItem(int queueId, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.AcceptQueueItem(queueId, partyId);
            } else {
                using (var newCommand = NewCommand(spAcceptQueueItem)) {
                    newCommand.NewParameter.Int32Parameter("@QueueId", queueId);
                    newCommand.NewParameter.Int32Parameter("@PartyID", partyId);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        [System.DataService]
        public void RejectQueueItem(int queueId, string reason, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.RejectQueueItem(queueId, reason, partyId);
            } else {
                using (var newCommand = NewCommand(spRejectQueueItem)) {
                    newCommand.NewParameter.Int32Parameter("@QueueId", queueId);
                    newCommand.NewParameter.Int32Parameter("@PartyID", partyId);
                    newCommand.NewParameter.StringParameter("@Reason", reason);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        [System.DataService]
        public void DismissQueueItem(int queueId, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.DismissQueueItem(queueId, partyId);
            } else {
                using (var newCommand = NewCommand(spDismissQueueItem)) {
                    newCommand.NewParameter.Int32Parameter("@QueueId", queueId);
                    newCommand.NewParameter.Int32Parameter("@PartyID", partyId);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        [System.DataService]
        public void RequestAddCaseToCourtEvent(string caseId, int eventId, int partyId) {
            if (DataServiceSettings.ShouldUseBenchmarkDataService()) {
                BenchmarkDataServiceClass bncData = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                bncData.RequestAddCaseToCourtEvent(caseId, eventId, partyId);
            } else {
                using (var newCommand = NewCommand(spRequestAddCaseToCourtEvent)) {
                    newCommand.NewParameter.StringParameter("@CaseId", caseId);
                    newCommand.NewParameter.Int32Parameter("@EventId", eventId);
                    newCommand.NewParameter.Int32Parameter("@PartyID", partyId);
                    newCommand.ExecuteNonQuery();
                }
            }
        }
        public DateResults GetDatesWithEvents(string partyIds, DateTime start, DateTime end) {
            using (var newCommand = NewCommand(spGetDatesWithEvents)) {
                newCommand.NewParameter.StringParameter("@PartyIds", partyIds);
                newCommand.NewParameter.DateTimeParameter("@Start", start);
                newCommand.NewParameter.DateTimeParameter("@End", end);
                newCommand.NewParameter.Int32Parameter("@PartyID", this._user.PartyId);
                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObjectCollection<DateResults, DateResult>(true);
                }
            }
        }

        /// <summary>
        /// Overload that takes a string of event ids. The string goes to
        /// Web_GetCourtEventsByEventId unparsed.
        /// </summary>
        public CourtEvents GetCourtEvents(string ids) {
            using (var newCommand = NewCommand("Web_GetCourtEventsByEventId")) {
                newCommand.NewParameter.StringParameter("@EventIds", ids);
                using (var reader = newCommand.ExecuteReader()) {
                    return reader.ReaderToCoreObjectCollection<CourtEvents, CourtEvent>(true);
                }
            }
        }
        /// <summary>
        /// Returns DateTime.MinValue when the scalar is DBNull. Callers test for MinValue to mean
        /// no date is stored for the case.
        /// </summary>
        public DateTime GetMaxSaleDate(int caseId) {
            using (var newCommand = NewCommand("Web_GetMaxSaleDate")) {
                newCommand.NewParameter.Int32Parameter("@caseId", caseId);
                var obj = newCommand.ExecuteScalar();
                return obj == DBNull.Value ? DateTime.MinValue : Convert.ToDateTime(obj);
            }
        }

        /// <summary>
        /// Updates the stored max sale date for a case, sending the current user's PartyId. Nothing
        /// is read back.
        /// </summary>
        public void UpdateMaxSaleDate(int caseId) {
            using (var newCommand = NewCommand("Web_UpdateMaxSaleDate")) {
                newCommand.NewParameter.Int32Parameter("@caseId", caseId);
                newCommand.NewParameter.Int32Parameter("@PartyId", this._user.PartyId);
                newCommand.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Explicit IDAL implementation that returns the base class's cache.
        /// </summary>
        ICache IDAL.Cache => base.Cache;
    }
}

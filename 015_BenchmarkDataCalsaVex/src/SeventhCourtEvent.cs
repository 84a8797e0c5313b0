/*
 * Court-calendar data access that combines court events from the CCIS service with local
 * stored-procedure data, then returns calendar events, per-event case lists and event dates, and
 * writes case-event rows. Event queries build a CcisCourtEventCriteria, call
 * Service.ExecuteCourtEventSearch with the current Role, and pass the results through
 * EventsMapping, which adds locally scheduled case counts. GetCasesForCourtEvent reads local
 * case-event rows first, then searches each event with its case list, builds one EventCase per
 * CCIS case through GetEventCase, and adds local-only rows through SetEventCaseFromEventCase. It
 * finishes by applying completion flags for the current user. Every method reads the shared User,
 * Settings, Role and service objects inherited from the base class.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Attributes;
// using Benchmark.Core.DataTypeHandlers; (declared nowhere in the suite)
using Benchmark.Core.Database;
// using Benchmark.Core.EventDispatcher.EventArguments; (declared nowhere in the suite)
// using Benchmark.Core.EventDispatcher.Events; (declared nowhere in the suite)
using Benchmark.Data.CalsaVex.Model;
using Benchmark.Data.CalsaVex.Model.DocumentTemplate;
// using ReopenCase = Benchmark.Core.ReopenCase; (unused alias of a type declared nowhere)

namespace Benchmark.Data.CalsaVex
{
    public partial class SeventhCourtEvent : baseSeventh, ICourtEvent, IDAL
    {
        /// <summary>
        /// Passes every dependency to the base class; the class keeps no state of its own.
        /// </summary>
        public SeventhCourtEvent(IUser user, ConnectionInfo connection, ICache cache, ISession session, ISetting settings) : base(user, connection, cache, session, settings)
        {
        }

        /// <summary>
        /// Sends the remark to the same stored procedure in two ways. When ExternalService finds
        /// the case event with a positive id, only the ids and the remark are sent. Otherwise the
        /// event is looked up in CCIS with its case list, and the case id, event type and start
        /// time from that event are also sent.
        /// </summary>
        public void UpdateCaseEventRemark(int caseeventid, int eventid, string remark)
        {
            if (ExternalService.Event.GetCaseEvent(caseeventid)?.CaseEventId > 0)
            {
                using (dalCommand d = NewCommand("Web_UpdateCaseEventRemark_External"))
                {
                    d.NewParameter.Int32Parameter("@CaseEventId", caseeventid);
                    d.NewParameter.Int32Parameter("@Eventid", eventid);
                    d.NewParameter.StringParameter("@Remark", remark);

                    d.ExecuteNonQuery();
                }
            }
            else
            {
                var search = new Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria.CcisCourtEventCriteria()
                             {
                                 EventTrackingId = eventid.ToString(),
                                 IncludeCaseList = "Y",
                                 AvailabilityStatus = Clerk.CaseManagement.CCIS.Contracts.EventAvailabilityStatusType.All
                             };
                // Takes the first event the search returns for this tracking id.
                var ccisEvent = Service.ExecuteCourtEventSearch(this.Role, search).Result.FirstOrDefault();
                // Matches the case by comparing text, so an id of 512 matches "512" only, not
                // "0512".
                var caseEvent = ccisEvent.CaseList.FirstOrDefault(x => x.CaseEventTrackingID == caseeventid.ToString());

                using (dalCommand d = NewCommand("Web_UpdateCaseEventRemark_External"))
                {
                    d.NewParameter.Int32Parameter("@CaseEventId", caseeventid);
                    d.NewParameter.StringParameter("@CaseId", caseEvent.CaseMaster.CaseTrackingID);
                    d.NewParameter.Int32Parameter("@Eventid", eventid);
                    d.NewParameter.Int32Parameter("@EventType", IntConvert(ccisEvent.IsNull(x => x.Type.LocalCode)));
                    d.NewParameter.DateTimeParameter("@StartTime", DateTimeConvert(ccisEvent.DateTime));
                    d.NewParameter.StringParameter("@Remark", remark);

                    d.ExecuteNonQuery();
                }
            }
        }

        /// <summary>
        /// Splits a comma list and fetches each case with InternalService.Case.GetCase(id, 0),
        /// keeping input order. For example, "4,9" gives two fetches, and a repeated id is fetched
        /// twice. A null, empty or whitespace input returns an empty collection.
        /// </summary>
        public CourtCases GetCases(string caseIds)
        {
            var result = new CourtCases();
            if (!string.IsNullOrWhiteSpace(caseIds))
            {
                foreach (var item in caseIds.Split(','))
                {
                    result.Add(InternalService.Case.GetCase(IntConvert(item), 0));
                }
            }
            return result;
        }

        /// <summary>
        /// Tries CCIS first. Any non-null Result is mapped with withCases false, so no event is
        /// dropped for having zero cases, and the first mapped event is returned. ExternalService
        /// is asked only when Result is null. The user's DisplayDisposedEventsOnCalendar setting
        /// decides whether the case-count query is told to leave out disposed cases.
        /// </summary>
        public CourtEvent GetCalendarCourtEvent(int id)
        {
            var search = new Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria.CcisCourtEventCriteria()
                         {
                             EventTrackingId = id.ToString(),
                             AvailabilityStatus = Clerk.CaseManagement.CCIS.Contracts.EventAvailabilityStatusType.All
                         };
            var ccisEvent = Service.ExecuteCourtEventSearch(this.Role, search);
            if (ccisEvent.Result != null)
            {
                return EventsMapping(ccisEvent.Result, false, User.DisplayDisposedEventsOnCalendar).FirstOrDefault();
            }

            return ExternalService.Event.GetCalendarCourtEvent(id);
        }

        public EventCases CasesForCourtEvents(DateTime StartDate, DateTime EndDate, string PartyIds)
        {
            CourtEvents courtEvents = GetCourtEventsForCalendar(StartDate, EndDate, PartyIds, 0, false);
            // Builds the "@EventId|id1,id2" text that GetCasesForCourtEvent parses from the first
            // list entry, using distinct ids. When no events are found the text is "@EventId|",
            // which later splits into a single empty id.
            return GetCasesForCourtEvent(0, null, new List<string> { $@"@EventId|{string.Join(",", courtEvents.Select(x => x.EventId).Distinct())}" });
        }

        public EventCases GetCasesForCourtEvent(int loggedInPartyId, string sql, List<string> paramList, bool calendar = false, bool doNotHideCourtResult = false)
        {
            // For example, "@EventId|10,11" becomes ["10","11"].
            string[] eventIds = paramList[0].Replace("@EventId|", "").Split(',');
            EventCases evs = new EventCases();
            using (dalCommand c = NewCommand("Web_GetCasesForEvents"))
            {
                c.NewParameter.StringParameter("@EventIds", string.Join(",", eventIds));
                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    // These local rows supply remarks and appearance details to CCIS cases. They
                    // also supply the extra cases that CCIS does not list.
                    evs = Utl.ReaderToCoreObjectCollection<EventCases, EventCase>(r);
                }
            }

            // The settings and user rights are read once here instead of once per case. The
            // custody and statute settings gate the booking and charge lookups in GetEventCase,
            // and the hidden-dockets right gates the writ lookup.
            var statuteSet = Settings.GetSetting("ShowStatuteColumn", "Web.CourtDocket").ToBool();
            var custodySet = Settings.GetSetting("ShowCustodyColumn", "Web.CourtDocket").ToBool();
            var processSet = User.CanAccess("WebViewHiddenDockets");
            var courtTypes = User.CourtTypes;
            var caseTypes = User.CaseTypes;
            List<EventCase> list = eventIds.SelectMany(item =>
            {
                var result = new List<EventCase>();
                var search = new Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria.CcisCourtEventCriteria()
                             {
                                 EventTrackingId = item,
                                 IncludeCaseList = "Y",
                                 AvailabilityStatus = Clerk.CaseManagement.CCIS.Contracts.EventAvailabilityStatusType.All
                             };
                // Runs one CCIS search per event id and uses only the first result. An id with no
                // result adds no cases.
                var events = Service.ExecuteCourtEventSearch(this.Role, search);
                if (events.Result?.Count > 0)
                {
                    var ev = events.Result[0];
                    int eventid = IntConvert(ev.EventTrackingID);

                    if (ev.CaseList != null)
                    {
                        // When doNotHideCourtResult is true every case passes. Otherwise a case
                        // passes only when its status description is null, empty or exactly
                        // "Scheduled".
                        result = ev.CaseList.Where(x => doNotHideCourtResult || (!doNotHideCourtResult && (string.IsNullOrEmpty(x.Status?.CodeDescription) || x.Status?.CodeDescription == "Scheduled"))).Select(x =>
                        {
                            // The matching local row, found by comparing CaseEventId as text with
                            // the tracking id, gives the remark and appearance fields. It is null
                            // when there is no local row.
                            return GetEventCase(calendar, eventid, IntConvert(x.CaseEventTrackingID), x.Comments, x.CaseMaster, x.Status, ev, evs.FirstOrDefault(y => y.CaseEventId.ToString() == x.CaseEventTrackingID), custodySet, statuteSet, processSet, courtTypes, caseTypes);
                        }).ToList();
                    }

                    // Overwrites the event-level fields of this event's local rows with the CCIS
                    // values, so that local-only rows added below show current event data.
                    evs.Where(x => x.EventId.ToString() == ev.EventTrackingID).ToList().ForEach(x =>
                    {
                        UpdateEventCaseFromEventCase(x, ev);
                    });
                }

                return result;
            }).ToList();

            foreach (var item in evs)
            {
                item.SetOption(Options.NoContentFound);
                // A local row is added only when its CaseId is positive and its court result is
                // blank, unless doNotHideCourtResult is set. It must also not already be in the
                // list. Because && binds tighter than ||, "already present" means the same EventId
                // and CaseId, or the same positive CaseEventId. The single | on two bools gives
                // the same result as ||.
                if (item.CaseId > 0 && ((!doNotHideCourtResult && string.IsNullOrWhiteSpace(item.CourtResult)) | doNotHideCourtResult) &&
                    !list.Any(x => x.EventId == item.EventId && x.CaseId == item.CaseId || (x.CaseEventId > 0 && x.CaseEventId == item.CaseEventId)))
                {
                    // Local rows carry only ids and remarks, so the case details are loaded before
                    // the row joins the list.
                    SetEventCaseFromEventCase(calendar, item);
                    list.Add(item);
                }
            }

            CaseEventPartyCompleteList results = new CaseEventPartyCompleteList();
            using (dalCommand d = NewCommand("Web_GetCaseEventPartyComplete"))
            {
                // Asks for completion flags for every listed case event and the current user's
                // party in one call.
                d.NewParameter.StringParameter("@EventIds", string.Join(",", list.Select(x => x.CaseEventId)));
                d.NewParameter.Int32Parameter("@PartyId", User.PartyId);

                using (System.Data.Common.DbDataReader r = d.ExecuteReader())
                {
                    results = Utl.ReaderToCoreObjectCollection<CaseEventPartyCompleteList, CaseEventPartyComplete>(r);
                }
            }
            foreach (var complete in results)
            {
                // Only the first row with that CaseEventId gets the flag. Rows with no matching
                // result keep their default.
                var evCase = list.FirstOrDefault(x => x.CaseEventId == complete.CaseEventId);
                if (evCase != null)
                {
                    evCase.Complete = complete.Completed;
                }
            }

            return new EventCases(list);
        }

        /// <summary>
        /// Copies the CCIS event data into a local row. The end time is set equal to the start
        /// time, and the courtroom is the first street line of the event location.
        /// </summary>
        private static void UpdateEventCaseFromEventCase(EventCase e, Clerk.CaseManagement.CCIS.Contracts.Model.CcisCourtEvent ev)
        {
            e.EventDescription = ev.Type.CodeDescription;
            e.StartDateTime = DateTimeConvert(ev.DateTime);
            e.JudgeId = IntConvert(ev.PresidingOfficerPinId);
            e.EventJudge = ev.PresidingOfficerName;
            e.Judge = ev.PresidingOfficerName;
            e.EventStartDateTime = e.StartDateTime;
            e.EventEndDateTime = e.StartDateTime;
            e.EventCourtRoom = ev.Location.IsNull(x => x.Street.FirstOrDefault());
        }

        /// <summary>
        /// Fills case details for a local-only row. Parties are always fetched. When calendar is
        /// true, the booking, charge, defendant, plaintiff and writ lookups are skipped, which
        /// leaves those fields null, 0 or false.
        /// </summary>
        private void SetEventCaseFromEventCase(bool calendar, EventCase e)
        {
            var casePartiesInternal = InternalService.Case.CasePartiesInternal(e.CaseId);
            Booking booking = calendar == false ? InternalService.Case.GetBookingNumberAndLocationForCase(e.CaseId) : null;
            CourtCaseChargesInfo info = calendar == false ? InternalService.Case.GetCaseChargesInfo(e.CaseId, true) : null;
            DocCourtCaseParty defendant = calendar == false ? casePartiesInternal.FirstOrDefault(x => x.Defendant == true) : null;
            DocCourtCaseParty plaintiff = calendar == false ? casePartiesInternal.FirstOrDefault(x => x.Plaintiff == true) : null;
            var custodyLocation = calendar == false && booking != null ? booking.CustodyLocation : null;
            var caseCharge = calendar == false ? info.FirstOrDefault() : null;
            Clerk.CaseManagement.CCIS.Contracts.Model.Reply.CaseWritOfArrestReply process = calendar == false ? Service.GetWritOfArrest(this.Role, Clerk.CaseManagement.CCIS.Contracts.CaseIdentifierType.Auto, e.CaseId.ToString()) : null;


            CourtCase courtCase = InternalService.Case.GetCase(e.CaseId, 0);
            courtCase.CaseParties.AddRange(casePartiesInternal);
            courtCase.IsJuvenile = SeventhCase.IsJuvenile(courtCase);
            e.CaseNumber = courtCase.CaseNumber;
            e.PartyName = defendant?.PartyName;
            e.PartyId = defendant?.PartyId ?? 0;
            // Days pending is 0 for a "Closed" case or one with no status date. Otherwise it is
            // the whole days since the status date, truncated: a status date 10.5 days ago gives
            // 10.
            e.DaysPending = courtCase.CaseStatus == "Closed" || courtCase.StatusDate == DateTime.MinValue ? 0 : (int)(DateTime.Now - courtCase.StatusDate).TotalDays;
            e.FileDate = courtCase.ClerkFileDate;
            e.CustodyLocation = custodyLocation;
            e.Plaintiff = plaintiff?.PartyName;
            e.StatuteShortDescription = caseCharge?.StatuteDescription;
            // Juvenile case styles are masked unless the user may view all juvenile detail.
            if (courtCase.IsJuvenile && !User.WebViewAllJuvenileDetail)
            {
                e.CaseStyle = "In the Interest of CONFIDENTIAL";
            }
            else
            {
                e.CaseStyle = courtCase.CaseStyle;
            }
            // Access rights are found by matching the numeric court type and case type ids against
            // the user's lists.
            e.CourtTypeAccess = User.CourtTypes.FirstOrDefault(x => x.CourtTypeId == courtCase.CourtTypeID).RightPermission;
            e.CaseTypeAccess = User.CaseTypes.FirstOrDefault(x => x.CaseTypeId == courtCase.CaseTypeID).RightPermission;
            e.ActiveProcess = process != null ? SeventhCase.IsActiveProcess(process) : false;
            e.DefenseAttorney = defendant?.AttorneyDisplayName;
            e.CourtTypeID = courtCase.CourtTypeID;
            e.CaseTypeID = courtCase.CaseTypeID;
            e.CaseSecurity = courtCase.CaseSecurity;
        }



        /// <summary>
        /// Builds an EventCase from one CCIS case entry. The settings flags and the calendar flag
        /// decide which extra lookups run. The local row ec, which may be null, supplies the remark
        /// and appearance fields.
        /// </summary>
        private EventCase GetEventCase(bool calendar, int eventid, int caseEventId, string comments, Clerk.CaseManagement.CCIS.Contracts.Model.IBaseCcisCaseMaster c, Clerk.CaseManagement.CCIS.Contracts.Model.CcisCodeRecord status, Clerk.CaseManagement.CCIS.Contracts.Model.CcisCourtEvent ev, EventCase ec, bool custodySet, bool statuteSet, bool processSet, CourtCaseCourtTypes courtTypes, CourtCaseTypes caseTypes)
        {
            var casePartiesInternal = InternalService.Case.CasePartiesInternal(IntConvert(c.CaseTrackingID));
            Booking booking = custodySet && !calendar ? InternalService.Case.GetBookingNumberAndLocationForCase(IntConvert(c.CaseTrackingID)) : null;
            CourtCaseChargesInfo info = statuteSet && !calendar ? InternalService.Case.GetCaseChargesInfo(IntConvert(c.CaseTrackingID), false) : null;
            Clerk.CaseManagement.CCIS.Contracts.Model.Reply.CaseWritOfArrestReply process = processSet && !calendar ? Service.GetWritOfArrest(this.Role, Clerk.CaseManagement.CCIS.Contracts.CaseIdentifierType.Auto, c.CaseTrackingID) : null;
            DocCourtCaseParty defendant = !calendar ? casePartiesInternal.FirstOrDefault(x => x.Defendant == true) : null;
            DocCourtCaseParty plaintiff = !calendar ? casePartiesInternal.FirstOrDefault(x => x.Plaintiff == true) : null;
            var custodyLocation = custodySet && !calendar && booking != null ? booking.CustodyLocation : null;
            var caseCharge = statuteSet && !calendar ? info.FirstOrDefault() : null;

            var caseStatus = c.CaseStatus.CodeDescription;
            var filingDate = DateTimeConvert(c.CaseFilingDate);
            // Days pending stays 0 unless the case is open, which uses the filing date, or a judge
            // sees an unclosed reopen, which uses the reopen date.
            DateTime statusDate = DateTime.MinValue;
            CourtCase courtCase = InternalService.Case.GetCase(IntConvert(c.CaseTrackingID), 0);
            courtCase.CaseParties.AddRange(casePartiesInternal);
            courtCase.IsJuvenile = SeventhCase.IsJuvenile(courtCase);
            if (courtCase.IsJuvenile && !User.WebViewAllJuvenileDetail)
            {
                courtCase.CaseStyle = "In the Interest of CONFIDENTIAL";
            }
            else
            {
                courtCase.CaseStyle = c.CaseStyle;
            }
            // The check is a case-insensitive substring test, so a status such as "Reopened" also
            // counts as open and uses the filing date.
            if (caseStatus?.ToUpper().Contains("OPEN") == true)
            {
                statusDate = filingDate;
            }

            // For judges outside calendar mode, the first reopen with no close date changes the
            // status to "Reopened" and the status date to that reopen date. A reopen with a close
            // date changes nothing.
            if (!calendar && User.IsJudge == true)
            {
                Clerk.CaseManagement.CCIS.Contracts.Model.Reply.CaseReopenReply reopenCases = this.Service.GetReopens(this.Role, Clerk.CaseManagement.CCIS.Contracts.CaseIdentifierType.Auto, c.CaseTrackingID);
                if (reopenCases != null && reopenCases.Result != null && reopenCases.Result.Count > 0)
                {                   
                    if (reopenCases.Result.Any(x => string.IsNullOrWhiteSpace(x.ReopenCloseDate)))
                    {
                        var reopen = reopenCases.Result.First(x => string.IsNullOrWhiteSpace(x.ReopenCloseDate));
                        caseStatus = "Reopened";
                        statusDate = DateTimeConvert(reopen.ReopenDate);
                    }
                }
            }



            // Worked values: an "Open" status filed 30 days ago gives DaysPending 30, and any
            // status containing "CLOSED" gives 0. A "Scheduled" status gives null CourtResult and
            // CourtResultCode. Access rights here are matched by classification code text, not by
            // numeric id as in SetEventCaseFromEventCase.
            var returnValue = new EventCase()
                              {
                                  CaseId = IntConvert(c.CaseTrackingID),
                                  CaseNumber = c.LocalCaseNumber,
                                  EventDescription = ev.Type.CodeDescription,
                                  EventId = eventid,
                                  ActiveProcess = process != null ? SeventhCase.IsActiveProcess(process) : false,
                                  StartDateTime = DateTimeConvert(ev.DateTime),
                                  PartyName = defendant?.PartyName,
                                  DefenseAttorney = defendant?.AttorneyDisplayName,
                                  PartyId = defendant?.PartyId ?? 0,
                                  DaysPending = caseStatus?.ToUpper().Contains("CLOSED") == true || statusDate == DateTime.MinValue ? 0 : (int)(DateTime.Now - statusDate).TotalDays,
                                  FileDate = DateTimeConvert(c.CaseFilingDate),
                                  CustodyLocation = custodyLocation,
                                  Plaintiff = plaintiff?.PartyName,
                                  StatuteShortDescription = caseCharge?.StatuteDescription,
                                  JudgeId = IntConvert(ev.PresidingOfficerPinId),
                                  CaseEventId = caseEventId,
                                  CaseStyle = courtCase.CaseStyle,
                                  Judge = ev.PresidingOfficerName,
                                  CourtResult = status?.CodeDescription != "Scheduled" ? status?.CodeDescription : null,
                                  CourtResultCode = status?.CodeDescription != "Scheduled" ? status?.LocalCode : null,
                                  CourtTypeAccess = User.CourtTypes.FirstOrDefault(x => x.CourtType == c.CaseClassification.LocalCode).RightPermission,
                                  CaseTypeAccess = User.CaseTypes.FirstOrDefault(x => x.CaseType == c.CaseSubClassification.LocalCode).RightPermission,
                                  EventCourtRoom = ev.IsNull(x => x.Location.Street.FirstOrDefault()),
                                  EventJudge = ev.PresidingOfficerName,
                                  EventStartDateTime = DateTimeConvert(ev.DateTime),
                                  EventEndDateTime = DateTimeConvert(ev.DateTime),
                                  Remark = ec?.Remark,
                                  AppearanceDuration = ec?.AppearanceDuration,
                                  AppearanceReason = ec?.AppearanceReason,
                                  ExternalRemark = comments, 
                                  CourtTypeID = IntConvert(c.CaseClassification.LocalCode),
                                  CaseTypeID = IntConvert(c.CaseSubClassification.LocalCode),
                              };

            return returnValue;
        }

        /// <summary>
        /// Runs in non-calendar mode with no judge filter, so the search goes straight to
        /// GetAllEvents with the end date unchanged.
        /// </summary>
        public CourtEvents GetCourtEvents(DateTime fromDate, DateTime toDate, int partyid, bool withCases)
        {
            return CourtEvents(fromDate, toDate, partyid, withCases, null, false);
        }

        /// <summary>
        /// In calendar mode, a range whose end is exactly one day after its start collapses to the
        /// start day; for example, day 3 to day 4 searches only day 3. Other ranges keep the end
        /// day. Without judge ids, every event in the range is returned.
        /// </summary>
        public CourtEvents CourtEvents(DateTime fromDate, DateTime toDate, int partyId, bool withCases = true, string judgeId = null, bool calendar = true)
        {
            DateTime end = toDate.Date;
            if (calendar)
            {
                end = toDate.Date.AddDays(-1) == fromDate.Date ? fromDate.Date : toDate.Date;
            }

            if (string.IsNullOrWhiteSpace(judgeId))
            {
                return GetAllEvents(fromDate, end, withCases);
            }
            else
            {
                var results = new CourtEvents();

                // Empty entries are dropped, so "5,,7" gives two judge ids.
                List<int> judgeIdList = judgeId.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => IntConvert(x)).ToList();
                // Fewer than 30 judges: one search per judge, with disposed events left out. For
                // 30 or more judges, a single unfiltered search is run that includes disposed
                // events.
                if (judgeIdList.Count < 30)
                {
                    foreach (var item in judgeIdList)
                    {
                        // An exception for one judge drops only that judge's events; the other
                        // judges are still searched.
                        try
                        {
                            var ccisC = new Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria.CcisCourtEventCriteria()
                                        {
                                            BeginDate = fromDate.ToString("MM/dd/yyyy"),
                                            EndDate = end.ToString("MM/dd/yyyy"),
                                            ExcludeDisposedEvents = "Y",
                                            AvailabilityStatus = Clerk.CaseManagement.CCIS.Contracts.EventAvailabilityStatusType.All,
                                            CourtOfficer = new Clerk.CaseManagement.CCIS.Contracts.Model.CcisCodeRecord
                                                           {
                                                               LocalCode = item.ToString()
                                                           }
                                        };
                            var courtEvents = Service.ExecuteCourtEventSearch(this.Role, ccisC);
                            results.AddRange(EventsMapping(courtEvents.Result, withCases, true));
                        }
                        catch
                        { }
                    }
                }
                else
                {
                    return GetAllEvents(fromDate, end, withCases);
                }
                return results;
            }
        }

        /// <summary>
        /// Dates are sent as MM/dd/yyyy text, and disposed events are included.
        /// </summary>
        private CourtEvents GetAllEvents(DateTime fromDate, DateTime toDate, bool withCases)
        {
            var search = new Clerk.CaseManagement.CCIS.Contracts.Model.SearchCriteria.CcisCourtEventCriteria()
                         {
                             BeginDate = fromDate.ToString("MM/dd/yyyy"),
                             EndDate = toDate.ToString("MM/dd/yyyy"),
                             ExcludeDisposedEvents = "N",
                             AvailabilityStatus = Clerk.CaseManagement.CCIS.Contracts.EventAvailabilityStatusType.All
                         };
            var courtEvents = Service.ExecuteCourtEventSearch(this.Role, search);
            return EventsMapping(courtEvents.Result, withCases);
        }

        /// <summary>
        /// Searches a single day with no judge filter.
        /// </summary>
        public CourtEvents GetCourtEvents(DateTime selectedDate, bool withCases)
        {
            return GetCourtEvents(selectedDate, selectedDate, 0, withCases);
        }

        public CourtEvents EventsMapping(IEnumerable<Clerk.CaseManagement.CCIS.Contracts.Model.CcisCourtEvent> events, bool withCases, bool displayDisposedEvents = true)
        {
            if (events == null)
            {
                return new CourtEvents();
            }

            var caseCounts = new Dictionary<int, int>();
            using (dalCommand c = NewCommand("Web_GetEventScheduledCaseCount"))
            {
                c.NewParameter.StringParameter("@EventIds", string.Join(",", events.Select(x => x.EventTrackingID)));
                if (displayDisposedEvents == false)
                {
                    c.NewParameter.BoolParameter("@IncludeDisposed", displayDisposedEvents);
                }
                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    // Expects at most one row per EventId, because ToDictionary throws on a
                    // repeated key.
                    caseCounts = Utl.ReaderToCoreObjectCollection<CourtEvents, CourtEvent>(r).ToDictionary(x => x.EventId, x => x.CaseCount);
                }
            }

            var returnValue = new CourtEvents();
            if (events != null)
            {
                foreach (var e in events)
                {
                    var eventId = IntConvert(e.EventTrackingID);
                    var scheduledCaseCount = caseCounts.ContainsKey(eventId) ? caseCounts[eventId] : 0;
                    // The total count is the local count plus the CCIS count. For example, 2 local
                    // and 1 CCIS gives 3. With withCases true, events whose total is 0 are
                    // dropped.
                    if (scheduledCaseCount + e.ScheduledCaseCount > 0 || !withCases)
                    {
                        // JudgeId comes from PresidingOfficerSPN, while case rows use
                        // PresidingOfficerPinId. DisallowAttorneySchedule is always true here, and
                        // GetDatesWithEvents tests it.
                        returnValue.Add(new CourtEvent()
                                        {
                                            CaseCount = scheduledCaseCount + e.ScheduledCaseCount,
                                            Start = DateTimeConvert(e.DateTime),
                                            End = DateTimeConvert(e.DateTime),
                                            EventId = eventId,
                                            Location = e.IsNull(x => x.Location.Street.FirstOrDefault()),
                                            LocationCode = e.IsNull(x => x.Location.Type.LocalCode),
                                            MaxCaseLoad = e.MaxScheduleCount,
                                            Judge = e.PresidingOfficerName,
                                            Type = e.IsNull(x => x.Type.CodeDescription),
                                            TypeCode = e.IsNull(x => x.Type.LocalCode),
                                            EventTypeID = IntConvert(e.IsNull(x => x.Type.LocalCode)),
                                            JudgeId = IntConvert(e.PresidingOfficerSPN),
                                            DisallowAttorneySchedule = true,
                                            CourtDocketReportKey = "CourtDocketByEventID",
                                        });
                    }
                }
            }
            return returnValue;
        }

        /// <summary>
        /// PartyIds serves both as the judge filter for the search and as the join key. Only events
        /// whose JudgeId text appears in the list are kept. Because Join gives one match per list
        /// entry, an id listed twice repeats its events. A blank list returns an empty collection.
        /// </summary>
        public CourtEvents GetCourtEventsForCalendar(DateTime StartDate, DateTime EndDate, string PartyIds, int partyId, bool withCases)
        {
            if (!string.IsNullOrWhiteSpace(PartyIds))
            {
                return new CourtEvents(CourtEvents(StartDate.Date, EndDate.Date, partyId, withCases, PartyIds).Join(PartyIds.Split(','), x => x.JudgeId.ToString(), x => x, (x, y) => x));
            }
            return new CourtEvents();
        }

        /// <summary>
        /// Without the attorney-schedule right, or for an event that disallows attorney scheduling,
        /// an event is kept only in two cases: the user is its judge, or some calendar link with
        /// CourtEdit has no event-type limit or includes the event's type. One date is returned per
        /// kept event, so a date can repeat.
        /// </summary>
        public DateResults GetDatesWithEvents(string partyIds, DateTime start, DateTime end)
        {
            var returnValue = new DateResults();
            var access = User.CanAccess("WebAttorneyCalendarScheduleAccess");
            var results = GetCourtEventsForCalendar(start, end, partyIds, 0, false).Where(x =>
            {
                if (access == false || (access == true && x.DisallowAttorneySchedule == true))
                {
                    return (x.JudgeId == User.PartyId) ||
                           (Settings.CalendarLinks.Any(y => y.CourtEdit &&
                                                           (y.EventTypesItems.Count == 0 ||
                                                            y.EventTypesItems.Contains(x.EventTypeID))));
                }
                else
                {
                    return true;
                }
            }).Select(x => new DateResult() { Date = x.Start.Date });
            returnValue.AddRange(results);
            return returnValue;
        }

        /// <summary>
        /// Reads the event first for its type and start time, then inserts the case-event row with
        /// loggedInUserID as the party. It returns the rows that the procedure produces.
        /// </summary>
        public CaseEventResults AddCaseToCourtEventTwo(string caseId, int eventId, string remarks, string appearanceReason, string appearanceDuration, string oldEvent, int loggedInUserID, int loggedInUserRoleID)
        {
            CourtEvent courtEvent = GetCalendarCourtEvent(eventId);
            using (dalCommand c = NewCommand("Web_InsertCaseEvent"))
            {
                c.NewParameter.StringParameter("@CaseId", caseId);
                c.NewParameter.Int32Parameter("@EventId", eventId);
                c.NewParameter.Int32Parameter("@PartyId", loggedInUserID);
                c.NewParameter.Int32Parameter("@EventType", courtEvent.EventTypeID);
                c.NewParameter.DateTimeParameter("@StartTime", courtEvent.Start);
                c.NewParameter.StringParameter("@Remarks", remarks);
                c.NewParameter.StringParameter("@AppearanceReason", appearanceReason);
                c.NewParameter.StringParameter("@AppearanceDuration", appearanceDuration);
                using (System.Data.Common.DbDataReader r = c.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<CaseEventResults, CaseEventResult>(r);
                }
            }
        }

        /// <summary>
        /// Explicit interface implementation that exposes the inherited Cache through IDAL.
        /// </summary>
        ICache IDAL.Cache => Cache;
    }
}

/*
 * Reads and edits court calendar events, personal calendar events, case dockets and the booking
 * queue, builds notice and court-result PDFs, and sends reschedule and cancellation emails.
 * Repository calls on the injected ICourtEvent, ISettings, IQuery, IUserRepository and IAudit
 * sequences go through BaseBussinessHelper.Execute or ExecuteAll, usually with the current user's
 * party id. Many methods write a log entry first and then mark it SUCCESS or ERROR in a finally
 * block. Docket case lists are built here as SQL text, shaped by the user's rights and by
 * settings, and the repository runs them. Rescheduling, cancelling and result changes load court
 * business objects through CreateGlobal and share one chain of template and email helpers, and the
 * recurrence helpers at the end turn a recurrence rule into short date strings.
 */
using System;
using Constant = Benchmark.Core.Constant;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Net.Mail;
using System.Text;
using Benchmark.Core;
using WebSupergoo.ABCpdf11;

namespace Benchmark.Business
{
    /// <summary>
    /// Takes User, Settings, Connection, CreateGlobal and the log helpers from BaseBusiness and
    /// reads User again on each call, so every query is scoped to whoever is signed in when it
    /// runs.
    /// </summary>
    public class CourtEvent : BaseBusiness
    {
        /// <summary>
        /// Each repository arrives as a sequence and is only handed to BaseBussinessHelper; results
        /// from ExecuteAll are merged into one collection with Combine.
        /// </summary>
        private readonly IEnumerable<ICourtEvent> _repository;
        private readonly IEnumerable<ISettings> _settingsRepository;
        private readonly IEnumerable<IUserRepository> _userRep;
        private readonly IEnumerable<IQuery> _queryRep;
        private readonly IEnumerable<IAudit> _auditRep;
        /// <summary>
        /// _reportService renders the notice and envelope PDFs in PrintNotice, and _courtCase
        /// supplies the per-case access check that trims the results of GetCasesForEvent.
        /// </summary>
        private readonly Report _reportService;
        private readonly CourtCase _courtCase;

        /// <summary>
        /// Stores the dependencies without calling any of them; connection, user, log, settings and
        /// cache go to the BaseBusiness constructor.
        /// </summary>
        public CourtEvent(ConnectionInfo connection, IUser user, IEnumerable<ICourtEvent> repository,
            IEnumerable<ISettings> settingsRepository, IEnumerable<ILog> log,
            IEnumerable<IUserRepository> userRep, IEnumerable<IQuery> queryRep, IEnumerable<IAudit> auditRep,
            Report reportService, CourtCase courtCase, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _settingsRepository = settingsRepository;
            _queryRep = queryRep;
            _userRep = userRep;
            _auditRep = auditRep;
            _reportService = reportService;
            _courtCase = courtCase;
        }

        public void AddCalendarEditorParty(int webroleid)
        {
            // The acting party is the signed-in user, read from User.PartyId when the call runs.
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.AddCalendarEditorParty(webroleid, User.PartyId));
        }
        public void RemoveCalendarEditorParty(int partyId, int webroleid)
        {
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.RemoveCalendarEditorParty(webroleid, User.PartyId));
        }
        /// <summary>
        /// eventTypes is passed through as one string, together with the queue flag and the current
        /// user as the editing party.
        /// </summary>
        public void SaveCalendarEditorParty(int partyid, bool queue, string eventTypes)
        {
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.SaveCalendarEditorParty(partyid, queue, eventTypes, User.PartyId));
        }
        /// <summary>
        /// Returns an empty Queries when the repository call throws, and the exception text goes
        /// only to the log entry, so a caller cannot tell a failure from a party with no reports.
        /// </summary>
        public Queries GetCaseListReportsForParty()
        {
            var queries = new Queries();

            // CreateLogEntry names the action, and UpdateLogEntry in the finally block records the
            // outcome whether or not the call threw.
            var logEntry = CreateLogEntry("Get Case List Reports For Party");

            try
            {
                // On success the fresh collection replaces the empty default, and on failure the
                // default is what gets returned.
                queries = BaseBussinessHelper.Execute<ICourtEvent, Queries>(_repository, x => x.GetCaseListReportsForParty(User.PartyId));

                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return queries;
        }

        /// <summary>
        /// Builds one PDF from per-case notices. caseEventId is a JSON list of case event results,
        /// fields is a JSON list of report fields, and oldEvent is either a JSON list of earlier
        /// case events or a single old event id. Returns null when the case event list is null or
        /// empty. Cases that are moving from an old event also get a reschedule email with their
        /// own notice attached.
        /// </summary>
        public byte[] PrintNotice(int queryId, string caseId, int eventId, string caseEventId, string fields, string queryName, SmtpConfig smtpServer, string oldEvent)
        {
            var doCaseReport = true;
            // Each parsed result carries caseId, caseEventId and eventId; eventId is filled in
            // below from oldEvent and decides whether a reschedule email is sent.
            var caseeventresults = Core.BaseItemCollection<Core.CaseEventResult>.FromJson(caseEventId);
            if (caseeventresults != null && caseeventresults.Count > 0)
            {
                // Fields with no FieldType, or of type signature in any letter case, are dropped.
                // The QueryField objects that remain are shared by every pass of the loop below,
                // so their values are overwritten for each case.
                var queryFields = !string.IsNullOrEmpty(fields)
                    ? Core.BaseItemCollection<Core.QueryField>.FromJson(fields)
                        .Where(x => x.FieldType != null && !string.Equals(x.FieldType, "signature", StringComparison.CurrentCultureIgnoreCase)).ToList()
                    : new List<Core.QueryField>();

                // When oldEvent parses to a non-empty list, each result takes the eventId of the
                // old entry with the same caseEventId; otherwise oldEvent is read as one integer
                // id for all results.
                var oldEvents = Core.BaseItemCollection<Core.CaseCourtResultItem>.FromJson(oldEvent);
                if (oldEvents != null && oldEvents.Count > 0)
                {
                    caseeventresults.ForEach(x => x.eventId = oldEvents.Find(y => y.caseEventId == x.caseEventId).eventId);
                }
                else
                {
                    int oldEventId = 0;
                    // Example: oldEvent "42" sets eventId 42 on every result, while "0" or any
                    // text that is not a number leaves them as parsed.
                    int.TryParse(oldEvent, out oldEventId);
                    if (oldEventId > 0)
                    {
                        caseeventresults.ForEach(x => x.eventId = oldEventId);
                    }
                }

                // The license is installed before any Doc is created, and again before each
                // envelope document.
                XSettings.InstallRedistributionLicense(Constant.AbcPDF.License);
                using (var masterDoc = new Doc())
                {
                    // Output pages follow the case order: each case's notice pages, then that
                    // case's envelope pages when an envelope report exists.
                    foreach (var caseeventresult in caseeventresults)
                    {
                        using (var theDoc = new Doc())
                        {
                            // CASEEVENTID and CASEID fields, matched in any letter case, get the
                            // current result's values before the form runs, so each rendered form
                            // uses this case event's ids.
                            var caseEventIdField = queryFields.FirstOrDefault(x => string.Equals(x.FieldName, "CASEEVENTID", StringComparison.CurrentCultureIgnoreCase));
                            if (caseEventIdField != null) caseEventIdField.FieldValue = caseeventresult.caseEventId.ToString();
                            var caseIdField = queryFields.FirstOrDefault(x => string.Equals(x.FieldName, "CASEID", StringComparison.CurrentCultureIgnoreCase));
                            if (caseIdField != null) caseIdField.FieldValue = caseeventresult.caseId.ToString();
                            // doCaseReport is always true here; the form is read as PDF bytes into
                            // a per-case Doc.
                            theDoc.Read(_reportService.RunReportForm(queryId, caseeventresult.caseId, eventId, caseeventresult.caseEventId, queryFields, doCaseReport));
                            // A positive eventId marks a case moving from an old event.
                            // RescheduleEvent then emails the change with this notice attached as
                            // queryName plus .pdf, before the pages are added to the master
                            // document.
                            if (caseeventresult.eventId > 0)
                            {
                                RescheduleEvent(caseeventresult.caseId.ToString(), caseeventresult.eventId, eventId, smtpServer, null, theDoc.GetData(), queryName);
                            }
                            // Append copies the pages into masterDoc, so theDoc can be disposed
                            // when its using block ends.
                            masterDoc.Append(theDoc);
                        }

                        // The envelope report takes pipe-separated name|value parameters, here
                        // CaseId|<id> for the current case.
                        var rcs_list = new List<string>();
                        rcs_list.Add(string.Format("CaseId|{0}", caseeventresult.caseId));
                        byte[] arr_envelopes = null;
                        bool found_envelopes = false;

                        // The WebNoticeEnvelope query is looked up again for every case. Only a
                        // query that is found and has a positive id triggers the envelope report,
                        // and a null report result is skipped.
                        var noticeEnvelopeQuery = BaseBussinessHelper.Execute<IQuery, Core.Query>(_queryRep, x => x.GetQueryByKey("WebNoticeEnvelope"));
                        found_envelopes = noticeEnvelopeQuery != null && noticeEnvelopeQuery.QueryId > 0;
                        if (found_envelopes)
                        {
                            arr_envelopes = _reportService.RunReport("WebNoticeEnvelope", rcs_list.ToArray());
                            if (arr_envelopes != null)
                            {
                                XSettings.InstallRedistributionLicense(Constant.AbcPDF.License);
                                using (var envelopeDoc = new Doc())
                                {
                                    envelopeDoc.Read(arr_envelopes);
                                    masterDoc.Append(envelopeDoc);
                                }
                            }
                        }
                    }
                    // GetData returns the merged PDF bytes while masterDoc is still open, before
                    // the using block disposes it.
                    return masterDoc.GetData();
                }
            }
            return null;
        }

        /// <summary>
        /// Unlike the list, docket and search variants, this method and GetCalendarReportsForParty
        /// have no logging or catch, so repository exceptions reach the caller.
        /// </summary>
        public Queries GetCaseEventNoticeReportsForParty()
        {
            return BaseBussinessHelper.Execute<ICourtEvent, Queries>(_repository, x => x.GetCaseEventNoticeReportsForParty(User.PartyId));
        }

        public Queries GetCalendarReportsForParty()
        {
            return BaseBussinessHelper.Execute<ICourtEvent, Queries>(_repository, x => x.GetCalendarReportsForParty(User.PartyId));
        }

        /// <summary>
        /// Same log and empty-on-error pattern as GetCaseListReportsForParty.
        /// </summary>
        public Queries GetCaseDocketReportsForParty()
        {
            var queries = new Queries();

            var logEntry = CreateLogEntry("Get Case Docket Reports For Party");

            try
            {
                queries = BaseBussinessHelper.Execute<ICourtEvent, Queries>(_repository, x => x.GetCaseDocketReportsForParty(User.PartyId));

                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return queries;
        }

        public void UpdateCaseEventStatus(int caseEventId, bool complete)
        {
            // Passes the completion flag with the current user's party id.
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.UpdateCaseEventStatus(caseEventId, complete, User.PartyId));
        }

        /// <summary>
        /// Same log and empty-on-error pattern as GetCaseListReportsForParty.
        /// </summary>
        public Queries GetSearchReportsForParty()
        {
            var queries = new Queries();

            var logEntry = CreateLogEntry("Get Search Reports For Party");

            try
            {
                queries = BaseBussinessHelper.Execute<ICourtEvent, Queries>(_repository, x => x.GetSearchReportsForParty(User.PartyId));

                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return queries;
        }

        /// <summary>
        /// Lists case events for events the current user presides over in a whole-day date range.
        /// The SQL is assembled here and run by the repository's GetCasesForCourtEvent. Which
        /// columns and filters appear depends on a schema check, a setting and the user's rights.
        /// On any error the result is an empty EventCases and the exception text is logged.
        /// </summary>
        public EventCases GetCasesForDateRange(DateTime start, DateTime end, bool doNotHideResult = false)
        {
            var logEntry = CreateLogEntry("GET CASES FOR DATE RANGE");
            logEntry.AddParam("start", start);
            logEntry.AddParam("end", end);
            // The entry is written with its parameters before the query runs and updated in the
            // finally block with the outcome.
            WriteLogEntry(logEntry);

            var eventCases = new EventCases();

            try
            {
                // The AppearanceReason column and its lookup join are added only when tblCaseEvent
                // has that column, so the query also runs against schemas without it.
                var showAppearanceReasonCol = BaseBussinessHelper.Execute<ISettings, bool>(_settingsRepository, x => x.ColumnExists("tblCaseEvent", "AppearanceReason"));
                var showRulingColumn = false;
                // Only a setting value that parses as a boolean true turns the statute column on;
                // any other value, including an empty one, leaves it off.
                bool.TryParse(BaseBussinessHelper.Execute<ISettings, string>(_settingsRepository, x => x.GetSettingByKeyAndCategory("ShowStatuteColumn", "Web.CourtDocket").SettingValue), out showRulingColumn);

                var sql = new StringBuilder();
                sql.AppendLine(@"SET NOCOUNT ON;SELECT");
                sql.AppendLine(@"ce.CaseEventId, c.CaseID, ce.Remark, e.eventid as EventId, ce.jacsmotiondescription as MotionEventType,e.judgeid ");
                sql.AppendLine(@",dbo.fnGetDisplayNameByPartyID(c.FirstDefendantID) PartyName, c.FirstDefendantID as PartyId ");
                sql.AppendLine(@",dbo.fnGetDisplayNameByPartyID(c.DefendantAttorneyID) DefenseAttorney,   c.CaseOpenDate as FileDate ");
                sql.AppendLine(@",ISNULL(dbo.fnGetLookupDescription(c.CustodyLocationCode, 'CustodyLocation'), c.CustodyLocationCode) AS CustodyLocation ");
                sql.AppendLine(@",c.CaseNumber,c.ActiveProcess, dbo.fnGetDisplayNameByPartyID(c.firstplaintiffid) as Plaintiff");
                sql.AppendLine(@",ce.CaseStartDateTime AS StartDateTime ");
                sql.AppendLine(@",et.EventTypeDescription AS EventDescription ");
                // Disposed is read from the first court-type result row that matches the case's
                // court type and the case event's result code, or NULL when none matches.
                sql.AppendLine(@",(select top 1 ctcr.disposed from tblcourttypecourtresult ctcr with(nolock) where c.CourtTypeID=ctcr.CourtTypeID AND ce.CourtResult=ctcr.CourtResult) as Disposed");
                sql.AppendLine(@",ISNULL(dbo.fnGetLookupDescription(ce.CourtResult, 'CourtResult'), ce.CourtResult) AS CourtResult,");
                // User.PartyId is an int, so only digits are concatenated here. The subquery
                // returns the current user's completed flag for each case event, or NULL when the
                // user has no row.
                sql.AppendLine(@"(select top 1 cep.completed from tblcaseeventparty cep with(nolock) where cep.partyid = " + User.PartyId.ToString() + " and cep.caseeventid = ce.caseeventid) as Complete,");
                sql.AppendLine(@"e.startdatetime as EventStartDateTime,
                        e.enddatetime as EventEndDateTime,
                        dbo.fnGetDisplayNameByPartyID(e.judgeid) as EventJudge,
                        dbo.fnGetLookupDescription(e.CourtRoomCode, 'CourtRoom') as EventCourtRoom");

                // This select entry and the INNER JOIN on the lookup below must stay paired.
                // Because that join is inner, case events whose AppearanceReason has no lookup row
                // drop out of the result.
                if (showAppearanceReasonCol)
                {
                    sql.AppendLine(",lkp.Description AS AppearanceReason, ce.appearanceduration");
                }

                if (showRulingColumn)
                {
                    sql.AppendLine(@",
                                    ISNULL((
			SELECT TOP 1 (
					SELECT TOP 1 st.statuteshortdescription
					FROM tblstatute st
					WHERE (
							CASE
								WHEN cc.ChargePhase = 'I'
									THEN cc.InitialStatuteID
								WHEN cc.ChargePhase = 'P'
									THEN cc.ProsecutorStatuteID
								WHEN cc.ChargePhase = 'C'
									THEN cc.CourtStatuteID
								ELSE 0
								END
							) = st.statuteid
					)
			FROM tblCaseCharge cc WITH (NOLOCK)
			WHERE cc.CaseID = c.CaseID and cc.ProsecutorSequenceNumber=1
			), '') AS StatuteShortDescription");
                }

                // DaysPending counts whole calendar days from the case open date to the database
                // server's current date.
                sql.AppendLine(",datediff(dd, c.caseopendate, getdate()) as DaysPending");

                sql.AppendLine(@"FROM  ");
                sql.AppendLine(@"tblCase c WITH (NOLOCK)  ");
                sql.AppendLine(@"INNER JOIN tblCaseEvent ce WITH (NOLOCK) ON c.CaseID = ce.CaseID  ");
                sql.AppendLine(@"INNER JOIN tblEvent e WITH (NOLOCK) ON ce.EventID = e.EventID  ");
                sql.AppendLine(@"INNER JOIN tblEventType AS et WITH (NOLOCK) ON ce.CaseEventTypeID = et.EventTypeID ");
                sql.AppendLine(@"INNER JOIN tblCourtType ct WITH (NOLOCK) ON ct.CourtTypeId = c.CourtTypeId ");

                if (showAppearanceReasonCol)
                {
                    sql.AppendLine(@"INNER JOIN tblLookup lkp WITH (NOLOCK) ON ce.AppearanceReason = lkp.Code AND lkp.LookupGroup = 'AppearanceReason' ");
                }

                // Events must start on or after @start and end on or before @end, and the event's
                // judge must be the logged-in party.
                sql.AppendLine(@"WHERE  e.StartDateTime> = @start ");
                sql.AppendLine(@" AND e.EndDateTime < = @end ");
                sql.AppendLine(@" AND e.JudgeID = @LoggedInPartyId ");

                // Security level 0 is always allowed, and users who may view cases hidden from web
                // also get level 3.
                if (User.ViewCaseMarkedHideFromWeb)
                {
                    sql.AppendLine(@" AND c.CaseSecurity IN (0,3)");
                }
                else
                {
                    sql.AppendLine(@" AND c.CaseSecurity = 0");
                }

                // Taken unless the user is both a judge and allowed juvenile search. Here a case
                // is also excluded when its court type has ConsiderJuvenile set and any party on
                // the case is under 18.
                if (!User.IsJudge || !User.WebSearchJuvenile)
                {
                    sql.AppendLine(@"AND ((c.CourtTypeId IN (");
                    // The list always ends with 0, so an empty CourtTypes still gives valid SQL.
                    // Example: court types 2 and 5 produce IN (2,5,0).
                    foreach (var courtType in User.CourtTypes)
                    {
                        sql.AppendFormat("{0},", courtType.CourtTypeId.ToString());
                    }
                    sql.Append("0)");
                    sql.AppendLine(" AND (CASE ct.ConsiderJuvenile WHEN 0 THEN 0 ELSE (SELECT COUNT(*) FROM tblCaseParty cp2 WITH (NOLOCK) WHERE cp2.CaseID=c.CaseID AND dbo.fnGetCasePartyAge(cp2.CasePartyID)<18) END)	= 0))");
                }
                else
                {
                    sql.AppendLine("AND c.CourtTypeId IN (");
                    foreach (var courtType in User.CourtTypes)
                    {
                        sql.AppendFormat("{0},", courtType.CourtTypeId.ToString());
                    }
                    sql.Append("0)");
                }

                // Non-judges never see cases whose status contains PEND anywhere.
                if (!User.IsJudge)
                {
                    sql.AppendLine(" AND c.CaseStatus NOT LIKE '%PEND%'");
                }
                // By default only case events with no court result, blank after trimming, are
                // listed; doNotHideResult removes that filter.
                if (!doNotHideResult)
                {
                    sql.AppendLine(@" AND rtrim(ltrim(isnull(ce.courtresult, ''))) = '' ");
                }
                // The system setting HideWebClosedCaseEvents drops cases with status CLOS for
                // every user.
                if (Settings.HideWebClosedCaseEvents)
                {
                    sql.AppendLine(" AND c.CaseStatus <> 'CLOS' ");
                }
                var paramList = new List<string>();
                // Dates go as text covering whole days: start at 00:00:00 and end at 23:59:59, so
                // any time part of start and end is ignored. The slash in the format is replaced
                // by the current culture's date separator.
                paramList.Add(string.Format("@start|{0}", start.ToString("MM/dd/yyyy 00:00:00")));
                paramList.Add(string.Format("@end|{0}", end.ToString("MM/dd/yyyy 23:59:59")));

                // Rows sort by first defendant display name, then by case number descending.
                sql.Append("order by dbo.fnGetDisplayNameByPartyID(c.FirstDefendantID), c.CaseNumber desc");
                // ExecuteAll gathers EventCase items and Combine merges them into one EventCases.
                // The two false flags sit where GetCasesForEvent passes calendar and
                // doNotHideResult.
                eventCases = BaseBussinessHelper.ExecuteAll<ICourtEvent, EventCase>(_repository, x => x.GetCasesForCourtEvent(User.PartyId, sql.ToString(), paramList, false, false)).Combine();

                logEntry.ActionResult = "SUCCESS";
                // The log keeps the case count and the full SQL text for diagnosis.
                logEntry.Result = "Cases Found: " + eventCases.Count + "\r\n" + sql.ToString();
            }
            catch (Exception ex)
            {
                // A failure discards any partial result, so callers receive an empty collection
                // rather than null.
                eventCases = new EventCases();
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return eventCases;
        }

        /// <summary>
        /// Turns comma-separated id strings into the text of an SQL IN list. Each piece is trimmed
        /// and kept only if it parses as an int, and the number's own text replaces the original.
        /// Example: {"12, 7", "x,003"} gives "12,7,3".
        /// </summary>
        private static string ToSafeIdList(IEnumerable<string> ids)
        {
            var numbers = (ids ?? Enumerable.Empty<string>())
                .SelectMany(x => (x ?? string.Empty).Split(','))
                .Select(x => { int n; return int.TryParse(x.Trim(), out n) ? n.ToString() : null; })
                .Where(x => x != null);
            var list = string.Join(",", numbers);
            // Null, empty or wholly non-numeric input gives "0", so the caller never emits an
            // empty IN ().
            return list.Length > 0 ? list : "0";
        }

        /// <summary>
        /// Lists case events for the given events, or for one case event when caseEventId is set.
        /// Rows are filtered by the user's security levels, court and case types and settings, then
        /// trimmed by a per-case access check. calendar relaxes the court-result filter and can
        /// hide disposed results, and audit attaches audit history to each case event. Errors give
        /// an empty EventCases with the exception logged.
        /// </summary>
        public EventCases GetCasesForEvent(string[] eventIds, bool doNotHideResult = false, string caseEventId = null, bool audit = false, bool calendar = false)
        {
            var logEntry = CreateLogEntry("GET CASES FOR EVENT");
            // string.Join throws when eventIds is null, and this happens before the try block, so
            // that exception reaches the caller.
            logEntry.AddParam("Event Id", string.Join(",", eventIds));
            WriteLogEntry(logEntry);

            var eventCases = new EventCases();

            try
            {
                var showRulingColumn = false;
                // Only a setting value that parses as true turns on the statute column.
                bool.TryParse(BaseBussinessHelper.Execute<ISettings, Setting>(_settingsRepository, x => x.GetSettingByKeyAndCategory("ShowStatuteColumn", "Web.CourtDocket")).SettingValue, out showRulingColumn);

                // Besides the docket fields, the query returns ContinuancesCount, the number of
                // this case's case events on this event whose result requires a next event, and
                // BondAmountAvailable, the case's bond total, which is 0 when there are no bonds.
                var sql = new StringBuilder();
                var showAppearanceReasonCol = BaseBussinessHelper.Execute<ISettings, bool>(_settingsRepository, x => x.ColumnExists("tblCaseEvent", "AppearanceReason"));

                // SET NOCOUNT ON suppresses row-count messages for the batch.
                sql.AppendLine("SET NOCOUNT ON;");
                // Court type, case type and security are selected so CanAccessCase can run per row
                // later. For CIVIL header formats, partyname is the plaintiff with an IN THE
                // INTEREST OF prefix in court types DP or D, or else plaintiff vs. defendant. For
                // other formats it is the first defendant, and partyid follows the same choice.
                sql.AppendLine(@"
                SELECT ce.CaseEventId, c.caseid,ce.Remark, e.eventid as EventId,c.ActiveProcess, e.judgeid, c.courttypeid, c.casetypeid, c.casesecurity,
                ce.jacsmotiondescription as MotionEventType,
                					CASE WHEN ct.CourtType = 'DP'
						THEN 'IN THE INTEREST OF: ' + dbo.fnGetDisplayNameByPartyID(c.FirstPlaintiffID)
						ELSE dbo.fnGetDisplayNameByPartyID(c.FirstPlaintiffID) + ' vs. ' + dbo.fnGetDisplayNameByPartyID(c.FirstDefendantID)
					END AS CaseStyle,
                dbo.fnGetDisplayNameByPartyID(c.firstplaintiffid) as Plaintiff,
                       (select top 1 ctcr.disposed from tblcourttypecourtresult ctcr with(nolock) where c.CourtTypeID=ctcr.CourtTypeID AND ce.CourtResult=ctcr.CourtResult) as Disposed,
                       CASE
                         WHEN (SELECT TOP 1 p1.general_headerformat
                               FROM   tblcourttypepresentation p1
                               WHERE  p1.courttypeid = ct.courttypeid and p1.casetypeid = c.casetypeid) = 'CIVIL' THEN
                         CASE
                           WHEN ct.courttype = 'DP'
                                 OR ct.courttype = 'D' THEN
                           'IN THE INTEREST OF: ' +
                           dbo.Fngetdisplaynamebypartyid(c.firstplaintiffid)
                           ELSE dbo.Fngetdisplaynamebypartyid(c.firstplaintiffid) + ' vs. ' +
                                dbo.Fngetdisplaynamebypartyid(c.firstdefendantid)
                         END
                         ELSE dbo.Fngetdisplaynamebypartyid(c.firstdefendantid)
                       END                                                  AS partyname,
                       CASE
                         WHEN (SELECT TOP 1 p1.general_headerformat
                               FROM   tblcourttypepresentation p1
                               WHERE  p1.courttypeid = ct.courttypeid and p1.casetypeid = c.casetypeid) = 'CIVIL' THEN
                         CASE
                           WHEN ct.courttype = 'DP'
                                 OR ct.courttype = 'D' THEN c.firstplaintiffid
                           ELSE c.firstdefendantid
                         END
                         ELSE c.firstdefendantid
                       END                                                  AS partyid,
                       dbo.Fngetdisplaynamebypartyid(c.defendantattorneyid) defenseattorney,
                       c.caseopendate                                       AS filedate,
                       Isnull(dbo.Fngetlookupdescription(c.custodylocationcode,
                              'CustodyLocation'),
                       c.custodylocationcode)                               AS custodylocation,
                       c.casenumber,
                       ce.casestartdatetime                                 AS startdatetime,
                       et.eventtypedescription                              AS eventdescription,
                       isnull(Isnull((ctcr.courtresultdescription), ce.courtresult), '')  AS courtresult,
                       ce.courtresult as courtresultcode,
                        CourtTypeAccess.RightPermission as CourtTypeAccess,
                        CaseTypeAccess.RightPermission as CaseTypeAccess,
                        e.startdatetime as EventStartDateTime,
                        e.enddatetime as EventEndDateTime,
                        dbo.fnGetDisplayNameByPartyID(e.judgeid) as EventJudge,
                        dbo.fnGetLookupDescription(e.CourtRoomCode, 'CourtRoom') as EventCourtRoom,
                        ContinuancesCount = (SELECT COUNT(*)FROM tblCase c2 WITH (NOLOCK)
		                    INNER JOIN tblCaseEvent ce WITH (NOLOCK) ON c2.CaseID = ce.CaseID AND ce.EventID = e.EventID
		                    INNER JOIN tblCourtType ct with (nolock) on ct.[CourtTypeID] = c2.courttypeid 
		                    INNER JOIN [tblCourtTypeCourtResult]  ctcr with (nolock) on ct.[CourtTypeID] = ctcr.courttypeid AND ce.CourtResult = ctcr.CourtResult 
		                WHERE ctcr.NextEventRequired = 1 and ce.caseid = c.caseid ),
                        BondAmountAvailable = (select ISNULL(SUM(BondAmountAvailable),0) 
							from tblCaseBond cb with (nolock)
							WHERE cb.CaseID = c.CaseID),
					   " + (showAppearanceReasonCol ? "lkp.Description	AS AppearanceReason, ce.appearanceduration," : "") + @"(select top 1 cep.completed from tblcaseeventparty cep with(nolock) where cep.partyid = " + User.PartyId.ToString() + @" and cep.caseeventid = ce.caseeventid) as Complete");
                // Same statute lookup as in GetCasesForDateRange.
                if (showRulingColumn)
                {
                    sql.AppendLine(@",
                                    ISNULL((
			SELECT TOP 1 (
					SELECT TOP 1 st.statuteshortdescription
					FROM tblstatute st
					WHERE (
							CASE
								WHEN cc.ChargePhase = 'I'
									THEN cc.InitialStatuteID
								WHEN cc.ChargePhase = 'P'
									THEN cc.ProsecutorStatuteID
								WHEN cc.ChargePhase = 'C'
									THEN cc.CourtStatuteID
								ELSE 0
								END
							) = st.statuteid
					)
			FROM tblCaseCharge cc WITH (NOLOCK)
			WHERE cc.CaseID = c.CaseID and cc.ProsecutorSequenceNumber=1
			), '') AS StatuteShortDescription");
                }

                // The court result description comes from an OUTER APPLY, so case events without a
                // result stay in. The two permission functions are inner joins, so a case whose
                // court type or case type has no permission row for the user drops out. The
                // appearance lookup is a LEFT join here, so a missing lookup keeps the row.
                sql.AppendLine(@"
                ,datediff(dd, c.caseopendate, getdate()) as DaysPending
                FROM   tblcase c WITH (nolock)
                       INNER JOIN tblcaseevent ce WITH (nolock)
                         ON c.caseid = ce.caseid
                       INNER JOIN tblevent e WITH (nolock)
                         ON ce.eventid = e.eventid
                       INNER JOIN tbleventtype AS et WITH (nolock)
                         ON ce.caseeventtypeid = et.eventtypeid
                       INNER JOIN tblcourttype ct WITH (nolock)
                         ON ct.courttypeid = c.courttypeid
                       outer apply (select top 1 * from tblcourttypecourtresult ctcr with(nolock) where c.CourtTypeID=ctcr.CourtTypeID AND ce.CourtResult=ctcr.CourtResult) ctcr
                    JOIN (
	                    SELECT *
	                    FROM dbo.fnGetPartyCourtTypesWithPermission(" + User.PartyId.ToString() + @")
	                    ) CourtTypeAccess ON c.courttypeid = CourtTypeAccess.courttypeid
                    JOIN (
	                    SELECT *
	                    FROM dbo.fnGetPartyCaseTypesWithPermission(" + User.PartyId.ToString() + @")
	                    ) CaseTypeAccess ON CaseTypeAccess.casetypeid = c.casetypeid
				 " + (showAppearanceReasonCol ? @"LEFT OUTER JOIN tblLookup lkp WITH (NOLOCK)
						 ON ce.AppearanceReason = lkp.Code AND lkp.LookupGroup = 'AppearanceReason'" : ""));

                // A caseEventId limits the rows to that case event, and eventIds then plays no
                // part in the WHERE clause.
                if (!string.IsNullOrWhiteSpace(caseEventId))
                {
                    // ToSafeIdList also accepts a comma list here, so several case event ids in
                    // one string all take effect.
                    sql.AppendLine("WHERE ce.caseeventid in (" + ToSafeIdList(new[] { caseEventId }) + ") ");
                }
                else
                {
                    // Non-numeric entries in eventIds are dropped, and a list with no numbers
                    // becomes IN (0).
                    sql.AppendLine("WHERE e.EventID in (" + ToSafeIdList(eventIds) + ") ");
                }

                // Security levels start at 0 and 5 and grow with rights: hidden-from-web adds 3,
                // sealed adds 1, expunged adds 2, and confidential adds 4. Example: a user with
                // only sealed access gets IN (0,5,1).
                sql.Append(" AND c.CaseSecurity IN (0,5");
                if (User.ViewCaseMarkedHideFromWeb) sql.Append(",3");
                if (User.CanAccess("WebSealedCaseAccess")) sql.Append(",1");
                if (User.CanAccess("WebExpungedCaseAccess")) sql.Append(",2");
                if (User.CanAccess("WebConfidentialCaseAccess")) sql.Append(",4");
                sql.AppendLine(@")");

                // Calendar views keep case events that already have a result; other views hide
                // them unless doNotHideResult is set.
                if (!calendar)
                {
                    if (!doNotHideResult)
                    {
                        sql.AppendLine(@" AND rtrim(ltrim(isnull(ce.courtresult, ''))) = '' ");
                    }
                }

                if (Settings.HideWebClosedCaseEvents)
                {
                    sql.AppendLine(" AND c.CaseStatus <> 'CLOS' ");
                }

                // Here the juvenile exclusion applies only when the user is neither a judge nor
                // allowed juvenile search; otherwise only the court type list is applied, again
                // ending with 0.
                if (!User.IsJudge && !User.WebSearchJuvenile)
                {
                    sql.AppendLine(@"AND ((c.CourtTypeId IN (");
                    foreach (var courtType in User.CourtTypes)
                    {
                        sql.AppendFormat("{0},", courtType.CourtTypeId.ToString());
                    }
                    sql.Append("0)");
                    sql.AppendLine(" AND (CASE ct.ConsiderJuvenile WHEN 0 THEN 0 ELSE (SELECT COUNT(*) FROM tblCaseParty cp2 WITH (NOLOCK) WHERE cp2.CaseID=c.CaseID AND dbo.fnGetCasePartyAge(cp2.CasePartyID)<18) END) = 0))");
                }
                else
                {
                    sql.AppendLine("AND c.CourtTypeId IN (");
                    foreach (var courtType in User.CourtTypes)
                    {
                        sql.AppendFormat("{0},", courtType.CourtTypeId.ToString());
                    }
                    sql.Append("0)");
                }
                // Ends the line of the court type clause so the case type clause starts on a new
                // line.
                sql.AppendLine("");
                // The case type clause is built only when the user has case types. Example: types
                // 4 and 9 give AND (c.CaseTypeID IN (4,9,0) ). With no case types, no case type
                // filter is added.
                var sbCaseTypeIds = new StringBuilder();
                // Case types come from the user repository for the current party, not from User.
                var caseTypes = BaseBussinessHelper.Execute<IUserRepository, CourtCaseTypes>(_userRep, x => x.CaseTypes(User.PartyId));
                foreach (var caseType in caseTypes)
                {
                    if (sbCaseTypeIds.Length == 0)
                        sbCaseTypeIds.Append(" AND (c.CaseTypeID IN (");
                    else
                        sbCaseTypeIds.Append(",");
                    sbCaseTypeIds.Append(caseType.CaseTypeId);
                }

                if (sbCaseTypeIds.Length > 0)
                    sbCaseTypeIds.Append(",0) ");
                if (sbCaseTypeIds.Length > 0)
                    sbCaseTypeIds.Append(") ");
                sql.AppendLine(sbCaseTypeIds.ToString());

                if (!User.IsJudge)
                {
                    sql.AppendLine(" AND c.CaseStatus NOT LIKE '%PEND%'");
                }
                // In calendar mode, users who do not display disposed events lose rows whose
                // result is marked Disposed. Rows with no matching result record, where
                // CourtTypeCourtResultID is null, stay.
                if (calendar && !User.DisplayDisposedEventsOnCalendar)
                {
                    sql.AppendLine(@" AND (ctcr.CourtTypeCourtResultID IS NULL OR isnull(ctcr.Disposed, 0) <> 1) ");
                }

                var paramList = new List<string>();
                // @EventId carries the raw joined ids, while the WHERE clause uses the filtered
                // list from ToSafeIdList.
                paramList.Add(String.Format("@EventId|{0}", String.Join(",", eventIds)));

                sql.Append("order by dbo.fnGetDisplayNameByPartyID(c.FirstDefendantID), c.CaseNumber desc");
                eventCases = BaseBussinessHelper.ExecuteAll<ICourtEvent, EventCase>(_repository, x => x.GetCasesForCourtEvent(User.PartyId, sql.ToString(), paramList, calendar, doNotHideResult)).Combine();

                // Audits are fetched once for all events, or for the single case event, then
                // matched to each case by SourceTableID equal to CaseEventId and grouped as
                // CaseEvents.
                if (audit)
                {
                    var audits = string.IsNullOrWhiteSpace(caseEventId)
                        ? BaseBussinessHelper.Execute<IAudit, Audits>(_auditRep, x => x.GetAuditForCaseEventsByEvent(string.Join(",", eventIds)))
                        : BaseBussinessHelper.Execute<IAudit, Audits>(_auditRep, x => x.GetAuditForCaseEvents(caseEventId));
                    foreach (var eventCase in eventCases)
                    {
                        eventCase.Audits = new Audits(audits.Where(x => x.SourceTableID == eventCase.CaseEventId)) { Group = "CaseEvents" };
                    }
                }

                // Walks backwards so that removing an item does not shift the items not yet
                // checked.
                for (var i = eventCases.Count - 1; i >= 0; i--)
                {
                    var eventCase = eventCases[i];
                    bool results = false;
                    // CanAccessCase decides from the case id, court type, case type and security
                    // level; its out value is not used here.
                    if (!_courtCase.CanAccessCase(eventCase.CaseId, eventCase.CourtTypeID, eventCase.CaseTypeID,
                        eventCase.CaseSecurity, out results))
                        eventCases.Remove(eventCase);
                }

                logEntry.ActionResult = "SUCCESS";
                // Logged after trimming, so the count is what the caller receives.
                logEntry.Result = "Cases Found: " + eventCases.Count + "\r\n" + sql.ToString();
            }
            catch (Exception ex)
            {
                eventCases = new EventCases();
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return eventCases;
        }

		/// <summary>
		/// Serializes court events to iCalendar text. With bypassid 0, events are fetched for the
		/// current user and each summary reads Judge - Type. A nonzero bypassid fetches as that
		/// party, and the summary is just the type.
		/// </summary>
		public string GetRFCCourtEvents(DateTime fromDate, DateTime toDate, string judgeIds, int bypassid = 0)
		{
			// The final false is passed where GetCalendarCourtEvents passes withCases, so no cases
			// are requested.
			var courtEvents = BaseBussinessHelper.ExecuteAll<ICourtEvent, Core.CourtEvent>(_repository, x => x.GetCourtEventsForCalendar(fromDate, toDate, judgeIds, bypassid == 0 ? User.PartyId : bypassid, false))
				.Combine();

			var iCalendar = new DDay.iCal.iCalendar();
			foreach (var courtEvent in courtEvents)
			{
				var ev = iCalendar.Create<DDay.iCal.Event>();
				ev.Summary = (bypassid == 0 ? courtEvent.Judge + " - " : "") + courtEvent.Type;
				ev.Start = new DDay.iCal.iCalDateTime(courtEvent.Start);
				ev.End = new DDay.iCal.iCalDateTime(courtEvent.End);
				ev.Organizer = new DDay.iCal.Organizer(courtEvent.Judge);
				// UID is the event id, so an event keeps the same identifier in every export.
				ev.UID = courtEvent.EventId.ToString();
				ev.Location = courtEvent.Location;
			}

			var serializer = new DDay.iCal.Serialization.iCalendar.iCalendarSerializer();
			return serializer.SerializeToString(iCalendar);
		}

		/// <summary>
		/// The log entry is a plain LogEntry rather than one from CreateLogEntry.
		/// SetReportVisibility runs after the finally block, so it also runs on the empty
		/// collection left by a failure.
		/// </summary>
		public CourtEvents GetCalendarCourtEvents(DateTime fromDate, DateTime toDate, string judgeIds, bool withCases, bool includePublic)
		{
			var courtEvents = new CourtEvents();

			var logEntry = new LogEntry();
			logEntry.AddParam("From Date", fromDate);
			logEntry.AddParam("To Date", toDate);
			WriteLogEntry(logEntry);
			try
			{
				courtEvents = BaseBussinessHelper.ExecuteAll<ICourtEvent, Core.CourtEvent>(_repository,
						x => x.GetCourtEventsForCalendar(fromDate, toDate, judgeIds, User.PartyId, withCases))
					.Combine();

				logEntry.ActionResult = "SUCCESS";
			}
			catch (Exception ex)
			{
				logEntry.ActionResult = "ERROR";
				logEntry.ErrorInfo = ex.ToString();
			}
			finally
			{
				UpdateLogEntry(logEntry);
			}
            // Hides or removes events for this user only after they are fetched.
            SetReportVisibility(courtEvents, includePublic);
			return courtEvents;
		}

		/// <summary>
		/// Same flow as GetCalendarCourtEvents but with no judge filter; withCases goes to the
		/// repository unchanged.
		/// </summary>
		public CourtEvents GetCourtEvents(DateTime fromDate, DateTime toDate, bool withCases, bool includePublic = true)
		{
			var courtEvents = new CourtEvents();

			var logEntry = new LogEntry();
			logEntry.AddParam("From Date", fromDate);
			logEntry.AddParam("To Date", toDate);
			WriteLogEntry(logEntry);
			try
			{
				courtEvents = BaseBussinessHelper.ExecuteAll<ICourtEvent, Core.CourtEvent>(_repository,
						x => x.GetCourtEvents(fromDate, toDate, User.PartyId, withCases))
					.Combine();

				logEntry.ActionResult = "SUCCESS";
			}
			catch (Exception ex)
			{
				logEntry.ActionResult = "ERROR";
				logEntry.ErrorInfo = ex.ToString();
			}
			finally
			{
				UpdateLogEntry(logEntry);
			}
            SetReportVisibility(courtEvents, includePublic);
			return courtEvents;
		}

        /// <summary>
        /// Public events are dropped before Combine, and includePublic is false below, so this
        /// overload never returns public events.
        /// </summary>
        public CourtEvents GetCourtEvents(DateTime selectedDate, bool withCases)
        {
            var logEntry = CreateLogEntry("GET COURT EVENTS");
            logEntry.AddParam("Selected Date", selectedDate);
            WriteLogEntry(logEntry);

            var courtEvents = new CourtEvents();

            try
            {
                courtEvents = BaseBussinessHelper.ExecuteAll<ICourtEvent, Core.CourtEvent>(_repository, x => x.GetCourtEvents(selectedDate, withCases))
                    .Where(x => !x.Public).Combine();   //Eliminate the public events (for now) as we don't have a way of trimming down the cases and hiding the report

                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }
            SetReportVisibility(courtEvents, false);
            return courtEvents;
        }

        public PersonalCalendarEvent GetCalendarPersonalEvent(int id)
        {
            // The repository result is mapped straight into the calendar view model.
            return PersonalCalendarEvent.MapFromCourtPersonalEvent(BaseBussinessHelper.Execute<ICourtEvent, CourtPersonalEvent>(_repository, x => x.GetCalendarPersonalEvent(id)));
        }

        /// <summary>
        /// Builds the calendar view of one event for the current party. getDays loads the event's
        /// days for the year the event starts. getCases lists its cases in calendar mode, so
        /// resulted case events stay and disposed ones follow the user's calendar setting, and
        /// caseCount is the list size after access trimming.
        /// </summary>
        public CourtCalendarEvent GetCalendarCourtEvent(int id, bool getDays, bool getCases = false, bool audit = false)
        {
            // The predicate requires a positive EventId on the loaded event.
            var courtEvent = BaseBussinessHelper.Execute<ICourtEvent, Core.CourtEvent>(_repository, x => x.GetCalendarCourtEvent(id), Options.None,
                x => x.EventId > 0);
            var calendarEvent = CourtCalendarEvent.MapFromCourtEvent(courtEvent, User.PartyId);
            if (getDays)
            {
                calendarEvent.days = BaseBussinessHelper.Execute<ICourtEvent, CalendarCourtEventDays>(_repository, x => x.GetDaysForEvent(id, courtEvent.Start.Year));
            }
            if (getCases)
            {
                calendarEvent.cases = GetCasesForEvent(new string[] { id.ToString() }, false, null, false, true);
                calendarEvent.caseCount = calendarEvent.cases.Count;
            }

            return calendarEvent;
        }

        /// <summary>
        /// ids goes to the repository unchanged. With audit, each event gets the audit rows whose
        /// SourceTableID equals its EventId, grouped as Events.
        /// </summary>
        public CourtEvents GetCourtEvents(string ids, bool audit = false)
        {
            var courtEvents = BaseBussinessHelper.ExecuteAll<ICourtEvent, Core.CourtEvent>(_repository, x => x.GetCourtEvents(ids)).Combine();

            if (audit)
            {
                var audits = BaseBussinessHelper.Execute<IAudit, Audits>(_auditRep, x => x.GetAuditForEvent(ids));
                foreach (var evt in courtEvents)
                {
                    evt.Audits = new Audits(audits.Where(x => x.SourceTableID == evt.EventId)) { Group = "Events" };
                }
            }

            return courtEvents;
        }

        public EventTypes GetEventTypes()
        {
            return BaseBussinessHelper.Execute<ICourtEvent, EventTypes>(_repository, x => x.GetEventTypes());
        }

        public Lookups GetCourtRooms()
        {
            return BaseBussinessHelper.Execute<ICourtEvent, Lookups>(_repository, x => x.GetCourtRooms());
        }

        /// <summary>
        /// Merges court events and, unless skipPersonal, personal events into one CalendarEvents
        /// list. On an error the entries added so far are still returned, and only the log records
        /// the failure.
        /// </summary>
        public CalendarEvents GetCourtEventsForCalendar(DateTime fromDate, DateTime toDate, string judgeIds = null, bool skipPersonal = false, bool futureEvents = false, int caseId = 0, bool includePublic = true)
        {
            var logEntry = CreateLogEntry("GET EVENTS FOR CALENDAR");
            logEntry.AddParam("From Date", fromDate);
            logEntry.AddParam("To Date", toDate);
            WriteLogEntry(logEntry);

            var calendarEvents = new CalendarEvents();

            try
            {
                // futureEvents moves a past fromDate up to now. When the repository reports a max
                // sale date for caseId later than DateTime.MinValue, that date replaces toDate.
                if (futureEvents)
                {
                    fromDate = fromDate < DateTime.Now ? DateTime.Now : fromDate;
                    var endDate = BaseBussinessHelper.Execute<ICourtEvent, DateTime>(_repository, x => x.GetMaxSaleDate(caseId));
                    toDate = endDate > DateTime.MinValue ? endDate : toDate;
                }

                // Court events come without cases, and public filtering and report flags are
                // already applied by GetCalendarCourtEvents.
                var courtEvents = GetCalendarCourtEvents(fromDate, toDate, judgeIds, false, includePublic);
                foreach (Core.CourtEvent courtEvent in courtEvents)
                {
                    calendarEvents.Add(CourtCalendarEvent.MapFromCourtEvent(courtEvent, User.PartyId));
                }

                if (!skipPersonal)
                {
                    // On failure this returns an empty collection, so the Any call below still
                    // works.
                    var personalEventLinks = GetPersonalEventPartyLinksForParty(User.PartyId);

                    var personalEvents = GetCourtPersonalEvents(fromDate, toDate, judgeIds);
                    foreach (var item in personalEvents)
                    {
                        // A personal event shows when the current user owns it, or when one of the
                        // current user's links names its owner as editing party and has
                        // PersonalView set.
                        var show = item.PartyId == User.PartyId || personalEventLinks.Any(x => x.EditingPartyId == item.PartyId && x.PersonalView == true);
                        if (show)
                        {
                            calendarEvents.Add(PersonalCalendarEvent.MapFromCourtPersonalEvent(item));
                        }
                    }
                }
                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return calendarEvents;
        }

        public CourtPersonalEvents GetCourtPersonalEvents(DateTime fromDate, DateTime toDate, string judgeIds)
        {
            var personal = new CourtPersonalEvents();

            var logEntry = CreateLogEntry("GET COURT PERSONAL EVENTS FOR CALENDAR");
            logEntry.AddParam("From Date", fromDate);
            logEntry.AddParam("To Date", toDate);
            WriteLogEntry(logEntry);

            try
            {
                // The repository receives the judge filter and the current party; on failure an
                // empty collection is returned.
                personal = BaseBussinessHelper.Execute<ICourtEvent, CourtPersonalEvents>(_repository, x => x.GetCourtPersonalEventsForCalendar(fromDate, toDate, judgeIds, User.PartyId));

                logEntry.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return personal;
        }

        /// <summary>
        /// Returns the repository's integer, logged as rows affected, or -1 when the call throws.
        /// partyId is the owner, and User.PartyId goes along as the acting party.
        /// </summary>
        public int InsertCourtPersonalEvent(CourtPersonalEvent personalEvent, int partyId)
        {
            int result = -1;

            var logEntry = CreateLogEntry("INSERT COURT PERSONAL EVENT FOR CALENDAR");
            logEntry.AddParam("Party Id", partyId);
            logEntry.AddParam("Start", personalEvent.Start);
            logEntry.AddParam("End", personalEvent.End);
            logEntry.AddParam("Title", personalEvent.Title);
            logEntry.AddParam("Description", personalEvent.Description);
            WriteLogEntry(logEntry);

            try
            {
                result = BaseBussinessHelper.Execute<ICourtEvent, int>(_repository, x => x.InsertCourtPersonalEvent(personalEvent, partyId, User.PartyId));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = string.Format("Rows affected {0}", result);
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return result;
        }

        /// <summary>
        /// Returns a message while the event still has case events, and null otherwise, including
        /// when no event loads for id.
        /// </summary>
        public string RemoveCourtEvent(int id)
        {
            using (var global = CreateGlobal())
            {
                var evt = new FENRIZA.Court.Business.cEvent(global.Database, global);
                // Load counts as found only when it returns a positive value.
                if (evt.Load(id) > 0)
                {
                    if (evt.CaseEvents.Count() > 0)
                    {
                        return "Event has cases associated to it, please remove these cases before removing event.";
                    }
                    else
                    {
                        // Deletion happens only once the event has no case events.
                        evt.Delete(true);
                    }
                }
            }
            return null;
        }

        /// <summary>
        /// True only when the repository reports exactly one affected row; zero rows, several rows
        /// or an exception all give false.
        /// </summary>
        public bool RemoveCourtPersonalEvent(int personalEventId)
        {
            int result = 0;

            var logEntry = CreateLogEntry("REMOVE COURT PERSONAL EVENT FOR CALENDAR");
            logEntry.AddParam("Personal Event ID", personalEventId);
            WriteLogEntry(logEntry);

            try
            {
                result = BaseBussinessHelper.Execute<ICourtEvent, int>(_repository, x => x.RemoveCourtPersonalEvent(personalEventId));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = string.Format("Rows affected {0}", result);
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return result == 1;
        }

        /// <summary>
        /// True only for exactly one affected row; the current user is passed as the editing party.
        /// </summary>
        public bool UpdateCourtPersonalEvent(CourtPersonalEvent personalEvent)
        {
            int result = 0;

            var logEntry = CreateLogEntry("UPDATE COURT PERSONAL EVENT FOR CALENDAR");
            logEntry.AddParam("Personal Event Id", personalEvent.ID);
            logEntry.AddParam("Party Id", User.PartyId);
            logEntry.AddParam("Start", personalEvent.Start);
            logEntry.AddParam("End", personalEvent.End);
            logEntry.AddParam("Title", personalEvent.Title);
            logEntry.AddParam("Description", personalEvent.Description);
            WriteLogEntry(logEntry);

            try
            {
                result = BaseBussinessHelper.Execute<ICourtEvent, int>(_repository, x => x.UpdateCourtPersonalEvent(personalEvent, User.PartyId));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = string.Format("Rows affected {0}", result);
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return result == 1;
        }

        /// <summary>
        /// On an exception this returns an empty collection instead of null. The logged
        /// EditorPartyID is the current user, while the query uses partyId.
        /// </summary>
        public CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForParty(int partyId)
        {
            CourtPersonalEventPartyLinks result = null;

            var logEntry = CreateLogEntry("GET PERSONAL EVENT PARTY LINKS FOR PARTY");
            logEntry.AddParam("EditorPartyID", User.PartyId);
            WriteLogEntry(logEntry);

            try
            {
                result = BaseBussinessHelper.Execute<ICourtEvent, CourtPersonalEventPartyLinks>(_repository, x => x.GetPersonalEventPartyLinksForParty(partyId));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = string.Format("Rows retrieved: {0}", result.Count);
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
                result = new CourtPersonalEventPartyLinks();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return result;
        }

        /// <summary>
        /// Same flow as GetPersonalEventPartyLinksForParty, calling the repository's current-party
        /// variant.
        /// </summary>
        public CourtPersonalEventPartyLinks GetPersonalEventPartyLinksForCurrentParty(int partyId)
        {
            CourtPersonalEventPartyLinks result = null;

            var logEntry = CreateLogEntry("GET PERSONAL EVENT PARTY LINKS FOR PARTY");
            logEntry.AddParam("EditorPartyID", User.PartyId);
            WriteLogEntry(logEntry);

            try
            {
                result = BaseBussinessHelper.Execute<ICourtEvent, CourtPersonalEventPartyLinks>(_repository, x => x.GetPersonalEventPartyLinksForCurrentParty(partyId));

                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = string.Format("Rows retrieved: {0}", result.Count);
            }
            catch (Exception ex)
            {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
                result = new CourtPersonalEventPartyLinks();
            }
            finally
            {
                UpdateLogEntry(logEntry);
            }

            return result;
        }

        /// <summary>
        /// ShowReport is true only for events with no cases the user cannot access. Public events
        /// are then removed unless includePublic is true and the user has WebViewPublicEvents;
        /// events that are not public are never removed here.
        /// </summary>
        private void SetReportVisibility(CourtEvents events, bool includePublic = true)
        {
            // The right is read once, before the loop, and then used in the removal predicate.
            var canViewPublic = User.CanAccess("WebViewPublicEvents");
            foreach (var evt in events)
            {
                if (evt.CannotAccessCaseCount == 0)
                {
                    evt.ShowReport = true;
                }
                else
                {
                    evt.ShowReport = false;
                }
            }
            events.RemoveAll(x => (!includePublic || !canViewPublic) && x.Public);
        }

        /// <summary>
        /// Each item carries a comma list of case event ids and one court result. Every case event
        /// that loads gets that result and the current time as result date, and each is saved on
        /// its own.
        /// </summary>
        public void ChangeCourtResultForCases(IEnumerable<CaseCourtResult> courtResults)
        {
            using (var global = CreateGlobal())
            {

                foreach (var courtResult in courtResults)
                {
                    // Empty pieces are skipped, so "3,,4," yields 3 and 4. A piece that is not a
                    // number makes Convert.ToInt32 throw FormatException, and case events saved
                    // before it keep their changes.
                    var eventIds = courtResult.caseEventIds.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries)
                        .Select(x => Convert.ToInt32(x));
                    foreach (var eventId in eventIds)
                    {
                        var caseEvent = new FENRIZA.Court.Business.cCaseEvent(global.Database, global);
                        // Ids that do not load are skipped without notice.
                        if (caseEvent.Load(eventId) > 0)
                        {
                            caseEvent.CourtResultDate = DateTime.Now;
                            caseEvent.CourtResult = courtResult.courtResult;
                            caseEvent.Save();
                        }
                    }
                }
            }
        }

        public EventCase GetCaseEvent(int caseeventid)
        {
            return BaseBussinessHelper.Execute<ICourtEvent, EventCase>(_repository, x => x.GetCaseEvent(caseeventid));
        }

        public void UpdateCaseEventAppearance(int caseeventid, string appearanceReason, string appearanceDuration)
        {
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.UpdateCaseEventAppearance(caseeventid, appearanceReason, appearanceDuration));
        }

        public void UpdateCaseEventRemark(int caseeventid, int eventid, string remark)
        {
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.UpdateCaseEventRemark(caseeventid, eventid, remark));
        }

        /// <summary>
        /// Books a case onto an event or queues a request, can send reschedule emails, and returns
        /// the case event results as JSON. caseId is passed to the repository as text, but in
        /// futureEvents mode it is also converted with Convert.ToInt32, so there it must be one
        /// number. With futureEvents, a user without WebCanContinueSelfCaseEventsOnly gets null and
        /// nothing changes.
        /// </summary>
        public string AddCaseToCourtEvent(string caseId, int eventId, string remarks, string appearanceReason, string appearanceDuration, string oldEvent, SmtpConfig smtpconfig, bool email, bool futureEvents = false)
        {
            //validate data or complain if need to
            if (futureEvents && !User.CanAccess("WebCanContinueSelfCaseEventsOnly"))
                return null; //silent return
            CaseEventResults results = null;
            // Reads the event's current case count and limit before deciding between booking and
            // queuing.
            var evt = BaseBussinessHelper.Execute<ICourtEvent, Core.CourtEvent>(_repository, x => x.GetCalendarCourtEvent(eventId));

            // MaxCaseLoad 0 means no limit. Example: with a limit of 10, an event holding 9 cases
            // books directly, while one holding 10 sends the request to the queue.
            if (evt.MaxCaseLoad == 0 || evt.MaxCaseLoad > evt.CaseCount)
            {
                //RegularCrap, won't push over limit

                if (evt.DirectBooking || User.CanAccess("WebCalendarAdministration"))
                {
                    // direct book it!
                    results = BaseBussinessHelper.Execute<ICourtEvent, CaseEventResults>(_repository, x => x.AddCaseToCourtEventTwo(caseId, eventId, remarks, appearanceReason, appearanceDuration, oldEvent, User.PartyId, User.UserRoleId));
                    // After a direct booking in future-events mode, the repository updates the
                    // case's max sale date.
                    if (futureEvents)
                    {
                        BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.UpdateMaxSaleDate(Convert.ToInt32(caseId)));
                    }
                }
                else
                {
                    //place in Q
                    results = new CaseEventResults();
                    results.Add(new CaseEventResult());//fake for now to keep our code flow rolling correctly.
                    // On events without direct booking, users without WebCalendarAdministration
                    // get a queue request instead; AcceptQueueItem later carries out the booking.
                    BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.RequestAddCaseToCourtEvent(caseId, eventId, User.PartyId));
                }
            }
            else
            {
                //WOAH THERE PARDNER
                results = new CaseEventResults();
                results.Add(new CaseEventResult());//fake for now to keep our code flow rolling correctly.
                // Over-limit requests go to the same queue whatever the user's rights.
                BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.RequestAddCaseToCourtEvent(caseId, eventId, User.PartyId));
            }

            //lets make our emails easy shall we?
            if (email)
            {
                // Emails need an old event. A JSON list sends per-case old events, and a plain
                // positive id sends one old event; anything else, such as "0", sends nothing.
                // Emails go out whether the case was booked or only queued.
                var oldEvents = Core.BaseItemCollection<Core.CaseCourtResultItem>.FromJson(oldEvent);
                if (oldEvents?.Count > 0)
                {
                    RescheduleEvent(caseId, 0, eventId, smtpconfig, oldEvents);
                }
                else
                {
                    int oldEventId = 0;
                    int.TryParse(oldEvent, out oldEventId);
                    if (oldEventId > 0)
                    {
                        RescheduleEvent(caseId, oldEventId, eventId, smtpconfig);
                    }
                }
            }

            if (results != null)
            {
                // Queued requests return the JSON of the single empty placeholder result.
                return results.ToJson();
            }
            return null;
        }

        /// <summary>
        /// Cancels an event. Each case event on it gets the court type's CANCELLED result when one
        /// exists, the event is saved inactive, and one email per distinct case goes to the
        /// recipients the repository lists for the event. The Logging wrapper receives the action
        /// name, the work and eventId.
        /// </summary>
        public void CancelEvent(int eventId, SmtpConfig smtpconfig)
        {
            Logging("CANCEL EVENT", () =>
            {
                object cc;
                string emailSubject, emailBody, emailFooter;
                GetEmailInfo(out cc, out emailSubject, out emailBody, out emailFooter);

                // With EmailOverride set, every message goes to that one address instead of the
                // listed recipients.
                var emailOverride = ConfigurationManager.AppSettings["EmailOverride"];
                var emailFrom = ConfigurationManager.AppSettings["EmailFrom"];

                // Recipients are fetched before any case event or the event itself is changed.
                RescheduleCaseEventResults results = BaseBussinessHelper.Execute<ICourtEvent, RescheduleCaseEventResults>(_repository, x => x.GetCancelEventEmails(eventId));

                using (var global = CreateGlobal())
                using (var event1 = new FENRIZA.Court.Business.cEvent(global.Database, global))
                {
                    // split keeps each case once even when it has several case events on this
                    // event, and caseMap keeps the loaded case for the email templates.
                    var split = new HashSet<int>();
                    var caseMap = new Dictionary<int, FENRIZA.Court.Business.cCase>();

                    event1.Load(eventId);
                    foreach (var cc1 in event1.CaseEvents)
                    {
                        // The result key is matched to CANCELLED in any letter case. A court type
                        // with no such result leaves the case event's result unchanged, but the
                        // case still gets an email.
                        var ccRes =
                            cc1.ParentCase.CourtType.CourtTypeCourtResults.FirstOrDefault(
                                x =>
                                    "CANCELLED".Equals(x.CourtResultKey, StringComparison.CurrentCultureIgnoreCase));
                        if (ccRes != null)
                        {
                            cc1.CourtResult = ccRes.CourtResult;
                            cc1.Save();
                        }
                        caseMap[cc1.CaseID] = cc1.ParentCase;
                        split.Add(cc1.CaseID);
                    }
                    // The event is saved inactive only after all of its case events are processed.
                    event1.Active = false;
                    event1.Save();

                    foreach (var result in split)
                    {
                        string subject, body, footer;

                        // Passing the loaded case lets the template helper skip loading it again.
                        // The item has eventId 0, so event1 is not reloaded.
                        GetRescheduleEmailInfo(emailSubject, emailBody, emailFooter, global, event1,
                            new CaseCourtResultItem {caseId = result}, out subject, out body, out footer,
                            caseMap[result]);

                        // Template text uses newlines, which become <br /> in the HTML body, and
                        // the cancelled event's details come from event1 as saved.
                        var bodyString = "<b>Case Event Information has Changed</b><br /><br />" +
                                         body.Replace("\n","<br />") + "<br /><br /><b>Cancelled Event</b><br />" +
                                         "Judge: " + event1.Judge.DisplayName +
                                         "<br />Type: " + event1.EventTypeDescription +
                                         "<br />Location: " + event1.CourtRoomDescription +
                                         "<br />Start: " + event1.StartDateTime.ToShortDateString() + " " +
                                         event1.StartDateTime.ToShortTimeString() +
                                         "<br />End: " + event1.EndDateTime.ToShortDateString() + " " +
                                         event1.EndDateTime.ToShortTimeString() + "<br /><br />" + footer.Replace("\n", "<br />");

                        // The same recipient list is used for every case.
                        SendEmailsForReschedule(smtpconfig, results, cc, null, subject, bodyString, emailOverride, emailFrom);
                    }
                }
            }, true, eventId);
        }

        public CourtCases GetCases(string caseIds)
        {
            return BaseBussinessHelper.Execute<ICourtEvent, CourtCases>(_repository, x => x.GetCases(caseIds));
        }

        /// <summary>
        /// Uses the same future-events clamp on start and end as GetCourtEventsForCalendar, then
        /// merges the date results from the repositories.
        /// </summary>
        public DateResults GetDatesWithEvents(string partyIds, DateTime start, DateTime end, int caseId, bool futureEvents = false)
        {
            if (futureEvents)
            {
                start = start < DateTime.Now ? DateTime.Now : start;
                var endDate = BaseBussinessHelper.Execute<ICourtEvent, DateTime>(_repository, x => x.GetMaxSaleDate(caseId));
                end = endDate > DateTime.MinValue ? endDate : end;
            }
            return BaseBussinessHelper.ExecuteAll<ICourtEvent, DateResult>(_repository, x => x.GetDatesWithEvents(partyIds, start, end)).Combine();
        }

        public void RemoveCasesFromCourtDocket(string caseEventIds)
        {
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.RemoveCasesFromCourtDocket(caseEventIds, User.PartyId));
        }

        /// <summary>
        /// An active time block splits the event into fixed-length slots; otherwise the event is
        /// saved as one block with its case limit. Both paths return a warning string on double
        /// booking and null otherwise.
        /// </summary>
        public string UpdateCourtEvent(CourtCalendarEvent courtEvent, int judgeId, int year, bool ignoreDoubleBooking)
        {
            if (courtEvent.timeBlock != null && courtEvent.timeBlock.active)
            {
                return UpdateCourtEventForTimedBlock(courtEvent, judgeId, year, ignoreDoubleBooking);
            }
            else
            {
                return UpdateCourtEventForMaxBlock(courtEvent, judgeId, year, ignoreDoubleBooking);
            }
        }

        /// <summary>
        /// Each slot holds one case, since maxCaseLoad is forced to 1. When the span is not a whole
        /// multiple of the block length, nothing is checked or saved and null is returned.
        /// </summary>
        public string UpdateCourtEventForTimedBlock(CourtCalendarEvent courtEvent, int judgeId, int year, bool ignoreDoubleBooking)
        {
            courtEvent.maxCaseLoad = 1;
            var start = Convert.ToDateTime(courtEvent.start);
            var end = Convert.ToDateTime(courtEvent.end);
            // Example: 09:00 to 12:00 with 30-minute blocks gives 180 minutes, so 6 slots. Ceiling
            // turns any part of a minute into a whole minute.
            var totalMinutes = (int)Math.Ceiling(end.Subtract(start).TotalMinutes);
            if (totalMinutes % courtEvent.timeBlock.minutes == 0)
            {
                var blocks = totalMinutes / courtEvent.timeBlock.minutes;
                // addedDays lists every chosen date as short date text and travels with courtEvent
                // to both the check and the save.
                courtEvent.addedDays = String.Join(",", courtEvent.dates.Select(x => x.ToShortDateString()).ToArray());
                // Every slot is checked before any is saved, so a clash on any slot saves nothing.
                for (int i = 0; i < blocks; i++)
                {
                    if (!ignoreDoubleBooking)
                    {
                        courtEvent.start = start.AddMinutes(i * courtEvent.timeBlock.minutes).ToString();
                        courtEvent.end = start.AddMinutes((i + 1) * courtEvent.timeBlock.minutes).ToString();
                        var multipleBookings = BaseBussinessHelper.Execute<ICourtEvent, DateResults>(_repository, x => x.CheckDoubleBooking(courtEvent, judgeId, year));
                        if (multipleBookings.Count > 0)
                        {
                            // The warning lists the clashing dates and tells the user that saving
                            // again with the warning ignored will double book.
                            return "Could not add/update event as the following dates already have an event at the same time:<br />" + String.Join(",", multipleBookings.Select(x => x.Date.ToShortDateString()).ToArray()) +
                                                                     "<br />Saving again will ignore this warning and double book.";
                        }
                    }
                }

                // courtEvent is changed for each slot and reused for each save, so after the loop
                // its start and end hold the last slot.
                for (int i = 0; i < blocks; i++)
                {
                    courtEvent.start = start.AddMinutes(i * courtEvent.timeBlock.minutes).ToString();
                    courtEvent.end = start.AddMinutes((i + 1) * courtEvent.timeBlock.minutes).ToString();
                    BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.UpdateCourtEvent(courtEvent, judgeId, User.PartyId));
                }
            }
            return null;
        }

        public string UpdateCourtEventForMaxBlock(CourtCalendarEvent courtEvent, int judgeId, int year, bool ignoreDoubleBooking)
        {
            // An existing event, one with id above 0, is identified by updatedIds, while a new one
            // carries its dates in addedDays.
            if (courtEvent.id > 0)
            {
                courtEvent.updatedIds = courtEvent.id.ToString();
            }
            else
            {
                courtEvent.addedDays = String.Join(",", courtEvent.dates.Select(x => x.ToShortDateString()).ToArray());
            }

            // ignoreDoubleBooking lets a second save go through after the user has seen the
            // warning.
            if (!ignoreDoubleBooking)
            {
                var multipleBookings = BaseBussinessHelper.Execute<ICourtEvent, DateResults>(_repository, x => x.CheckDoubleBooking(courtEvent, judgeId, year));
                if (multipleBookings.Count > 0)
                {
                    return "Could not add/update event as the following dates already have an event at the same time:<br />" + String.Join(",", multipleBookings.Select(x => x.Date.ToShortDateString()).ToArray()) +
                                                                     "<br />Saving again will ignore this warning and double book.";
                }
            }

            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.UpdateCourtEvent(courtEvent, judgeId, User.PartyId));

            return null;
        }

        public List<CalendarQueue> GetCalendarQueue()
        {
            return BaseBussinessHelper.Execute<ICourtEvent, List<CalendarQueue>>(_repository, x => x.GetCalendarQueue(User.PartyId));
        }

        /// <summary>
        /// Builds one PDF with a generated form for each case event of each request, in request
        /// order, using the court result id of that request.
        /// </summary>
        public byte[] GenerateCourtResultForm(List<CourtTypeCourtResultCase> requests)
        {
            XSettings.InstallRedistributionLicense(Constant.AbcPDF.License);
            using (var masterDoc = new Doc())
            {

                using (var global = CreateGlobal())
                {
                    // The data layer and settings group are set on the global object before any
                    // form is generated.
                    global.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, Connection.ConnectionString, true, 0);
                    global.Load(Connection.SettingsGroup, false);
                    foreach (var request in requests)
                    {
                        foreach (var caseEvent in request.caseEvents)
                        {
                            using (var theDoc = new Doc())
                            {
                                theDoc.Read(FENRIZA.Court.Business.cRunReport.GenerateForm(caseEvent.caseEventId, caseEvent.caseId, request.courtTypeCourtResultId, global));
                                masterDoc.Append(theDoc);
                            }
                        }
                    }
                }

                return masterDoc.GetData();
            }
        }

        public void DismissQueueItem(int queueId)
        {
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.DismissQueueItem(queueId, User.PartyId));
        }

        /// <summary>
        /// Marks the queue item accepted, then reads it back and carries out its action. An add
        /// books the case without emails, with old event "0". A removal drops the case event from
        /// the docket.
        /// </summary>
        public void AcceptQueueItem(int queueId, SmtpConfig smtpconfig)
        {
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.AcceptQueueItem(queueId, User.PartyId));

            var item = GetCalendarQueueItem(queueId);
            if (item.AddCase)
            {
                // The booking goes through AddCaseToCourtEvent, so the capacity and direct-booking
                // rules apply again and can send the request back to the queue.
                AddCaseToCourtEvent(item.CaseId.ToString(), item.EventId, null, null, null, "0", smtpconfig, false);
            }
            else if (item.RemoveCase)
            {
                RemoveCasesFromCourtDocket(item.CaseEventID.ToString());
            }
        }

        public void RejectQueueItem(int queueId, string reason)
        {
            BaseBussinessHelper.Execute<ICourtEvent>(_repository, x => x.RejectQueueItem(queueId, reason, User.PartyId));
        }

        private CalendarQueue GetCalendarQueueItem(int queueId)
        {
            return BaseBussinessHelper.Execute<ICourtEvent, CalendarQueue>(_repository, x => x.GetCalendarQueueItem(queueId));
        }

        /// <summary>
        /// Checks the judge's calendar on the start day for the special event's time span, and
        /// returns null without creating anything on a clash. Otherwise it creates the event, books
        /// caseIds onto it through AddCaseToCourtEvent, and returns the new event id with the
        /// booking JSON.
        /// </summary>
        public CaseEventNoticeResult AddCasesToNewSpecialEvent(string caseIds, SpecialEvent specialEvent, bool ignoreDoubleBooking, string oldEvent, SmtpConfig smtpServer, bool email)
        {
            if (!ignoreDoubleBooking)
            {
                var multipleBookings = BaseBussinessHelper.Execute<ICourtEvent, DateResults>(_repository, x => x.CheckDoubleBooking(new CourtCalendarEvent
                {
                    start = specialEvent.startTime.ToString(),
                    end = specialEvent.endTime.ToString(),
                    addedDays = specialEvent.startTime.ToShortDateString()
                }, specialEvent.judge, specialEvent.startTime.Year));
                if (multipleBookings.Count > 0)
                {
                    // No warning text is returned here, so a null result is the only sign of the
                    // clash.
                    return null;
                }
            }
            var eventId = BaseBussinessHelper.Execute<ICourtEvent, int>(_repository, x => x.AddNewSpecialEvent(specialEvent, User.PartyId));
            var caseEvents = AddCaseToCourtEvent(caseIds, eventId, null, null, null, oldEvent, smtpServer, email);
            return new CaseEventNoticeResult { CaseEventId = caseEvents, EventId = eventId };
        }

        /// <summary>
        /// Calls the repository's RescheduleEvent first and uses its results as the email
        /// recipients. For each case it then sends an HTML email with the old and new event details
        /// and an optional PDF attachment. When oldInfo is null, the old event is oldEventId and
        /// the cases come from caseIds; otherwise each oldInfo entry whose case is in caseIds
        /// brings its own old event id.
        /// </summary>
        public void RescheduleEvent(string caseIds, int oldEventId, int newEventId, SmtpConfig smtpconfig, IEnumerable<CaseCourtResultItem> oldInfo = null, byte[] attachment = null, string attachmentName = null)
        {
            var results = BaseBussinessHelper.Execute<ICourtEvent, RescheduleCaseEventResults>(_repository, x => x.RescheduleEvent(caseIds, oldEventId, newEventId));

            object cc;
            string emailSubject, emailBody, emailFooter;
            GetEmailInfo(out cc, out emailSubject, out emailBody, out emailFooter);

            Attachment attach = null;
            if (attachment != null)
            {
                // The attachment is named attachmentName plus .pdf, and the same Attachment object
                // goes with every email.
                attach = new Attachment(new MemoryStream(attachment), attachmentName + ".pdf");
            }

            using (var global = CreateGlobal())
            {
                List<int> split;

                var oldEvent = new FENRIZA.Court.Business.cEvent(global.Database, global);
                if (oldInfo == null)
                {
                    // With oldInfo, oldEvent starts unloaded and GetRescheduleEmailInfo loads it
                    // for each item from that item's eventId.
                    oldEvent.Load(oldEventId);
                }

                var newEvent = new FENRIZA.Court.Business.cEvent(global.Database, global);
                newEvent.Load(newEventId);

                IEnumerable<CaseCourtResultItem> cases;

                // caseIds must be comma-separated integers; an entry that is not a number throws
                // FormatException before any email is sent.
                GetRescheduleCaseList(caseIds, out split, out cases);

                foreach (var s in oldInfo == null ? cases : oldInfo.Where(x => split.Contains(x.caseId)))
                {
                    string subject, body, footer;

                    GetRescheduleEmailInfo(emailSubject, emailBody, emailFooter, global, oldEvent, s, out subject, out body, out footer);

                    // The notice name, when given, is placed under the change heading.
                    var bodyString = "<b>Case Event Information has Changed</b><br />" + (attachmentName != null ? attachmentName + "<br />" : string.Empty) + "<br />" + body.Replace("\n","<br />") + "<br /><br /><b>Old Event</b><br />" +
                                     "Judge: " + oldEvent.Judge.DisplayName +
                                     "<br />Type: " + oldEvent.EventTypeDescription +
                                     "<br />Location: " + oldEvent.CourtRoomDescription +
                                     "<br />Start:" + oldEvent.StartDateTime.ToShortDateString() + " " +
                                     oldEvent.StartDateTime.ToShortTimeString() +
                                     "<br />End:" + oldEvent.EndDateTime.ToShortDateString() + " " +
                                     oldEvent.EndDateTime.ToShortTimeString() +
                                     "<br /><br /><b>New Event</b><br />" + 
                                     "Judge: " + newEvent.Judge.DisplayName +
                                     "<br />Type: " + newEvent.EventTypeDescription +
                                     "<br />Location: " + newEvent.CourtRoomDescription +
                                     "<br />Start:" + newEvent.StartDateTime.ToShortDateString() + " " +
                                     newEvent.StartDateTime.ToShortTimeString() +
                                     "<br />End:" + newEvent.EndDateTime.ToShortDateString() + " " +
                                     newEvent.EndDateTime.ToShortTimeString() +
                                     "<br /><br />" + footer.Replace("\n", "<br />");

                    var emailOverride = ConfigurationManager.AppSettings["EmailOverride"];
                    var emailFrom = ConfigurationManager.AppSettings["EmailFrom"];

                    SendEmailsForReschedule(smtpconfig, results, cc, attach, subject, bodyString, emailOverride, emailFrom);
                }
            }
        }

        /// <summary>
        /// Reads the CC list and the default subject, body and footer templates from settings. A
        /// missing template becomes an empty string, while cc stays an object and may be null.
        /// </summary>
        private void GetEmailInfo(out object cc, out string emailSubject, out string emailBody, out string emailFooter)
        {
            cc = BaseBussinessHelper.Execute<ISettings, object>(_settingsRepository, x => x.GetSettingValue("WebEventChangeEmailCC"));
            var emailSub = BaseBussinessHelper.Execute<ISettings, object>(_settingsRepository, x => x.GetSettingValue("EMailSubjectDefault"));
            emailSubject = emailSub != null ? emailSub.ToString() : string.Empty;
            var emailB = BaseBussinessHelper.Execute<ISettings, object>(_settingsRepository, x => x.GetSettingValue("EMailBodyDefault"));
            emailBody = emailB != null ? emailB.ToString() : string.Empty;
            var emailFoot = BaseBussinessHelper.Execute<ISettings, object>(_settingsRepository, x => x.GetSettingValue("EMailFooterDefault"));
            emailFooter = emailFoot != null ? emailFoot.ToString() : string.Empty;
        }

        /// <summary>
        /// split holds the parsed ids; cases is built lazily from split, with one item per id and
        /// eventId left at 0.
        /// </summary>
        private static void GetRescheduleCaseList(string caseIds, out List<int> split, out IEnumerable<CaseCourtResultItem> cases)
        {
            split = caseIds.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries)
                .Select(x => Convert.ToInt32(x)).ToList();
            cases = split.Select(x => new CaseCourtResultItem { caseId = x });
        }

        /// <summary>
        /// Fills the three templates for a case, loading c from s.caseId unless the caller supplies
        /// it. A positive s.eventId reloads oldEvent in place, so it changes the object the caller
        /// then uses for the Old Event section.
        /// </summary>
        private static void GetRescheduleEmailInfo(string emailSubject, string emailBody, string emailFooter, FENRIZA.Court.Business.cGlobal g, FENRIZA.Court.Business.cEvent oldEvent, CaseCourtResultItem s, out string subject, out string body, out string footer, FENRIZA.Court.Business.cCase c = null)
        {
            if (c == null)
            {
                c = new FENRIZA.Court.Business.cCase(g.Database, g);
                c.Load(s.caseId);
            }

            if (s.eventId > 0)
            {
                oldEvent.Load(s.eventId);
            }

            var repl = false;
            // One parser and one repl flag serve all three texts, each run with the case as owner
            // object.
            using (var parser = new ElvaRo.FENRIZAParser(false, false))
            {
                parser.OwnerObject = c;
                parser.Text = emailSubject;
                subject = parser.Run(ref repl, true);
                parser.Text = emailBody;
                body = parser.Run(ref repl, true);
                parser.Text = emailFooter;
                footer = parser.Run(ref repl, true);
            }
        }

        /// <summary>
        /// Sends the same message to each recipient in results, or once to overrideEmail when that
        /// value is non-empty. Any exception ends the sending and is logged, so recipients after a
        /// failing one get nothing, and the caller never sees the error.
        /// </summary>
        private void SendEmailsForReschedule(SmtpConfig smtpconfig, RescheduleCaseEventResults results, object cc, Attachment attach, string subject, string finalBody, string overrideEmail, string emailFrom)
        {
            try
            {
                if (string.IsNullOrEmpty(overrideEmail))
                {
                    foreach (var result in results)
                    {
                        // A null cc is passed as null; otherwise its text is used as the CC value.
                        FENRIZA.AppServices.Email.Send.CaseEmail(
                            smtpconfig.Host, smtpconfig.Port,
                            smtpconfig.User, smtpconfig.Password, smtpconfig.Domain,
                            new MailAddress(emailFrom),
                            new MailAddress(result.Email), subject, finalBody, cc != null ? cc.ToString() : null, attach, smtpconfig.UseTLS);
                    }
                }
                else
                {
                    FENRIZA.AppServices.Email.Send.CaseEmail(
                        smtpconfig.Host, smtpconfig.Port,
                        smtpconfig.User, smtpconfig.Password, smtpconfig.Domain,
                        new MailAddress(emailFrom),
                        new MailAddress(overrideEmail), subject, finalBody, cc != null ? cc.ToString() : null, attach, smtpconfig.UseTLS);
                }
            }
            catch (Exception ex)
            {
                WriteLogEntry(new LogEntry
                {
                    Action = "Reschedule Email",
                    ErrorInfo = ex.ToString()
                });
            }
        }

        /// <summary>
        /// Builds candidate days from r.start and filters them by recurrence type, returning short
        /// date strings. Occurrences mode scans 1000 days and keeps the first endNum matches, while
        /// Date mode scans from start through end. Any other end type scans nothing, and a type
        /// other than Weekly or Monthly keeps every candidate.
        /// </summary>
        public List<string> GetRecurrenceDates(CourtEventRecurrence r)
        {
            var maxDates = 0;
            switch (r.endType)
            {
                case RecurrenceEndType.Occurences:
                    maxDates = 1000;
                    break;
                case RecurrenceEndType.Date:
                    // Example: an end nine and a half days after the start gives Ceiling(9.5) =
                    // 10, plus 1, so 11 candidate days.
                    maxDates = Convert.ToInt32(Math.Ceiling(r.end.Subtract(r.start).TotalDays)) + 1;
                    break;
            }

            var theDates = Enumerable.Range(0, maxDates).Select(x => r.start.AddDays(x));

            switch (r.type)
            {
                case RecurrenceType.Weekly:
                    // Keeps candidates whose weekday is in r.days.
                    theDates = theDates.Where(x => r.days.Contains(x.DayOfWeek));
                    break;
                case RecurrenceType.Monthly:
                    switch (r.subType)
                    {
                        case RecurrenceSubType.DayNumber:
                            // The month test counts months since the start month and keeps
                            // multiples of r.month. Example: start in March with r.month 3, June
                            // is three months on and matches, May is two and does not. A dayNum of
                            // 31 matches only in months that have a 31st.
                            theDates = theDates.Where(x => x.Day == r.dayNum && ((x.Year - r.start.Year) * 12 + x.Month - r.start.Month) % r.month == 0);
                            break;
                        case RecurrenceSubType.DayType:
                            // get the weekdays and weekend days
                            DayOfWeek[] weekdays = new[]{
                                DayOfWeek.Monday,
                                DayOfWeek.Tuesday,
                                DayOfWeek.Wednesday,
                                DayOfWeek.Thursday,
                                DayOfWeek.Friday
                            },
                                weekends = new[]{
                                DayOfWeek.Saturday,
                                DayOfWeek.Sunday
                            };

                            // build up a function based on if we are dealing with weekdays or weekends
                            Func<DateTime, bool> dayTypeFunc = null;

                            // r.dayType sets how r.day is read: as a day of the month, the Nth
                            // weekday, the Nth weekend day, or by default a day of the week whose
                            // number equals r.dayType.
                            switch (r.dayType)
                            {
                                case RecurrenceMonthDayType.Day:
                                    dayTypeFunc = x =>
                                    {
                                        var day = x.Day;
                                        var endDay = 0;
                                        // Last takes the month's final day. Any other value is
                                        // added to the first of the month minus one, so a value of
                                        // 3 matches the 3rd.
                                        if (r.day == RecurrenceMonthDay.Last)
                                        {
                                            var date = new DateTime(x.Year, x.Month, 1);
                                            date = date.AddMonths(1);
                                            date = date.AddDays(-1);
                                            endDay = date.Day;
                                        }
                                        else
                                        {
                                            var date = new DateTime(x.Year, x.Month, 1);
                                            date = date.AddDays((int)r.day - 1);
                                            endDay = date.Day;
                                        }
                                        return day == endDay;
                                    };
                                    break;
                                case RecurrenceMonthDayType.Weekday:
                                    // GetNthDayOfTypeWeek returns 0 when no such day exists, and 0
                                    // never equals a real day.
                                    dayTypeFunc = x => x.Day == GetNthDayOfTypeWeek(weekdays, x.Month, x.Year, (int)r.day);
                                    break;
                                case RecurrenceMonthDayType.Weekend:
                                    dayTypeFunc = x => x.Day == GetNthDayOfTypeWeek(weekends, x.Month, x.Year, (int)r.day);
                                    break;
                                default:
                                    // The candidate must fall on that weekday and be the Nth one
                                    // that GetNthDayOfNthWeek finds.
                                    dayTypeFunc = x => (int)x.DayOfWeek == (int)r.dayType && GetNthDayOfNthWeek(x.Year, x.Month, (DayOfWeek)r.dayType, (int)r.day).Day == x.Day;
                                    break;
                            }

                            // put it all together and filter down the dates to those that match
                            theDates = theDates.Where(x => dayTypeFunc(x) && ((x.Year - r.start.Year) * 12 + x.Month - r.start.Month) % r.month == 0);
                            break;
                    }
                    break;
            }

            // Take uses endNum only in Occurrences mode. theDates is lazy, so in Date mode Count
            // runs the filters over again.
            return theDates.Select(x => x.ToShortDateString()).Take((r.endType == RecurrenceEndType.Occurences) ? r.endNum : theDates.Count()).ToList();
        }

        /// <summary>
        /// Returns the day of the month of the week-th day in the month whose weekday is in days;
        /// week 5 means the last such day, found by walking back from the month's end. Example:
        /// weekdays, week 2, in a month starting on a Saturday: Saturday and Sunday are skipped,
        /// Monday the 3rd counts one, Tuesday the 4th counts two, giving 4.
        /// </summary>
        public int GetNthDayOfTypeWeek(DayOfWeek[] days, int month, int year, int week)
        {
            var reverse = week == 5;
            var theDate = reverse ? (new DateTime(year, month, 1).AddMonths(1).AddDays(-1)) : (new DateTime(year, month, 1)); //Always start at the first of the month
            // In reverse mode the counter becomes 1, so the walk stops at the first matching day
            // from the end.
            week = reverse ? 1 : week;
            int theMonth = month;
            while (week != 0)
            {
                if ((theDate.Month > theMonth && !reverse) || (reverse && theDate.Month < theMonth)) //Check if we have left the current month
                {
                    return 0; //Return 0 if we try and advance months (how can we always use -1 as it might not exist in the next month)
                }
                // The counter drops on each matching day and the date stays put once it reaches
                // zero, so the returned day is the match itself.
                if (days.Contains(theDate.DayOfWeek)) //Is this the correct day of the week
                {
                    week--;
                }
                if (week != 0)
                {
                    theDate = theDate.AddDays(reverse ? -1 : 1); //Move forward one day
                }
            }
            return theDate.Day; //Return the day we end on
        }

        /// <summary>
        /// Finds the first dayofWeek on or after the 1st, adds WhichWeek minus one weeks, and steps
        /// back one week if that leaves the month, so a WhichWeek of 5 gives the last such day.
        /// Example: the 1st is a Wednesday and Monday is wanted; the 1st minus 2 days is a Monday,
        /// value 1, so 6 - 1 = 5 days on gives Monday the 6th. Week 5 adds 28 days, past the
        /// month's end, so it steps back to the 27th.
        /// </summary>
        public DateTime GetNthDayOfNthWeek(int year, int month, DayOfWeek dayofWeek, int WhichWeek)
        {
            DateTime start = new DateTime(year, month, 1);

            //First we look for the first day of the week of that month

            DateTime firstday = start.AddDays(6 - (int)start.AddDays((-1) * ((int)dayofWeek + 1)).DayOfWeek);

            //Once we have the the first day of that week we add how many weeks is needed

            firstday = firstday.AddDays((WhichWeek - 1) * 7);

            // At most one step back is made, so a WhichWeek above 5 can still land outside the
            // month.
            if (firstday >= start.AddMonths(1))
            {
                firstday = firstday.AddDays(-7);
            }

            return firstday;
        }

        /// <summary>
        /// Returns the day of the month of the Occurrence-th Day in the month. It throws when
        /// Occurrence is 0, above 5, or falls past the month's end. Example: the 1st is a Wednesday
        /// and Friday is wanted, so 5 - 3 = 2, plus 1 gives the 3rd; occurrence 2 gives the 10th.
        /// </summary>
        public int FindDay(int Year, int Month, DayOfWeek Day, int Occurrence)
        {
            //Check that we aren't being silly
            if ((Occurrence == 0) || (Occurrence > 5))
                throw (new Exception("Occurance is invalid"));

            //Get the first occurance of the required day in the month
            DateTime FirstDay = new DateTime(Year, Month, 1);
            // A negative difference means the weekday falls in the next week, so 7 is added; the
            // zero-based offset becomes a day number after the increment.
            int FirstOccurrence = (((int)Day) - ((int)FirstDay.DayOfWeek));
            if (FirstOccurrence < 0)
                FirstOccurrence += 7;

            FirstOccurrence++;
            // Calculate the relevent occurance
            int DayNumber = FirstOccurrence + 7 * (Occurrence - 1);

            //Check that we haven't tried too hard and portrayed into the next month
            if (DayNumber > ((FirstDay.AddMonths(1) - FirstDay).Days))
                throw (new Exception(string.Format("No {0} occurance of {1} in the required month", Occurrence, Day.ToString())));

            //return the day number for the relevent day
            return DayNumber;
        }
    }
}

/*
 * Serves the court docket and calendar screens. Docket actions load cases either for a
 * comma-separated list of event ids or for a single date. They mark each case with the judge's
 * review state, sort the cases by the user's saved column and keep a per-session list of recent
 * dockets. Later edits to remarks, appearances and court results patch that list in place, so it
 * keeps matching what was saved. Docket view options live in session keys: SessionSettings clears
 * them when the requested event ids change and otherwise fills them from web preferences. Exports
 * and court result forms work in two calls: the first stores a request under a new GUID in user
 * state, and the second uses that GUID to produce the file.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Security;
using BenchmarkWeb.Models;
using System.Text;
using BenchmarkWeb.Application;
using System.Web.SessionState;
using Settings = BenchmarkWeb.Application.Settings;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Every action passes through the GlobalAuthorize filter. The five services come in through
    /// the constructor and are held in readonly fields.
    /// </summary>
    [GlobalAuthorize]
    public class CourtDocketController : Controller
    {
        /// <summary>
        /// Court event service. It supplies docket cases, calendar events, notices and queue
        /// actions, and most actions here call it.
        /// </summary>
        private readonly Benchmark.Business.CourtEvent _service = null;
        /// <summary>
        /// Report service. It supplies report parameters and query fields and runs reports into PDF
        /// byte arrays.
        /// </summary>
        private readonly Benchmark.Business.Report _reportService = null;
        /// <summary>
        /// Current-user service. Only the private view-data helpers use it, for statutes, case
        /// party types, parties by name and case types.
        /// </summary>
        private readonly Benchmark.Business.CurrentUser _currentUserService = null;
        /// <summary>
        /// Review case service. MarkItem writes review flags through it.
        /// </summary>
        private readonly Benchmark.Business.ReviewCaseInfo _reviewCaseService = null;
        /// <summary>
        /// Web preferences service. SaveDocketSplitSize uses it to save the split size permanently.
        /// </summary>
        private readonly Benchmark.Business.WebPreferences _webPreferencesService = null;

        public CourtDocketController(Benchmark.Business.CourtEvent courtEventService,
            Benchmark.Business.Report reportService,
            Benchmark.Business.CurrentUser currentUserService,
            Benchmark.Business.ReviewCaseInfo reviewCaseService,
            Benchmark.Business.WebPreferences webPreferencesService)
        {
            this._service = courtEventService;
            this._reportService = reportService;
            this._currentUserService = currentUserService;
            this._reviewCaseService = reviewCaseService;
            this._webPreferencesService = webPreferencesService;
        }
        
        /// <summary>
        /// Sorts the cases by the user's saved column and direction and stores one recent-docket
        /// entry per case in session. It returns all rows in sorted order. With no saved column, or
        /// with a saved name that is not in CourtDocketCasesColumnsList, it sorts by party name.
        /// The order is descending only when the saved direction is exactly "desc"; null, "DESC" or
        /// any other value sorts ascending.
        /// </summary>
        [ActionSessionState(SessionStateBehavior.Default)]
        private Benchmark.Core.EventCases SetRecentCourtDockets(Benchmark.Core.EventCases cases)
        {

            // OrderBy and OrderByDescending below are deferred, so the sort runs only when result
            // is enumerated: once for the grouped session list and once for the returned
            // EventCases.
            var result = cases.AsEnumerable();
            if (string.IsNullOrWhiteSpace(WebUser.WebPreferences.CourtDocketCasesSort))
            {
                var expression = new Func<Benchmark.Core.EventCase, object>(e =>e.PartyName);
                if(WebUser.WebPreferences.CourtDocketCasesSortDirection == "desc")
                    result = result.OrderByDescending(expression);
                else
                    result = result.OrderBy(expression);

            }
            else
            {
                // The ?. returns null when no column matches the saved name, and the ?? then falls
                // back to ordering by party name.
                Func<Benchmark.Core.EventCase, object> expression = WebUser.CourtDocketCasesColumnsList
                    .FirstOrDefault(x => x.Name == WebUser.WebPreferences.CourtDocketCasesSort)
                    ?.Sort ?? new Func<Benchmark.Core.EventCase, object>(e => e.PartyName);
                if (WebUser.WebPreferences.CourtDocketCasesSortDirection == "desc") result =result.OrderByDescending(expression);
                else result= result.OrderBy(expression);
            }

            // GroupBy keeps the order in which each CaseId first appears, and each group keeps its
            // sorted order, so First() is the top-sorted row of that case. Example: if case 7 sits
            // at positions 2 and 5, it gets one entry built from position 2, placed where case 7
            // first appears. Permission is true only when both the court-type and case-type access
            // values are above zero.
            Current.Session["User.RecentCourtDockets"] = new RecentCourtDockets(result.GroupBy(x => x.CaseId)
                .Select(x => new RecentCourtDocket()
                {
                    CaseId = x.Key,
                    CaseNumber = x.First().CaseNumber,
                    Disposed = x.First().Disposed,
                    EventId = x.First().EventId,
                    EventTypeDescription = x.First().EventDescription,
                    FirstDefendant = x.First().PartyName,
                    FirstDefendantId = x.First().PartyId,
                    RecentDocketEventCase = x.First(),
                    Permission = x.First().CourtTypeAccess > 0 && x.First().CaseTypeAccess > 0
                }));
            // Returns every sorted row, including several rows for the same case. The session list
            // holds only one row per case.
            return new Benchmark.Core.EventCases(result);
        }

        /// <summary>
        /// GET entry for a docket. It loads the cases, updates the search results, the judge flags
        /// and the recent docket list, and renders the Cases view. Unlike the POST overload, it
        /// checks the id against the digest and ignores the incoming doNotHideResult.
        /// </summary>
        [ActionSessionState(SessionStateBehavior.Default)]
        public ActionResult Cases(string id, string CourtDocketReportKey, string date, string sr, string digest, bool doNotHideResult=false, bool refresh=false)
        {
            // Calls SessionSettings with refresh set and no overrides, so a change of ids clears
            // the stored options. The returned value replaces whatever doNotHideResult came in.
            // Every path in SessionSettings returns a value, so GetValueOrDefault only unwraps it.
            doNotHideResult = SessionSettings(id, null, true, null, null).GetValueOrDefault();

            // With neither ids nor a date, and a recent list already in session, the view shows
            // that list again without querying the service.
            if (string.IsNullOrWhiteSpace(id) && string.IsNullOrWhiteSpace(date) &&
                Current.Session["User.RecentCourtDockets"] != null)
                return View(GetRecentEventCases());

            // If the helper finds that the id string does not match its digest, the action returns
            // null, which MVC turns into an empty response.
            if (id != null && Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), id.ToString(), digest))
                return null;

            // RemoveEmptyEntries makes "12,,15" yield two ids. An empty or null id yields none,
            // which sends control to the date branch.
            var ids = (id ?? string.Empty).Split(new[] { ","}, StringSplitOptions.RemoveEmptyEntries);
            
            if (ids.Length > 0)
            {
                // eid is the first id parsed as a number; a non-numeric first id leaves it at 0.
                // eid only feeds ViewData, and the service still receives every id as a string.
                int eid = 0;
                Int32.TryParse(ids[0], out eid);
                var cases = _service.GetCasesForEvent(ids, doNotHideResult);
                ViewData["EventId"] = eid;
                ViewData["CourtDocketReportKey"] = CourtDocketReportKey;

                // ShowReport is the string "true" only when sr equals this fixed token, ignoring
                // case, and exactly one event id was given. In every other case it is "false".
                if (string.Equals(sr, "zxcv", StringComparison.CurrentCultureIgnoreCase) && ids.Length == 1)
                    ViewData["ShowReport"] = "true";
                else
                    ViewData["ShowReport"] = "false";

                // Search results are rebuilt only when cases were found; otherwise they are
                // replaced by a new empty SearchResults. The object is read, filled by Create and
                // then assigned back, so the WebUser setter stores the updated value.
                if (cases.Count > 0)
                {
                    var searchResults = WebUser.SearchResults;
                    searchResults.Create(cases);
                    WebUser.SearchResults = searchResults;

                    // The Complete check runs second, so a case that appears in both the review
                    // and complete sets ends up Complete.
                    foreach (var c in cases)
                    {
                        if (WebUser.ReviewCases.Contains(c.CaseId))
                            c.JudgeFlag = ReviewCaseState.CheckedOut;
                        if (WebUser.CompleteCases.Contains(c.CaseId))
                            c.JudgeFlag = ReviewCaseState.Complete;
                    }
                }
                else
                    WebUser.SearchResults = new SearchResults();

                // The return value is not used here, so this GET path renders cases in service
                // order. Only the session list is sorted.
                SetRecentCourtDockets(cases);

                return View(cases);
            }
            else
            {
                // Both ends of the range are parsed from the same date string, so the query covers
                // one day. An empty or unparsable date leaves MinValue, which becomes DateTime.Now
                // for both ends.
                DateTime fd = DateTime.MinValue, td = DateTime.MinValue;
                DateTime.TryParse(date, out fd);
                DateTime.TryParse(date, out td);
                if (fd == DateTime.MinValue)
                    fd = DateTime.Now;
                if (td == DateTime.MinValue)
                    td = fd;
                var cases = _service.GetCasesForDateRange(fd, td, doNotHideResult);
                ViewData["EventId"] = 0;
                ViewData["CourtDocketReportKey"] = CourtDocketReportKey;

                // On the date branch only judges get search results built. For everyone else, and
                // for judges when no cases are found, the results are reset to empty.
                if (Current.User.IsJudge && cases.Count > 0)
                {
                    var searchResults = WebUser.SearchResults;
                    searchResults.Create(cases);
                    WebUser.SearchResults = searchResults;

                    foreach (var c in cases)
                    {
                        if (WebUser.ReviewCases.Contains(c.CaseId))
                            c.JudgeFlag = ReviewCaseState.CheckedOut;
                        if (WebUser.CompleteCases.Contains(c.CaseId))
                            c.JudgeFlag = ReviewCaseState.Complete;
                    }
                }
                else
                    WebUser.SearchResults = new SearchResults();
                SetRecentCourtDockets(cases);
                return View(cases);
            }
        }

        /// <summary>
        /// Rebuilds an EventCases from the session list: one row per case, the top-sorted row saved
        /// by SetRecentCourtDockets, in that saved order. Cases that had several rows come back
        /// with fewer rows than the original query returned.
        /// </summary>
        private Benchmark.Core.EventCases GetRecentEventCases()
        {
            return new Benchmark.Core.EventCases(((RecentCourtDockets)Current.Session["User.RecentCourtDockets"])
                .Select(x => x.RecentDocketEventCase));
        }
        /// <summary>
        /// Stores the selected case event id. SessionSettings clears it when a refresh arrives with
        /// different ids.
        /// </summary>
        [HttpPost, ActionSessionState(SessionStateBehavior.Default)]
        public void SaveSelection(int caseeventid)
        {
            Current.Session["CourtDocketCasesSelection"] = caseeventid;
        }
        [HttpPost, ActionSessionState(SessionStateBehavior.Default)]
        public void SetShowAll(bool showall)
        {
            Current.Session["CourtDocketCasesShowAll"] = showall;
        }
        /// <summary>
        /// Convert.ToBoolean(null) is false, so an unset or cleared key reads as false.
        /// </summary>
        [HttpPost]
        public bool GetShowAll()
        {
            return Convert.ToBoolean(Current.Session["CourtDocketCasesShowAll"]);
        }
        /// <summary>
        /// Convert.ToInt32(null) is 0, so an unset or cleared selection reads as 0.
        /// </summary>
        [HttpPost]
        public int GetSelection()
        {
            return Convert.ToInt32(Current.Session["CourtDocketCasesSelection"]);
        }

        [HttpPost, ActionSessionState(SessionStateBehavior.Default)]
        public void SaveCaseSplitSize(decimal size)
        {
            Current.Session["CourtDocketCasesSplitSize"] = size;
        }

        /// <summary>
        /// Returns the stored fraction times 100 as an int. Convert.ToInt32 rounds halves to even:
        /// 0.355 gives 35.5, which becomes 36, while 0.345 gives 34.5, which becomes 34. An unset
        /// key gives 0.
        /// </summary>
        [HttpPost]
        public int GetCaseSplitSize()
        {
            return Convert.ToInt32(Convert.ToDecimal(Current.Session["CourtDocketCasesSplitSize"]) * 100);
        }
        /// <summary>
        /// Loads the uncached preferences, changes the split size, saves them through the service
        /// and replaces the cached copy. It also writes the size to the case split-size session
        /// key, so GetCaseSplitSize returns the same value.
        /// </summary>
        [HttpPost, ActionSessionState(SessionStateBehavior.Default)]
        public void SaveDocketSplitSize(decimal size)
        {
            var prefs = WebUser.WebPreferencesNonCached;

            prefs.CaseDocketSplitSize = size;

            _webPreferencesService.SavePreferences(prefs);

            WebUser.WebPreferences = prefs;

            Current.Session["CourtDocketCasesSplitSize"] = size;
        }
        /// <summary>
        /// Reads the cached preferences, scaled by 100 and rounded the same way as
        /// GetCaseSplitSize.
        /// </summary>
        [HttpPost]
        public int GetDocketSplitSize()
        {
            return Convert.ToInt32(Convert.ToDecimal(WebUser.WebPreferences.CaseDocketSplitSize * 100));
        }
        /// <summary>
        /// POST entry for a docket, which requires an anti-forgery token. Explicit grouped, split
        /// and doNotHideResult values override the stored options. Here the judge flags are set
        /// before sorting, and the view receives the sorted rows.
        /// </summary>
        [HttpPost, ActionSessionState(SessionStateBehavior.Default), ValidateAntiForgeryToken]
        public ActionResult Cases(string id, string CourtDocketReportKey, string date, string sr, bool? doNotHideResult = null, bool refresh = false, bool? grouped = null, bool? split = null)
        {
            // refresh defaults to false on this overload, so the stored options stay unless the
            // caller asks for a refresh. Any non-null argument is still stored.
            doNotHideResult = SessionSettings(id, doNotHideResult, refresh, grouped, split);

            if (string.IsNullOrWhiteSpace(id) && string.IsNullOrWhiteSpace(date) &&
                Current.Session["User.RecentCourtDockets"] != null)
                return View(GetRecentEventCases());

            var ids = (id ?? string.Empty).Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries);

            if (ids.Length > 0)
            {
                int eid = 0;
                Int32.TryParse(ids[0], out eid);
                // .Value cannot throw, because SessionSettings returns a non-null value on every
                // path.
                var cases = _service.GetCasesForEvent(ids, doNotHideResult.Value);


                // Stores the raw id string. Only this POST path writes this key.
                Current.Session["User.CurentRecentCourtDocketEventIds"] = id;


                ViewData["EventId"] = eid;
                ViewData["CourtDocketReportKey"] = CourtDocketReportKey;

                if (string.Equals(sr, "zxcv", StringComparison.CurrentCultureIgnoreCase) && ids.Length == 1)
                    ViewData["ShowReport"] = "true";
                else
                    ViewData["ShowReport"] = "false";

                // Assigning to the foreach variable's members works because EventCase is a
                // reference type. The flags therefore land on the same objects that
                // SetRecentCourtDockets puts into the session list.
                foreach (var c in cases)
                {
                    if (WebUser.ReviewCases.Contains(c.CaseId))
                        c.JudgeFlag = ReviewCaseState.CheckedOut;
                    if (WebUser.CompleteCases.Contains(c.CaseId))
                        c.JudgeFlag = ReviewCaseState.Complete;
                }

                // Keeps the sorted rows, so the search results and the view follow the user's
                // sort.
                cases = SetRecentCourtDockets(cases);

                if (cases.Count > 0)
                {
                    var searchResults = WebUser.SearchResults;
                    searchResults.Create(cases);
                    WebUser.SearchResults = searchResults;
                }
                else
                    WebUser.SearchResults = new SearchResults();
                return View(cases);
            }
            else
            {
                // Same one-day range rule as the GET overload: both ends come from date, and an
                // unparsable value becomes now.
                DateTime fd = DateTime.MinValue, td = DateTime.MinValue;
                DateTime.TryParse(date, out fd);
                DateTime.TryParse(date, out td);
                if (fd == DateTime.MinValue)
                    fd = DateTime.Now;
                if (td == DateTime.MinValue)
                    td = fd;
                var cases = _service.GetCasesForDateRange(fd, td, doNotHideResult.Value);


                ViewData["EventId"] = 0;
                ViewData["CourtDocketReportKey"] = CourtDocketReportKey;

                foreach (var c in cases)
                {
                    if (WebUser.ReviewCases.Contains(c.CaseId))
                        c.JudgeFlag = ReviewCaseState.CheckedOut;
                    if (WebUser.CompleteCases.Contains(c.CaseId))
                        c.JudgeFlag = ReviewCaseState.Complete;
                }
                cases = SetRecentCourtDockets(cases);

                // Only judges get search results on the date branch. Other users, and judges with
                // no cases, get an empty SearchResults.
                if (Current.User.IsJudge && cases.Count > 0)
                {
                    var searchResults = WebUser.SearchResults;
                    searchResults.Create(cases);
                    WebUser.SearchResults = searchResults;
                }
                else
                    WebUser.SearchResults = new SearchResults();

                return View(cases);
            }
        }

        /// <summary>
        /// Resolves the docket view options into ViewData and session and returns the effective
        /// show-result flag. For grouped, split and show-result, an explicit argument wins and is
        /// stored. Otherwise a stored session value is used, and failing that the user's web
        /// preference, which is then stored. A refresh whose id differs from the stored one clears
        /// the stored options first, so the preferences apply again.
        /// </summary>
        private bool? SessionSettings(string id, bool? doNotHideResult, bool refresh, bool? grouped,
            bool? split)
        {
            // Convert.ToString of a missing key gives "", which never equals a null id. So a
            // refresh with no id always resets. Example: stored "12,15" and a refresh for "12"
            // resets, while a refresh for "12,15" keeps the stored options.
            if (refresh && Convert.ToString(Current.Session["CourtDocketCasesIds"]) != id)
            {
                ViewData["Refresh"] = true;
                Current.Session["CourtDocketCasesGrouped"] = null;
                Current.Session["CourtDocketCasesSplit"] = null;
                Current.Session["CourtDocketCasesShowResult"] = null;
                Current.Session["CourtDocketCasesShowAll"] = null;
                Current.Session["CourtDocketCasesSelection"] = null;
                Current.Session["CourtDocketCasesIds"] = id;
                Current.Session["CourtDocketCasesSplitSize"] = null;
            }
            else
                ViewData["Refresh"] = false;

            // A stored value is used only when no grouped argument came in. Any explicit value,
            // true or false, replaces it.
            if (Current.Session["CourtDocketCasesGrouped"] != null && grouped == null)
                ViewData["Grouped"] = Current.Session["CourtDocketCasesGrouped"];
            else if (grouped != null)
                ViewData["Grouped"] = Current.Session["CourtDocketCasesGrouped"] = grouped.Value;
            else
                ViewData["Grouped"] = Current.Session["CourtDocketCasesGrouped"] = WebUser.WebPreferences.CourtDocketsGrouped;

            if (Current.Session["CourtDocketCasesSplit"] != null && split == null)
                ViewData["Split"] = Current.Session["CourtDocketCasesSplit"];
            else if (split != null)
                ViewData["Split"] = Current.Session["CourtDocketCasesSplit"] = split.Value;
            else
                ViewData["Split"] = Current.Session["CourtDocketCasesSplit"] =
                    WebUser.WebPreferences.CourtDocketsCasesCaseSummary;

            // Passes the raw id string to the view.
            ViewData["EventIds"] = id;

            // The stored show-result flag is used only when the caller gave none. Otherwise the
            // caller's value, or a preference of exactly "all" (which means show results), is
            // stored and returned.
            if (Current.Session["CourtDocketCasesShowResult"] != null && doNotHideResult == null)
            {
                ViewData["ShowResult"] = Current.Session["CourtDocketCasesShowResult"];
                doNotHideResult = Convert.ToBoolean(Current.Session["CourtDocketCasesShowResult"]);
            }
            else
            {
                if (doNotHideResult == null)
                    doNotHideResult = (WebUser.WebPreferences.CourtDocketCasesResultFilter == "all");
                ViewData["ShowResult"] = Current.Session["CourtDocketCasesShowResult"] = doNotHideResult.Value;
            }

            // Show-all takes no argument here. It changes only through SetShowAll, or falls back
            // to the complete-filter preference being "all".
            if (Current.Session["CourtDocketCasesShowAll"] != null)
                ViewData["ShowAll"] = Current.Session["CourtDocketCasesShowAll"];
            else
                ViewData["ShowAll"] = Current.Session["CourtDocketCasesShowAll"] =
                    (WebUser.WebPreferences.CourtDocketCasesCompleteFilter == "all");
            return doNotHideResult;
        }

        /// <summary>
        /// Get recurrence dates based on a pattern
        /// </summary>
        /// <param name="recurrence">CourtEventRecurrence</param>
        /// <returns>JSON of CourtEventRecurence</returns>
        public string GetRecurrenceDates(string recurrence)
        {
            var recur = CourtEventRecurrence.FromJson(recurrence);
            // An unset DateTime start equals MinValue, so a recurrence without a start date
            // returns null instead of asking the service for dates.
            if (recur != null && recur.start > DateTime.MinValue)
            {
                return _service.GetRecurrenceDates(recur).ToJson();
            }

            return null;
        }

        /// <summary>
        /// Lists court events for a date range. An unparsable fromDate becomes now, and an
        /// unparsable toDate becomes fromDate, so a lone fromDate shows one day. The service's last
        /// argument is the negation of the WebShowCourtEventsWithNoCases setting.
        /// </summary>
        public ActionResult Index(string fromDate, string toDate = null)
        {
            DateTime fd = DateTime.MinValue, td = DateTime.MinValue;
            DateTime.TryParse(fromDate, out fd);
            DateTime.TryParse(toDate, out td);
            if (fd == DateTime.MinValue)
                fd = DateTime.Now;
            if (td == DateTime.MinValue)
                td = fd;
            if (td > DateTime.MinValue)
            {
                // The range label and both bounds are passed to the view as short date strings in
                // the current culture.
                ViewData["CourtDocketDateRange"] = $"From: {fd.ToShortDateString()} to {td.ToShortDateString()}";
                ViewData["fromDate"] = fd.ToShortDateString();
                ViewData["toDate"] = td.ToShortDateString();
            }
            else
            {
                ViewData["CourtDocketDateRange"] = fd.ToShortDateString();
                ViewData["fromDate"] = fd.ToShortDateString();
                ViewData["toDate"] = td.ToShortDateString();
            }

            return (td > DateTime.MinValue)
                ? View(_service.GetCourtEvents(fd, td, !Current.WebShowCourtEventsWithNoCases))
                : View(_service.GetCourtEvents(fd, !Current.WebShowCourtEventsWithNoCases));
        }

        public ActionResult Calendar()
        {
            return View();
        }

        /// <summary>
        /// Advances a case's review state and returns the new flag. A case that is neither in
        /// review nor complete becomes CheckedOut, a case in review becomes Complete, and a case
        /// that is complete but not in review gets 0. The list is cleared and then read back at
        /// once, so whatever the ReviewCasesList getter does when the list is null happens inside
        /// this request.
        /// </summary>
        [HttpPost, ActionSessionState(SessionStateBehavior.Default)]
        public int MarkItem(int caseId)
        {
            var hadInReview = false;
            hadInReview = WebUser.ReviewCases.Contains(caseId);
            var flag = !WebUser.CompleteCases.Contains(caseId) && !hadInReview ? ReviewCaseState.CheckedOut : (hadInReview ? ReviewCaseState.Complete : 0);
            _reviewCaseService.InsertOrUpdate(caseId, flag);
            WebUser.ReviewCasesList = null;
            _ = WebUser.ReviewCasesList;
            return flag;
        }
        
        /// <summary>
        /// GET is allowed for the JSON explicitly; MVC blocks JSON on GET by default.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Get)]
        public JsonResult QueryFields(string key)
        {
            return Json(_reportService.GetParametersForReport(key), JsonRequestBehavior.AllowGet);
        }
        /// <summary>
        /// Loads the query fields for a report and fills the EVENTID field, matched
        /// case-insensitively through ToUpper, with eventId before rendering the QueryFields
        /// partial.
        /// </summary>
        public ActionResult PrintNoticeGetQueryFields(int queryId, string caseEventId, string caseId, int eventId)
        {
            var fields = _reportService.GetQueryFieldsForReport(queryId);
            var queryfield = fields.FirstOrDefault(x => x.FieldName.ToUpper() == "EVENTID");
            if (queryfield != null) queryfield.FieldValue = eventId.ToString();

            return PartialView("QueryFields", fields);
        }
        /// <summary>
        /// Produces a notice PDF. When fields is blank, it loads the report's default fields, sets
        /// EVENTID and sends them as JSON. Otherwise it passes the caller's fields string
        /// unchanged. The SMTP settings come from the application configuration on Current.
        /// </summary>
        public ActionResult PrintNotice(int queryId, string queryName, string caseId, int eventId, string caseEventId, string fields, string oldEvent = "0")
        {
            Benchmark.Core.QueryFields queryFields = null;
            if (string.IsNullOrWhiteSpace(fields))
            {
                queryFields = _reportService.GetQueryFieldsForReport(queryId);
                var queryfield = queryFields.FirstOrDefault(x => x.FieldName.ToUpper() == "EVENTID");

                if (queryfield != null) queryfield.FieldValue = eventId.ToString();
            }

            var document = _service.PrintNotice(queryId, caseId, eventId, caseEventId, queryFields == null ? fields : queryFields.ToJson(), queryName, new SmtpConfig()
            {
                Host = Current.SmtpHost,
                Port = Current.SmtpPort,
                Domain = Current.SmtpDomain,
                Password = Current.SmtpPassword,
                User = Current.SmtpUser,
                UseTLS = Current.SmtpTLS
            }, oldEvent);

            return new PDFResult() { Document = document, Title = "Report Viewer" };
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public JsonResult QueryFieldsForCaseList(int queryId)
        {
            return Json(_reportService.GetQueryFieldsForReport(queryId), JsonRequestBehavior.AllowGet);
        }
        /// <summary>
        /// Builds report parameters as "Name|value" strings, starting with EventId, and appends
        /// each comma-separated item of param unchanged. Example: eventId "42" and param "A|1,B|2"
        /// give ["EventId|42","A|1","B|2"].
        /// </summary>
        public ActionResult Report(string key, string eventId, string param)
        {
            List<string> reportParams = new List<string>();
            reportParams.Add("EventId|" + eventId);

            if (param != null && param.Length > 0)
                foreach (string item in param.Split(",".ToCharArray()))
                    reportParams.Add(item);


            byte[] document = _reportService.RunReport(key, reportParams.ToArray());
            return new PDFResult() { Document = document, Title = "Report Viewer" };
        }
        /// <summary>
        /// Works out which columns a docket export should have and stores the request under a new
        /// GUID in user state. It returns the GUID, which the client then passes to
        /// GetExportCasesFile.
        /// </summary>
        [ActionSessionState(SessionStateBehavior.Default)]
        public string ExportEventCases(string eventIds)
        {
            var showStat = false;
            var showCust = false;
            var showStart = false;
            var showMotionType = false;
            var showPlaintiff = false;

            var showRemark = Current.User.CanAccess("WebCourtDocketRemarkColumnAccess");

            // TryParse leaves the flag false when the setting value is not "true" or "false"
            // (case-insensitive), so that column stays off.
            bool.TryParse(Settings.Setting("ShowStatuteColumn", "Web.CourtDocket").SettingValue, out showStat);
            bool.TryParse(Settings.Setting("ShowCustodyColumn", "Web.CourtDocket").SettingValue, out showCust);
            bool.TryParse(Settings.Setting("ShowStartDateColumn", "Web.CourtDocket").SettingValue, out showStart);
            bool.TryParse(Settings.Setting("ShowMotionEventTypeColumn", "Web.CourtDocket").SettingValue, out showMotionType);
            bool.TryParse(Settings.Setting("ShowPlaintiffColumn", "Web.CourtDocket").SettingValue, out showPlaintiff);

            var headerMapping = new List<string>();
            headerMapping.Add("Party Name");
            if (showPlaintiff)
                headerMapping.Add("Plaintiff");

            // The Process column is added only for users allowed to view hidden dockets.
            if (Current.User.WebViewHiddenDockets)
            headerMapping.Add("Process");
            headerMapping.Add("Case#");
            headerMapping.Add("File Date");
            if (showStat)
                headerMapping.Add("Statute");
            if (showCust)
                headerMapping.Add("Custody");
            headerMapping.Add("Attorney");
            if (showStart)
                headerMapping.Add("Start");
            if (showMotionType)
                headerMapping.Add("Motion Type");
            if (showRemark)
                headerMapping.Add("Remark");
            headerMapping.Add("Type");
            headerMapping.Add("Result");
            // The Pending column is added only for judges.
            if (Current.User.IsJudge)
                headerMapping.Add("Pending");

            var guid = Guid.NewGuid().ToString();
            var exports = WebUser.ExportCourtDocketRequests;
            exports.Add(guid, new ExportRequest() { EventIds = eventIds, HeaderMappings = headerMapping });

            WebUser.ExportCourtDocketRequests = exports;

            return guid;
        }

        [ActionSessionState(SessionStateBehavior.Default)]
        public void GetExportCasesFile(string uniqueId)
        {
            var exports = WebUser.ExportCourtDocketRequests;
            if (exports.ContainsKey(uniqueId))
            {
                var maps = new Dictionary<string, Func<Benchmark.Core.EventCase, string>>()
                {
                    { "Party Name", x=>string.IsNullOrWhiteSpace(x.PartyName)? "PRIMARY PARTY NOT SET": x.PartyName },
                    { "Plaintiff", x=> x.CanOpenCase ? x.Plaintiff : ""},
                    { "Process", x=> x.CanOpenCase ? (x.ActiveProcess ? "Active" : string.Empty) : ""},
                    { "Case#", x=>x.CaseNumber},
                    { "File Date", x=>x.CanOpenCase ? x.DisplayFileDate() : ""},
                    { "Statute", x=> x.CanOpenCase ? x.StatuteShortDescription: ""},
                    { "Custody", x=> x.CanOpenCase ? x.CustodyLocation : ""},
                    { "Attorney", x=>x.CanOpenCase ? x.DefenseAttorney : ""},
                    { "Start", x=>x.StartDateTime.ToString("MM/dd/yyyy hh:mm tt")},
                    { "Motion Type", x => x.CanOpenCase ? x.MotionEventType: ""},
                    { "Remark", x=> x.CanOpenCase ? x.Remark : ""},
                    { "Type", x=>x.EventDescription},
                    { "Result", x=> string.IsNullOrWhiteSpace(x.CourtResult) ? "" : x.CourtResult.ToUpper()},
                    { "Pending", x=> x.CanOpenCase ?  x.DaysPending.ToString() : ""}
                };

                var map = exports[uniqueId];
                Utility.ListToCSVResponse<EventCase>(Response, maps.Where(x => map.HeaderMappings.Contains(x.Key)).ToDictionary(x => x.Key, x => x.Value), _service.GetCasesForEvent(map.EventIds.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries), false), "CourtDocketResult");
                // The request is removed only after the CSV is written. If the write throws, the
                // request stays in user state.
                exports.Remove(uniqueId);
                WebUser.ExportCourtDocketRequests = exports;
            }
        }
        /// <summary>
        /// Signed-in users get statutes for the date range, divisions and parties in ViewData;
        /// anonymous users get null.
        /// </summary>
        private void SetViewDataStatutes(DateTime startDate, DateTime endDate, string divisions = null,
            string parties = null)
        {
            if (!Current.User.IsAnonymous)
            {
                var courtTypesList = string.Join<int>(" ",
                    Current.User.CourtTypes.Select(s => s.CourtTypeId));
                ViewData["statutes"] =
                    _currentUserService.GetStatutes(startDate, endDate, divisions,
                        parties);
            }
            else
            {
                ViewData["statutes"] = null;
            }
        }
         
       /// <summary>
       /// Joins the user's court type ids with spaces, so ids 1 and 4 become "1 4", and loads the
       /// matching case party types. Anonymous users get null.
       /// </summary>
       private void SetViewDataCasePartyTypes()
        {
            if (!Current.User.IsAnonymous)
            {
                var courtTypesList = string.Join<int>(" ",
                    Current.User.CourtTypes.Select(s => s.CourtTypeId));
                ViewData["casePartyTypes"] = _currentUserService.GetCasePartyTypes(courtTypesList);
            }
            else
            {
                ViewData["casePartyTypes"] = null;
            }
        }

        /// <summary>
        /// Returns matching party ids separated by spaces, for example "3 9 14". Anonymous users,
        /// or a search with no matches, get "".
        /// </summary>
        private string GetPartiesByName(string lastName, string firstName, string partyType)
        {
            var sb = new System.Text.StringBuilder();
            if (!Current.User.IsAnonymous)
            {
                var parties = _currentUserService.GetPartiesByName(lastName, firstName,partyType);
                foreach (var party in parties) sb.Append(party.PartyId.ToString() + " ");
            }

            return sb.ToString().Trim();
        }

        /// <summary>
        /// Same rule as the statute helper: signed-in users get case types filtered by dates,
        /// divisions, parties and court types, while anonymous users get null.
        /// </summary>
        private void SetViewDataCaseTypes(DateTime startDate, DateTime endDate, string divisions = null,
            string parties = null)
        {
            if (!Current.User.IsAnonymous)
            {
                var courtTypesList = string.Join<int>(" ",
                    Current.User.CourtTypes.Select(s => s.CourtTypeId));
                ViewData["civilCaseTypes"] =
                    _currentUserService.GetCourtCaseTypesForDropDown(startDate, endDate, divisions, parties,
                        courtTypesList);
            }
            else
            {
                ViewData["civilCaseTypes"] = null;
            }
        }

        /// <summary>
        /// Returns null, which MVC renders as an empty response.
        /// </summary>
        public ActionResult _FilterComboBox_SelectedIndexChanged(object sender)
        {
            return null;
        }
        /// <summary>
        /// Maps "Info_", "Edit_" or "View_" plus an event type name to a view path. Only personal
        /// and courtEvent have Info and Edit entries, and only courtEvent has View. Looking up any
        /// other key through the indexer throws KeyNotFoundException.
        /// </summary>
        private static Dictionary<string, string> _typeToView = new Dictionary<string, string>()
        {
            {"Info_"+ CalendarEvent.Type.personal.ToString(), "Calendar/Personal/CalendarPersonalInfo"},
            {"Edit_"+ CalendarEvent.Type.personal.ToString(), "Calendar/Personal/CalendarPersonalEvent"},
            {"Info_"+ CalendarEvent.Type.courtEvent.ToString(), "Calendar/CourtEvent/CalendarCourtInfo"},
            {"Edit_"+ CalendarEvent.Type.courtEvent.ToString(), "Calendar/CourtEvent/CalendarCourtEvent"},
            {"View_"+ CalendarEvent.Type.courtEvent.ToString(), "Calendar/CourtEvent/Cases"}
        };

        public ActionResult GetAddSection(int partyId)
        {
            return PartialView("Calendar/AddSection", partyId);
        }

        /// <summary>
        /// When the continue button was used for a real case event and the user holds the
        /// WebCanContinueSelfCaseEventsOnly right, it sets that event's court result to the
        /// configured key, or "CONTINUED" when none is set. Then it shows the reschedule view.
        /// </summary>
        public ActionResult RescheduleEventModal(bool continueButton=false, int caseEventId=0)
        {
            if (continueButton && caseEventId > 0 && Current.User.CanAccess("WebCanContinueSelfCaseEventsOnly"))
            {
                var settingsService = DataAccess.GetSettingsService();
                var key = settingsService.AsString("WebCaseEventContinuedKey");
                key = string.IsNullOrWhiteSpace(key) ? "CONTINUED" : key;

                this.ChangeCourtResult(new List<Benchmark.Core.CaseCourtResult>() { new Benchmark.Core.CaseCourtResult() { caseEventIds = caseEventId.ToString(), courtResult = key } });
            }
            return View("Calendar/CourtEvent/RescheduleEvent", continueButton);
        }
        
        /// <summary>
        /// An empty judgeIds defaults to the current user's party id. The events are returned as
        /// JSON.
        /// </summary>
        public string GetCourtEvents(DateTime start, DateTime end, string judgeIds) {
            judgeIds = string.IsNullOrWhiteSpace(judgeIds)? Current.User.PartyId.ToString(): judgeIds;
            return _service.GetCourtEventsForCalendar(start, end, judgeIds, false, false, 0, true).ToJson();
        }

        /// <summary>
        /// Converts the JavaScript timestamps to dates and adds one day to the end before the
        /// query. An empty judgeIds defaults to the current user.
        /// </summary>
        public ActionResult GetEventsForDate(double start, double end, string judgeIds, int caseId = 0, bool continueButton=false)
        {
            judgeIds = string.IsNullOrWhiteSpace(judgeIds) ? Current.User.PartyId.ToString() : judgeIds;
            return PartialView("Calendar/CourtEvent/RescheduleEventItem", _service.GetCourtEventsForCalendar(start.ParseJavascriptDate(), end.ParseJavascriptDate().AddDays(1), judgeIds, true, continueButton, caseId, false).Cast<CourtCalendarEvent>());
        }

        /// <summary>
        /// An unknown event type id returns the JSON of a new, empty EventType instead of null.
        /// </summary>
        public string GetEventTypeDefaults(int eventTypeId)
        {
            var evntType =  Current.EventTypes.FirstOrDefault(x => x.EventTypeID == eventTypeId);
            return (evntType ?? new EventType()).ToJson();
        }
        /// <summary>
        /// Builds the create dialog for a calendar drop. If todate is empty or not after fromdate,
        /// it becomes the day after fromdate's date. Court events get one day entry per whole day
        /// between the two. Example: from midnight on day D to midnight on D+3 gives D, D+1 and
        /// D+2, while a from time of 09:00 with the default to gives zero whole days. Unparsable
        /// dates throw, and an unknown type returns null.
        /// </summary>
        public ActionResult DropCalendarEvent(string type, string todate, string fromdate)
        {
            if (string.IsNullOrWhiteSpace(todate) || Convert.ToDateTime(fromdate) >= Convert.ToDateTime(todate))
            {
                todate = Convert.ToDateTime(fromdate).Date.AddDays(1).ToShortDateString();
            }
            var todateD = Convert.ToDateTime(todate);
            var fromdateD = Convert.ToDateTime(fromdate);

            if (type == CalendarEvent.Type.personal.ToString())
                return PartialView("Calendar/Personal/CalendarPersonalEvent", new PersonalCalendarEvent() { start = fromdate, end = todate, type = CalendarEvent.Type.personal.ToString(), className = CalendarEvent.TypeClass.personal_event.ToString() });
            else if (type == CalendarEvent.Type.courtEvent.ToString() || type == CalendarEvent.Type.publicEvent.ToString())
                return PartialView("Calendar/CourtEvent/CalendarCourtEvent", new CourtCalendarEvent() { start = fromdate, end = todate, days = new CalendarCourtEventDays(Enumerable.Range(0, (todateD-fromdateD).Days).Select(x => new CalendarCourtEventDay() { StartDateTime = fromdateD.AddDays(x) })), type = CalendarEvent.Type.courtEvent.ToString(), className = CalendarEvent.TypeClass.court_event.ToString(), isPublic = (type == CalendarEvent.Type.publicEvent.ToString()) });
            else if (type == CalendarEvent.Type.caseCourtEvent.ToString())
                return PartialView("Calendar/CourtEvent/CalendarCourtEventWithCase", new CourtCalendarEvent() { start = fromdate, end = todate, days = new CalendarCourtEventDays(Enumerable.Range(0, (todateD - fromdateD).Days).Select(x => new CalendarCourtEventDay() { StartDateTime = fromdateD.AddDays(x) })), type = CalendarEvent.Type.courtEvent.ToString(), className = CalendarEvent.TypeClass.court_event.ToString() });
            return null;
        }

        /// <summary>
        /// Returns the personal or court event for the type, or null for any other type.
        /// </summary>
        private object GetCalendarEvent(string type, int id, bool edit, bool getCases = false)
        {
            if (type == CalendarEvent.Type.personal.ToString())
            {
                return _service.GetCalendarPersonalEvent(id);
            }
            else if (type == CalendarEvent.Type.courtEvent.ToString())
            {
                return _service.GetCalendarCourtEvent(id, edit, getCases);
            }
            return null;
        }

        /// <summary>
        /// The info view uses getCases set to true, so court events are loaded with their cases.
        /// </summary>
        public ActionResult GetCalendarEventInfo(string type, int id)
        {
            return PartialView(_typeToView["Info_" + type], GetCalendarEvent(type, id, false, true));
        }

        public ActionResult EditCalendarEvent(string type, int id)
        {
            return PartialView(_typeToView["Edit_" + type], GetCalendarEvent(type, id, true));
        }

        /// <summary>
        /// A personal delete always returns null. A court event delete returns whatever the
        /// service's RemoveCourtEvent returns.
        /// </summary>
        public string DeleteCalendarEvent(string type, int id)
        {
            if (type == CalendarEvent.Type.personal.ToString())
            {
                _service.RemoveCourtPersonalEvent(id);
            }
            else if (type == CalendarEvent.Type.courtEvent.ToString())
            {
                return _service.RemoveCourtEvent(id);
            }
            return null;
        }

        /// <summary>
        /// Returns false without cancelling unless the digest of the event id matches and the user
        /// holds the WebCancelEvent right.
        /// </summary>
        [HttpPost]
        public bool CancelEvent(int eventId, string digest)
        {
            if(Helpers.Helpers.GetDigest(null, eventId.ToString()) != digest || !Current.User.CanAccess("WebCancelEvent"))
                return false;

            _service.CancelEvent(eventId, new SmtpConfig()
            {
                Host = Current.SmtpHost,
                Port = Current.SmtpPort,
                Domain = Current.SmtpDomain,
                Password = Current.SmtpPassword,
                User = Current.SmtpUser,
                UseTLS = Current.SmtpTLS
            });

            return true;
        }
        /// <summary>
        /// Saves a personal or court calendar event from JSON. A personal event with an ID above 0
        /// is updated; otherwise it is inserted for assignTo, or for the current user when assignTo
        /// is 0 or less. For a court event, a null result from UpdateCourtEvent counts as success,
        /// and only then is the case, if any, added with "0" as oldEvent and no email. The returned
        /// text is the service's validation result.
        /// </summary>
        public string SaveCalendarEvent(string type, string calEvent, int year, bool ignoreDoubleBooking=false)
        {
            string validateResult = null;
            if (type == CalendarEvent.Type.personal.ToString())
            {
                var pcalEvent = Utility.FromJson<PersonalCalendarEvent>(calEvent);
                var personalEvnt = pcalEvent.ToCourtPersonalEvent();
                if (personalEvnt.ID > 0)
                {
                    _service.UpdateCourtPersonalEvent(personalEvnt);
                }
                else
                {
                    _service.InsertCourtPersonalEvent(personalEvnt, pcalEvent.assignTo <= 0? Current.User.PartyId : pcalEvent.assignTo);
                }
            }
            else if (type == CalendarEvent.Type.courtEvent.ToString())
            {
                var ccalEvent = Utility.FromJson<CourtCalendarEvent>(calEvent);

                validateResult = _service.UpdateCourtEvent(ccalEvent, ccalEvent.assignTo <= 0 ? Current.User.PartyId : ccalEvent.assignTo, year, ignoreDoubleBooking);

                if(validateResult == null && ccalEvent.caseId > 0)
                {
                    _service.AddCaseToCourtEvent(ccalEvent.caseId.ToString(), ccalEvent.eventId, ccalEvent.remarks, ccalEvent.appearanceReason, ccalEvent.appearanceDuration, "0",
                        new SmtpConfig()
                        {
                            Host = Current.SmtpHost,
                            Port = Current.SmtpPort,
                            Domain = Current.SmtpDomain,
                            Password = Current.SmtpPassword,
                            User = Current.SmtpUser,
                            UseTLS = Current.SmtpTLS
                        },
                        false, false);
                }
            }
            return validateResult;
        }

        /// <summary>
        /// Passes the start and end dates as short date strings and partyIds unchanged as
        /// "Name|value" report parameters.
        /// </summary>
        public ActionResult RunCalendarReport(string key, DateTime start, DateTime end, string partyIds)
        {
            List<string> reportParams = new List<string>();
            reportParams.Add("StartDate|" + start.ToShortDateString());
            reportParams.Add("EndDate|" + end.ToShortDateString());
            reportParams.Add("PartyIds|"+ partyIds);

            var document = _reportService.RunReport(key, reportParams.ToArray());
            return new PDFResult() { Document = document, Title = "Report Viewer" };
        }

        /// <summary>
        /// Returns the RFC calendar text from a court event service obtained through DataAccess,
        /// not the injected one.
        /// </summary>
        public ActionResult ExportCalendar(DateTime start, DateTime end, string partyIds)
        {
            var calString = DataAccess.GetCourtEventService().GetRFCCourtEvents(start, end, partyIds, 0);
            return new iCalResult() { Content = calString};
        }

        /// <summary>
        /// Returns null unless the id matches its static digest and the user may read that personal
        /// feed. The feed covers 100 days back to 365 days ahead of now.
        /// </summary>
        public ActionResult ExportPersonalCalendar(int id, string digest)
        {
            if(Helpers.Helpers.GetStaticDigest(id.ToString()) != digest || !DataAccess.GetCurrentUserService().CanAccess("WebCalendarPersonalFeed", id))
                return null;

            var calString = DataAccess.GetCourtEventService().GetRFCCourtEvents(DateTime.Now.AddDays(-100), DateTime.Now.AddDays(365), id.ToString(),id);
            return new iCalResult() { Content = calString };
        }

        [HttpPost]
        public string GetCaseEventRemark(int caseeventid)
        {
            return _service.GetCaseEvent(caseeventid).Remark;
        }
        /// <summary>
        /// Returns only the reason and duration as a small JSON object.
        /// </summary>
        [HttpPost]
        public string GetCaseEventAppearance(int caseeventid)
        {
            var appearance = _service.GetCaseEvent(caseeventid);
            return new {
                AppearanceReason = appearance.AppearanceReason, 
                AppearanceDuration = appearance.AppearanceDuration }.ToJson();
        }
        /// <summary>
        /// Saves the appearance, then updates the matching recent-docket entries with the reason's
        /// description (an unknown code gives ""). Returns the description and the HTML-encoded
        /// duration separated by a line break.
        /// </summary>
        [HttpPost]
        public string UpdateCaseEventAppearance(int caseeventid, string appearanceReason, string appearanceDuration)
        {
            _service.UpdateCaseEventAppearance(caseeventid, appearanceReason, appearanceDuration);
            var recentDockets = WebUser.RecentCourtDockets;
            var appearanceReasonsList = Current.AppearanceReasons;
            var reason = appearanceReasonsList.FirstOrDefault(x => x.Code == appearanceReason);
            var appearanceRes = reason != null ? reason.Description : "";
            recentDockets.Where(x => x.RecentDocketEventCase.CaseEventId == caseeventid).ToList().ForEach(x =>
            {
                x.RecentDocketEventCase.AppearanceReason = appearanceRes;
                x.RecentDocketEventCase.AppearanceDuration = appearanceDuration;
            });
            WebUser.RecentCourtDockets = recentDockets;

            return $"{appearanceRes}<br />{System.Web.HttpUtility.HtmlEncode(appearanceDuration)}";
        }
        /// <summary>
        /// Saves the remark and copies it onto every recent-docket entry with this case event id,
        /// so the docket shows it without a reload.
        /// </summary>
        [HttpPost]
        public void UpdateCaseEventRemark(int caseeventid, int eventid, string remark)
        {
            _service.UpdateCaseEventRemark(caseeventid, eventid, remark);
            var recentDockets = WebUser.RecentCourtDockets;
            recentDockets.Where(x => x.RecentDocketEventCase.CaseEventId == caseeventid).ToList().ForEach(x =>
            {
                x.RecentDocketEventCase.Remark = remark;
            });
            WebUser.RecentCourtDockets = recentDockets;
        }
        /// <summary>
        /// Rebuilds the cases from the WebUser recent-docket list, one row per case.
        /// </summary>
        private Benchmark.Core.EventCases GetCurrentEventCases()
        {
            return new EventCases(WebUser.RecentCourtDockets.Select(x => x.RecentDocketEventCase)); 
        }

        /// <summary>
        /// Stores the calendar's date, view name and judges in session as given.
        /// </summary>
        public void SaveCalendarView(string date, string name, string judges)
        {
            Current.Session["User_Calendar_Date"] = date;
            Current.Session["User_Calendar_Name"] = name;
            Current.Session["User_Calendar_Judges"] = judges;
        }

        /// <summary>
        /// Returns JSON with the new case event id and the event id, or null when the service
        /// returns a blank id.
        /// </summary>
        public string AddCaseToCourtEvent(string caseId, int eventId, string remarks = null, string appearanceReason = null, string appearanceDuration = null, string oldEvent = "0", bool email = false, bool continueButton=false) 
        {

            var cev = _service.AddCaseToCourtEvent(caseId, eventId, remarks, appearanceReason, appearanceDuration, oldEvent, new SmtpConfig()
            {
                Host = Current.SmtpHost,
                Port = Current.SmtpPort,
                Domain = Current.SmtpDomain,
                Password = Current.SmtpPassword,
                User = Current.SmtpUser,
                UseTLS = Current.SmtpTLS
            }, email, continueButton);
            
            return !string.IsNullOrWhiteSpace(cev) ? new CaseEventNoticeResult() {CaseEventId = cev, EventId = eventId}.ToJson() : null;
        }

        /// <summary>
        /// An empty or blank id list throws ArgumentException before the service is called.
        /// </summary>
        public void RemoveCasesFromCourtDocket(string caseEventIds)
        {
            if (string.IsNullOrWhiteSpace(caseEventIds))
                throw new ArgumentException("Must provide at least one case.", "caseEventIds");

            _service.RemoveCasesFromCourtDocket(caseEventIds);
        }

        public string GetDatesWithEvents(string partyIds, DateTime start, DateTime end, int caseId = 0, bool continueButton = false)
        {
            return _service.GetDatesWithEvents(partyIds, start, end, caseId, continueButton).ToJson();
        }

        /// <summary>
        /// Shows a court event's cases through the fixed "View_courtEvent" entry.
        /// </summary>
        public ActionResult ViewCasesForCourtEvent(int eventId)
        {
            return View(_typeToView["View_courtEvent"], GetCalendarEvent("courtEvent", eventId, false, true));
        }

        /// <summary>
        /// Loads the cases for every case id in the JSON and attaches each item's case event id to
        /// its case. Items whose case is not returned are dropped, and several items for one case
        /// add several ids to it.
        /// </summary>
        public ActionResult ChangeCourtResultView(string caseEvents)
        {
            var caseEventItems = BaseItemCollection<CaseCourtResultItem>.FromJson(caseEvents);
            var cases = _service.GetCases(string.Join(",", caseEventItems.Select(x=>x.caseId.ToString())));

            foreach(var item in caseEventItems)
            {
                var ct = cases.FirstOrDefault(x => item.caseId == x.CaseId);
                if (ct != null)
                    ct.CaseEventIds.Add(item.caseEventId);
            }

            return View("Calendar/CourtEvent/ChangeCourtResult", cases);
        }
        public void ChangeCourtResult(string courtResults)
        {
            var results = BaseItemCollection<CaseCourtResult>.FromJson(courtResults);
            this.ChangeCourtResult(results);
        }

        /// <summary>
        /// Saves the results, then patches the session recent list. Each comma-separated case event
        /// id in each result is joined to a recent entry and gets the result's description. Join is
        /// lazy, so the ToList is what runs the selector that makes the change. Example: "11,12"
        /// with description X updates both entries. A non-numeric id makes Convert.ToInt32 throw
        /// after the save has already happened.
        /// </summary>
        private void ChangeCourtResult(List<CaseCourtResult> cr)
        {
            _service.ChangeCourtResultForCases(cr);

            if (cr.Any() && Current.Session["User.RecentCourtDockets"] != null)
            {
                RecentCourtDockets dockets = (RecentCourtDockets)Current.Session["User.RecentCourtDockets"];
                dockets.Join(
                    cr.Where(x => !string.IsNullOrWhiteSpace(x.caseEventIds)).SelectMany(x => 
                    x.caseEventIds.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Select(y=> new { caseeventid = Convert.ToInt32(y), courtResult = x.courtResultDescription}))
                    , x => x.RecentDocketEventCase.CaseEventId, x=>x.caseeventid, (x,y)=> { x.RecentDocketEventCase.CourtResult = y.courtResult; return x; })
                    .ToList();

                Current.Session["User.RecentCourtDockets"] = dockets;
            }
        }
        /// <summary>
        /// Stores the parsed form requests under a new GUID and returns it. Unlike exports, the
        /// entry is never removed, so the same key can generate the form again.
        /// </summary>
        public string RequestGenerateCourtResultForm(string requests)
        {
            var guid = Guid.NewGuid().ToString();
            var forms = WebUser.CourtTypeCourtResultForms;
            forms.Add(guid, BaseItemCollection<CourtTypeCourtResultCase>.FromJson(requests));

            WebUser.CourtTypeCourtResultForms = forms;

            return guid;
        }
        /// <summary>
        /// An unknown key returns null, giving an empty response; a known key returns the generated
        /// PDF.
        /// </summary>
        public ActionResult GenerateCourtResultForm(string key)
        {
            var forms = WebUser.CourtTypeCourtResultForms;
            var items = forms.ContainsKey(key) ? forms[key] : null;
            
            if(items != null)
                return new PDFResult() { Document = _service.GenerateCourtResultForm(items), Title = "Documents" };
            
            return null;
        }

        /// <summary>
        /// The ?. makes a null service result return null instead of JSON.
        /// </summary>
        public string AddCaseToNewSpecialEvent(string caseId, string specialEvent, bool ignoreDoubleBooking, string oldEvent = "0", bool email = false)
        {
            var evnt = BaseItem<Benchmark.Core.SpecialEvent>.FromJson(specialEvent);
            return _service.AddCasesToNewSpecialEvent(caseId, evnt, ignoreDoubleBooking, oldEvent, new SmtpConfig()
            {
                Host = Current.SmtpHost,
                Port = Current.SmtpPort,
                Domain = Current.SmtpDomain,
                Password = Current.SmtpPassword,
                User = Current.SmtpUser,
                UseTLS = Current.SmtpTLS
            }, email)?.ToJson();
        }

        public void DismissQueueItem(int queueId)
        {
            _service.DismissQueueItem(queueId);
        }
        public void AcceptQueueItem(int queueId)
        {
            // Accepting a queue item passes the SMTP settings. Dismiss and reject pass none.
            _service.AcceptQueueItem(queueId, new SmtpConfig()
            {
                Host = Current.SmtpHost,
                Port = Current.SmtpPort,
                Domain = Current.SmtpDomain,
                Password = Current.SmtpPassword,
                User = Current.SmtpUser,
                UseTLS = Current.SmtpTLS
            });
        }
        public void RejectQueueItem(int queueId, string reason)
        {
            _service.RejectQueueItem(queueId, reason);
        }
    }
}

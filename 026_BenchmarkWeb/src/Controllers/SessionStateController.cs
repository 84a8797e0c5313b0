/*
 * Keeps small pieces of per-user UI state in session and returns them to client calls: the list of
 * recent court dockets and their completion flags, the sort column and direction of that list, the
 * last case tab shown, and template data stored under generated keys.
 * ChangeCompleteStateForCourtDocket also writes the completion change through the court event
 * service before updating the session copy. RecentCourtDocketsSort runs both sort setters in one
 * call.
 */
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    using System;
    using System.Drawing.Text;
    using System.Linq;
    using System.Web.Mvc;
    using BenchmarkWeb.Models;
    using BenchmarkWeb.Models.Search;
    using Benchmark.Core;
    using BenchmarkWeb.Helpers;
    using System.Web;
    using Benchmark.Business;
    using CourtEvent = Benchmark.Business.CourtEvent;

    [GlobalAuthorize()]
    public class SessionStateController : Controller
    {
        private CourtEvent _courtEventService;

        public SessionStateController(CourtEvent courtEventService)
        {
            _courtEventService = courtEventService;
        }

        public ActionResult Index()
        {
            return View();
        }

        [AcceptVerbs("POST")]
        public void ClearRecentDockets()
        {
            // Replaces the list with an empty one, not null, so callers checking for null still
            // find a list.
            Application.Current.Session["User.RecentCourtDockets"] = new RecentCourtDockets();
        }

        public int ChangeCompleteStateForCourtDocket(int caseId, int eventId, int caseEventId, bool complete)
        {
            // caseId and eventId only gate the update; the docket itself is matched on caseEventId
            // alone.
            if (Application.Current.Session["User.RecentCourtDockets"] != null && caseId > 0 && eventId > 0)
            {
                RecentCourtDockets recentCourtDockets = (RecentCourtDockets)Application.Current.Session["User.RecentCourtDockets"];
                RecentCourtDocket recentCourtDocket = recentCourtDockets.Where(x => x.RecentDocketEventCase.CaseEventId == caseEventId).FirstOrDefault();

                if (recentCourtDocket != null)
                {
                    // The service is updated first, then the session copy, so the list shown
                    // matches what was saved.
                    _courtEventService.UpdateCaseEventStatus(caseEventId, complete);
                    recentCourtDocket.Complete = complete;
                    recentCourtDocket.RecentDocketEventCase.Complete = complete;
                    Application.Current.Session["User.RecentCourtDockets"] = recentCourtDockets;
                }

                // Returns the number of recent dockets, or 0 when there is no list or an id is not
                // positive.
                return recentCourtDockets.Count;
            }
            return 0;
        }

        [AcceptVerbs("POST")]
        public void ClearCurrentRecentDocketCaseEventIds()
        {
            Application.Current.Session["User.CurentRecentCourtDocketEventIds"] = null;
        }

        [AcceptVerbs("POST")]
        public bool RecentCourtDocketsSort(string columnName, string sortClass)
        {
            // Column first, then direction, each applying its own null-means-read rule.
            this.RecentCourtDocketsSortColumn(columnName);
            this.RecentCourtDocketsSortDirection(sortClass);

            return true;
        }

        [AcceptVerbs("POST")]
        public string RecentCourtDocketsSortColumn(string columnName)
        {
            // A null column with nothing stored saves and returns "Party Name"; a null column with
            // a stored value returns that value; any given column is stored and returned.
            if (columnName == null && this.HttpContext.Session["User.RecentCourtDocketsSortColumn"] == null)
            {
                columnName = "Party Name";
                this.HttpContext.Session["User.RecentCourtDocketsSortColumn"] = columnName;
            }
            else if (columnName == null)
            {
                columnName = Convert.ToString(this.HttpContext.Session["User.RecentCourtDocketsSortColumn"]);
            }
            else
            {
                this.HttpContext.Session["User.RecentCourtDocketsSortColumn"] = columnName;
            }

            return columnName;
        }

        [AcceptVerbs("POST")]
        public string RecentCourtDocketsSortDirection(string sortClass)
        {
            // Follows the same three cases as the column setter, but for the direction value.
            if (sortClass == null && this.HttpContext.Session["User.RecentCourtDocketsSortDirection"] == null)
            {
                sortClass = "Party Name";
                this.HttpContext.Session["User.RecentCourtDocketsSortDirection"] = sortClass;
            }
            else if (sortClass == null)
            {
                sortClass = Convert.ToString(this.HttpContext.Session["User.RecentCourtDocketsSortDirection"]);
            }
            else
            {
                this.HttpContext.Session["User.RecentCourtDocketsSortDirection"] = sortClass;
            }

            return sortClass;
        }

        [AcceptVerbs("POST")]
        public void SaveLastTab(string key, object value)
        {
            if (!Application.Current.User.IsAnonymous)
            {
                var val = string.Empty;

                // The value may bind as a plain string or as a string array; for an array only the
                // first element is used, and anything else leaves an empty string.
                if (value is string)
                {
                    val = value.ToString();
                }
                else if (value is string[] && (value as string[]).Count() > 0)
                {
                    val = (value as string[])[0];
                }

                // Only the tab names listed are saved; any other value, including empty, changes
                // nothing.
                switch (val)
                {
                    case "tabSummary":
                    case "tabHistory":
                    case "tabCharges":
                    case "tabDocketViewer":
                    case "tabPaymentPlans":
                    case "tabForeclosures":
                    case "tabNotes":
                    case "tabBonds":
                    case "tabCures":
                    case "tabCitations":
                    case "tabCaseEmails":
                    case "tabOrdersManager":
                    case "tabRedemptions":
                    case "tabEvidence":
                        Application.Current.Session.Update<string>(key, val);
                        break;

                }
            }
        }
        public string SetCurrentTemplateToLoad(string fieldValues)
        {
            //The only reason we strategically add this as a dictionary and load from the top is because on postback fiels are submitted for no reason.  This ensures that don't happen
            var current = Application.WebUser.CurrentTemplateFieldValues;
            // A new GUID keys each stored entry, and the caller gets it back to look up that exact
            // entry later.
            var ticket = Guid.NewGuid().ToString();
            current.Add(ticket, fieldValues);
            Application.WebUser.CurrentTemplateFieldValues = current;
            return ticket;
        }

        public string SetCurrentEditTemplateToLoad(int templateId, string title, string description, string folder, string courtTypes, string parties, string prompts,
            int docketCodeId, bool promptForCaseEvent, int actionID, int documentTemplateType, string subfolder = "")
        {
            //The only reason we strategically add this as a dictionary and load from the top is because on postback fiels are submitted for no reason.  This ensures that don't happen
            var current = Application.WebUser.CurrentEditTemplateInfo;
            var ticket = Guid.NewGuid().ToString();
            // The edit settings are stored as one JSON string under the ticket rather than as
            // separate fields.
            current.Add(ticket, Utility.ToNewJson(new { 
                templateId, 
                title, 
                description, 
                folder, 
                subfolder,
                courtTypes, 
                parties, 
                prompts,
                docketCodeId,
                promptForCaseEvent,
                actionID,
                documentTemplateType
            }));
            Application.WebUser.CurrentEditTemplateInfo = current;
            return ticket;
        }

        public int GetImageViewerIdsCount()
        {
            // Reports how many image viewer ids the current application state holds.
            return Application.Current.ImageViewerIds.Count;
        }

    }
}

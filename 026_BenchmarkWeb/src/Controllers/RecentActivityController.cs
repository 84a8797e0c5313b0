/*
 * Answers AJAX calls for the recent-activity panel. It keeps the user's list of searched cases,
 * remembers whether the panel is hidden, and renders the recent court dockets menu filtered and
 * ordered by the client. State sits on Application.WebUser and in session. Lists are read, changed
 * and then assigned back through their properties, so the setters see the change.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using System.Web.SessionState;
using Benchmark.Core;
using Benchmark.Core.Enums;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Models;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Four activity counts sent as JSON; GetRecentActivity sends a fresh instance, so all four are
    /// 0.
    /// </summary>
    public class JsonRecentActivity
    {
        public int Complete { get; set; }
        public int Pending { get; set; }
        public int Review { get; set; }
        public int Sign { get; set; }
    }

    [GlobalAuthorize]
    public class RecentActivityController : Controller
    {
        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult GetPendingDocuments()
        {
            return null;
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult GetRecentActivity()
        {
            JsonRecentActivity activity = new JsonRecentActivity();

            // The second argument is the response content type; AllowGet is required because Json
            // refuses GET requests by default.
            return Json(activity, "json", JsonRequestBehavior.AllowGet);
        }

        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult AddSearchCase(int caseId, string caseNumber)
        {
            // Duplicates are detected by case number, not id, so a case already listed is left
            // alone. Before adding, the case is loaded and checked with CanAccessCase. A missing
            // or denied case gets the same empty JSON reply as a success.
            if (!Application.WebUser.SearchCases.Any(sc => sc.CaseNumber == caseNumber))
            {
                CourtCase courtCase = Application.DataAccess.GetCourtCaseService().LoadCase(caseId, CaseDetailsTab.Documents);
                if (courtCase == null || !Application.DataAccess.GetCourtCaseService().CanAccessCase(courtCase))
                {
                    return Json(string.Empty);
                }
                var searchCase = new SearchCase { CaseId = caseId, CaseNumber = caseNumber, CaseStyle = courtCase.CaseStyle };
                // The list is assigned back so whatever storage the SearchCases setter uses
                // records the change.
                var searchCases = Application.WebUser.SearchCases;
                searchCases.Add(searchCase);
                Application.WebUser.SearchCases = searchCases;
            }
            return Json(string.Empty);
        }

        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult RemoveSearchCase(int caseId)
        {
            // If several entries share the case id, the last one found is the only one removed.
            SearchCase found = null;
            foreach (SearchCase sc in Application.WebUser.SearchCases)
            {
                if (sc.CaseId == caseId)
                {
                    found = sc;
                }
            }

            if (found != null)
            {
                var searchCases = Application.WebUser.SearchCases;
                searchCases.Remove(found);
                Application.WebUser.SearchCases = searchCases;
            }

            return Json(string.Empty);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public bool GetUpdateIsRecentActivityHidden()
        {
            // A return type that is not an ActionResult is written as text, so the client receives
            // True or False.
            return Application.Current.IsRecentActivityHidden;
        }

        [HttpPost]
        public PartialViewResult GetDocumentRecentActivity(int partyID)
        {
            return PartialView("~/Views/Shared/RecentActivity/Documents.ascx", RecentActivity.GetTotalCount(partyID));
        }

        /// <summary>
        /// Asks for default session behaviour so this action can write to the session.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        [ActionSessionState(SessionStateBehavior.Default)]
        public void ClearImageViewer()
        {
            Application.Current.ImageViewerIds = new Dictionary<int, int>();
        }

        [AcceptVerbs(HttpVerbs.Post)]
        public void UpdateIsRecentActivityHidden(bool update)
        {
            Application.Current.IsRecentActivityHidden = update;
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult GetRecentCases()
        {
            return null;
        }

        /// <summary>
        /// table is a comma-separated list of case ids in display order. Example: '12,5,12' is
        /// de-duplicated to 12 then 5, which keeps only dockets with those ids, in that order. The
        /// result is stored in session and the user's search results are rebuilt from it. An empty
        /// value or the text NULL (any case, trimmed) leaves the stored list as it is. A
        /// non-numeric id throws in Convert.ToInt32.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Get)]
        [ActionSessionState(SessionStateBehavior.Default)]
        public string GetRecentCourtDocketFiltered(string table)
        {
            // Seeds the selected case id with 0 so the parse below always has a value; an
            // unparsable value also ends as 0.
            if (Application.Current.Session["User.RecentCourtDocketsSelectedCaseId"] == null)
            {
                Application.Current.Session["User.RecentCourtDocketsSelectedCaseId"] = 0;
            }
            int selectedCaseId = 0;
            Int32.TryParse(Convert.ToString(Application.Current.Session["User.RecentCourtDocketsSelectedCaseId"]), out selectedCaseId);

            var currentRecentCourtDockets = (RecentCourtDockets)Application.Current.Session["User.RecentCourtDockets"];

            if (!string.IsNullOrEmpty(table) && table.Trim().ToUpper() != "NULL")
            {
                currentRecentCourtDockets = new RecentCourtDockets(
                    from docket in currentRecentCourtDockets
                    join t in table.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries).Distinct().Select((x, index) => new { Order = index, Id = Convert.ToInt32(x) })
                    on docket.CaseId equals t.Id
                    orderby t.Order
                    select docket);

                Application.Current.Session["User.RecentCourtDockets"] = currentRecentCourtDockets;
                SearchResults searchResult = Application.WebUser.SearchResults;
                searchResult.Create(new EventCases(currentRecentCourtDockets.Select(x => x.RecentDocketEventCase)));
                Application.WebUser.SearchResults = searchResult;
            }

            // Clears every selection flag, then marks the first docket matching the selected id;
            // no docket is marked when none matches.
            currentRecentCourtDockets.ForEach(x => x.IsSelected = false);
            var found = currentRecentCourtDockets.FirstOrDefault(x => x.CaseId == selectedCaseId);
            if (found != null)
            {
                found.IsSelected = true;
            }
            // Returns raw HTML: the static header item followed by the rendered docket list.
            return GetTopOfRecentDocketsMenu() + Helpers.Helpers.RenderPartialToString(Helpers.Helpers.GetHtmlHelper(this), "~/Views/Shared/RecentCourtDocket.ascx", currentRecentCourtDockets);
        }

        private string GetTopOfRecentDocketsMenu()
        {
            return "<li class=\"ignore-submenu\">" +
                    "<div style=\"text-align: center\">" +
                        "<div class=\"btn-group\">" +
                            "<a href=\"#\" class=\"btn btn-success\" id=\"recentDocketsAll\"><i class=\"icon-folder-close icon-fixed-width icon-large\"></i>All</a>" +
                            "<a href=\"#\" class=\"btn btn-danger\" id=\"recentDocketsDisposed\"><i class=\"icon-trash icon-fixed-width icon-large\"></i>Disposed</a>" +
                        "</div>" +
                    "</div>" +
                "</li>";
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult GetRecentSearches()
        {
            return null;
        }

        public ActionResult Index()
        {
            throw new NotImplementedException("Not Implemented");
        }
    }
}

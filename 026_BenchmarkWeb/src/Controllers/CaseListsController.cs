/*
 * Runs saved case list queries and the follow-up work on their results: CSV export of result
 * tables, PDF export of document images or reports, and list actions. Run stores the query result
 * on the web user, and Export and PerformAction read it back from there, so Run has to come first
 * for that user. PerformAction keeps any generated document under a new GUID in the user's report
 * dictionary, and GetPerformActionForm removes and returns it once.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using BenchmarkWeb.Security;
using Benchmark.Core;
using Benchmark.Business;
using CaseLists = Benchmark.Business.CaseLists;
using Report = Benchmark.Business.Report;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    [CaseListAuthorization]
    public class CaseListsController : Controller
    {
        private CaseLists _service;
        private Report _reportService;

        public CaseListsController(Report reportService, CaseLists caseListService)
        {
            _service = caseListService;
            _reportService = reportService;
        }


        public ActionResult RunReport(string queryKey, string caseIds)
        {
            byte[] rawData = null;

            List<string> parms = new List<string>();
            // The case ids travel as a single "CaseIds|<ids>" parameter; the returned bytes are
            // shown as a PDF titled "Report Viewer".
            parms.Add("CaseIds|" + caseIds);

            rawData = _reportService.RunReport(queryKey, parms.ToArray());
            return new Extensions.PDFResult() { Document = rawData, Title = "Report Viewer" };
        }

        public ActionResult Export(int tableIndex, string tableName)
        {
            if (!Application.Current.User.CaseListAccess)
                return RedirectToAction("Index", "Home");

            // tableIndex selects a table in the stored result's Items data set, so it must be
            // below that set's table count or the indexer throws.
            var data = _service.ExportCaseList(tableIndex, Application.WebUser.CaseListResult.Items.Tables[tableIndex]);
            return File(data, "text/csv", tableName + ".csv");
        }

        public ActionResult ExportImages(string ids, bool redacted = false)
        {
            if (!Application.Current.User.CaseListAccess || ids == null)
                return RedirectToAction("Index", "Home");

            // Any piece that is not a number, including an empty one left by a trailing comma,
            // makes Convert.ToInt32 throw.
            var idArray = ids.Split(',').Select(x => Convert.ToInt32(x)).ToArray();

            if (idArray.Count() > 0)
            {
                byte[] pdf = _service.ExportImages(idArray, redacted);
                return new BenchmarkWeb.Extensions.PDFResult() { Document = pdf, Title = "Documents" };
            }
            else
                return null;
        }
       

        public ActionResult Index(int queryId = 0)
        {
            ViewData["queryId"] = queryId;

            if (!Application.Current.User.CaseListAccess)
                return RedirectToAction("Index", "Home");

            var lists = _service.GetCaseLists();

            // A positive queryId not among the user's lists redirects to the plain list page; 0
            // skips this check.
            if (queryId > 0 && !lists.Exists(x => x.QueryId == queryId))
                return RedirectToAction("Index", "CaseLists");

            return View(lists);
        }

        public string PerformAction(string caseIds, int actionId, string dataRows)
        {
            // Returns the GUID under which the produced document was stored, or null when the
            // action produced none.
            var result = _service.PerformAction(caseIds, actionId, Application.WebUser.CaseListResult, dataRows);
           
            if (result != null)
            {
                // The dictionary is read, added to and assigned back so the change is stored on
                // the web user.
                Dictionary<string, byte[]> actions = Application.WebUser.CurrentPerformActionReports;
                string guid = Guid.NewGuid().ToString();
                actions.Add(guid, result);
                Application.WebUser.CurrentPerformActionReports = actions;
                return guid;
            }
            return null;
        }

        public ActionResult GetPerformActionForm(string guid)
        {
            Dictionary<string, byte[]> actions = Application.WebUser.CurrentPerformActionReports;

            byte[] document = null;
            // A GUID not present, such as a second fetch of the same one, gives a PDFResult with a
            // null document.
            if (actions.ContainsKey(guid))
            {
                document = actions[guid];
                actions.Remove(guid);
                Application.WebUser.CurrentPerformActionReports = actions;
            }

            return new Extensions.PDFResult() { Document = document, Title = "Report" };
        }

        public ActionResult Result(int queryId, string listName, string param)
        {
            if (!Application.Current.User.CaseListAccess)
                return RedirectToAction("Index", "Home");

            ViewData["queryId"] = queryId;
            ViewData["listName"] = listName;
            ViewData["param"] = param;

            // Only the list name, id and available actions go into the model; no query runs here.
            return View(new CaseListResult() { ListName = listName, QueryId = queryId, QueryListActions = _service.GetQueryListActions(queryId) });
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult Run(int queryId, string listName, string param)
        {
            List<string> lstParam = new List<string>();

            // param is split on commas into positional query parameters; e.g. "5,Open" becomes
            // ["5","Open"], and null or empty gives none.
            if (param != null && param.Length > 0)
            {
                string[] parts = param.Split(",".ToCharArray());

                foreach (string s in parts)
                {
                    lstParam.Add(s);
                }
            }

            CaseListResult results = _service.RunCaseList(queryId, listName, lstParam.ToArray());
            results.QueryListActions = _service.GetQueryListActions(queryId);

            // Kept on the web user so Export and PerformAction can work on this result later.
            Application.WebUser.CaseListResult = results;

            return View(results);
        }

    }
}

/*
 * Produces printable reports for a case. Print and PrintFieldsDialogBox check case and query
 * access and put the results into ViewData before rendering. LoadDocument checks every parameter
 * again, collects all problems into one message, then runs the report through the report service
 * and returns PDF bytes. Any validation failure or report exception yields a generated PDF
 * carrying text in place of the report.
 */
using System;
using System.Drawing.Imaging;
using System.Linq;
using System.Text;
using System.Web;
using System.Web.Mvc;
using Benchmark.Core;
using BenchmarkWeb.Models;
using BenchmarkWeb.Security;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Extensions;
using Benchmark.Business;
using BenchmarkWeb.Application;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    public class PrintController : Controller
    {
        #region [ Init ]

        /// <summary>
        /// These injected services are used only by CheckQueryAccess; LoadDocument gets its own
        /// services from DataAccess.
        /// </summary>
        private Benchmark.Business.CourtCase _courtCaseService;
        private Benchmark.Business.Query _queryService;
        private Benchmark.Business.Report _reportService;

        /// <summary>
        /// Initializes a new instance of the <see cref="PrintController" /> class.
        /// </summary>
        /// <param name="courtCaseService">The court case service.</param>
        /// <param name="reportService">The reports service.</param>
        /// <param name="queryService">The query service.</param>
        public PrintController(Benchmark.Business.CourtCase courtCaseService, Benchmark.Business.Report reportService, Benchmark.Business.Query queryService)
        {
            _courtCaseService = courtCaseService;
            _reportService = reportService;
            _queryService = queryService;
        }

        #endregion

        #region [ Methods ]

        /// <summary>
        /// Loads the Print Document web page
        /// </summary>
        /// <param name="queryID">The query ID</param>
        /// <param name="caseID">The case ID</param>
        /// <param name="param">The report parameters (if any)</param>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult Print(int queryID, int caseID, string param, string judgesignaturecondition = "skip", string finalizecondition = "skip")
        {
            // The raw condition strings are handed to PrintPage unchanged, defaulting to "skip"
            // when the form omits them.
            ViewData["param"] = param;
            ViewData["judgesignaturecondition"] = judgesignaturecondition;
            ViewData["finalizecondition"] = finalizecondition;

            QueryFields queryFields = new QueryFields();

            // An access failure does not stop rendering; it only sets the errmsg entry that the
            // view receives.
            CheckQueryAccess(queryID, caseID, ref queryFields);

            return View("PrintPage");
        }


        /// <summary>
        /// Gets the fields requiring input prior to printing a report.
        /// </summary>
        /// <param name="queryID">The query ID</param>
        /// <param name="caseID">The case ID</param>
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult PrintFieldsDialogBox(int queryID, int caseID)
        {
            QueryFields queryFields = new QueryFields();
            CheckQueryAccess(queryID, caseID, ref queryFields);    
    
            // The model is the input field set that GetQueryFieldsForReport returned for this
            // query.
            return PartialView(queryFields);
        }

        /// <summary>
        /// Loads the a PDF document into an Image Viewer web page.
        /// </summary>
        /// <param name="queryid">The query id</param>
        /// <param name="caseid">The case id</param>
        /// <param name="param">The report parameters (if any)</param>
        /// <param name="signature">The judge signature condition</param>
        /// <param name="finalize">The finalize condition</param>
        public ActionResult LoadDocument(int queryid, int caseid, string param, string signature, string finalize)
        {
            // param arrives URL-encoded and must be decoded before IsValidHtmlReportFields parses
            // it into field values.
            param = HttpUtility.UrlDecode(param);

            //check all data if they are valid or not
            var text = new StringBuilder();

            // ******************************************************************
            // Validate query parameters
            // ******************************************************************
            var caseService = DataAccess.GetCourtCaseService();
            var queryService = DataAccess.GetQueryService();
            var reportService = DataAccess.GetReportService();

            Benchmark.Core.CourtCase ccase;
            Benchmark.Core.Query query;
            // The access check sits in an else branch because query is only usable when the lookup
            // succeeded.
            if (!SilverlightService.IsValidQuery(queryService, queryid, out query))
            {
                text.AppendLine(string.Format("Query id {0} is invalid.", queryid));
            }
            else if(!Current.User.CanAccess(query.AccessRightName))
            {
                text.AppendLine(string.Format("Access denied for query id {0} and party id {1}.", queryid, caseid));
            }

            // Same pattern for the case: access is checked only once the case id resolved to a
            // case.
            if (!SilverlightService.IsValidCase(caseService, caseid, out ccase))
            {
                text.AppendLine(string.Format("Case id {0} is invalid.", caseid));
            }
            else if (!caseService.CanAccessCase(ccase))
            {
                text.AppendLine(string.Format("Access denied for case id {0} and party id {1}.", caseid, Current.User.PartyId));
            }

            Proxies.QueryFieldValue[] values;
            if (!SilverlightService.IsValidHtmlReportFields(param, out values))
            {
                text.AppendLine(string.Format("Report parameters ({0}) are invalid.", param));
            }

            // Starts at Skip and parses case-insensitively, so "skip" maps to Skip. A null or
            // unknown name throws, the exception is swallowed, and valid stays false.
            Proxies.JudgeSignatureCondition judgeCondition = Proxies.JudgeSignatureCondition.Skip;
            bool valid = false;
            try
            {
                judgeCondition = (Proxies.JudgeSignatureCondition)Enum.Parse(typeof(Proxies.JudgeSignatureCondition), signature, true);
                valid = true;
            }
            catch { } // throw out exceptions
            if (!valid) text.AppendLine(string.Format("Invalid judge signature condition " + signature));

            // Same parsing for the finalize condition, starting from Default.
            Proxies.FinalizeCondition finalizeCondition = Proxies.FinalizeCondition.Default;
            valid = false;
            try
            {
                finalizeCondition = (Proxies.FinalizeCondition)Enum.Parse(typeof(Proxies.FinalizeCondition), finalize, true);
                valid = true;
            }
            catch { } // throw out exceptions
            if (!valid) text.AppendLine(string.Format("Invalid finalize condition " + finalize));

            // ******************************************************************
            // Report production.  Send back error on any failure.
            // ******************************************************************
            var error = text.ToString();
            // Every check runs before this point, so the message lists all failures together. For
            // example, a bad query id and a bad case id produce two lines.
            if (error != "")
            {
                // The error text is rendered into a PDF so the viewer still receives a document
                // instead of an HTTP error.
                return new ImageResult {Bytes = SilverlightService.GeneratePDF(error).GetData(), PDF = true, ImageFormat = ImageFormat.Png};
            }

            // The report service reports failure through this ref parameter rather than by
            // throwing.
            Proxies.ReportException returnException = null;
            // Reached only when all parameters validated, so values holds the parsed report
            // fields.
            var returnBytes = reportService.RunReport(queryid, caseid, values.ToList(),
                judgeCondition,
                finalizeCondition,
                Benchmark.Business.Report.ReportFormat.PortableDocFormat,
                ref returnException);
                
            if(returnException != null)
            {
                // Only a generic message is shown; the exception details are not included in the
                // returned document.
                return new ImageResult { Bytes = SilverlightService.GeneratePDF("An error occurred while generating this document.  For security reasons the error is not displayed here but has been already logged to help us troubleshoot the problem.").GetData(), PDF = true, ImageFormat = ImageFormat.Png };
            }

            return new ImageResult { Bytes = returnBytes, PDF = true, ImageFormat = ImageFormat.Png };
        }

        /// <summary>
        /// Verifies that the user has access to the query and case requested.
        /// </summary>
        /// <param name="queryID">The query ID</param>
        /// <param name="caseID">The case ID</param>
        private void CheckQueryAccess(int queryID, int caseID, ref QueryFields qf)
        {
            // Only the case header is loaded, which is enough for the access check.
            Benchmark.Core.CourtCase cc = _courtCaseService.LoadCase(caseID, Benchmark.Core.Enums.CaseDetailsTab.Header);
            Benchmark.Core.Query     q  = _queryService.GetQuery(queryID);
            qf = _reportService.GetQueryFieldsForReport(queryID);

            bool caseAccess  = _courtCaseService.CanAccessCase(cc);
            // A query with an empty or whitespace access right name is open to everyone; otherwise
            // the current user must hold that right.
            bool queryAccess = string.IsNullOrWhiteSpace(q.AccessRightName) || BenchmarkWeb.Application.Current.User.CanAccess(q.AccessRightName);

            ViewData["caseid"]   = caseID.ToString();
            ViewData["queryid"]  = queryID.ToString();
            ViewData["querydesc"] = q.Description;
            // errmsg is reset and then built up, so denial of both gives "Case Access Denied.
            // Query Access Denied."
            ViewData["errmsg"]   = "";
            if (!caseAccess) ViewData["errmsg"]  = "Case Access Denied. ";
            if (!queryAccess) ViewData["errmsg"] += "Query Access Denied.";
        }

        #endregion
    }
}

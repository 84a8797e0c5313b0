/*
 * Lists the reports available to the current party and runs a single report. RunReport splits a
 * comma-separated parameter string into an argument array and returns the report service's output
 * as a PDF.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using Benchmark.Core.Enums;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    public class ReportsController : Controller
    {
		private Benchmark.Business.Report _reportService;

		public ReportsController(Benchmark.Business.Report reportsService)
		{
			_reportService = reportsService;
		}
		
        public ActionResult Index()
        {
            return View(_reportService.GetWebReportsForParty());
        }

        public ActionResult RunReport(int queryId, string param)
        {
            List<string> list = new List<string>();
            // A null or empty param gives an empty argument array. Otherwise every comma splits,
            // so "a,,b" yields three arguments, the middle one empty.
            if(param != null && param.Length > 0)
            {
                foreach (string p in param.Split(",".ToCharArray()))
                {
                    list.Add(p);
                }
            }

            byte[] document = null;
            // Arguments are passed in their original order, exactly as they appeared in param.
            document = _reportService.RunReport(queryId, list.ToArray());
            
            return new PDFResult {Document = document, Title = "Report Viewer"};
        }
    }
}

/*
 * Reduced copy of a RecentCase for JSON, plus an HTML link to the case's details page.
 */
using System;
using System.Web;
using Benchmark.Core;

namespace BenchmarkWeb.Models.Json
{
    public class JsonRecentCase
    {
        /// <summary>
        /// A null recentCase throws when its first member is read.
        /// </summary>
        public JsonRecentCase(RecentCase recentCase)
        {
            CaseId = recentCase.CaseId;
            CaseNumber = recentCase.CaseNumber;
            CaseStyle = recentCase.CaseStyle;
        }

        public int CaseId { get; set; }
        public string CaseNumber { get; set; }
        public string CaseStyle { get; set; }

        public string ToHTML()
        {
            // The case style and number are HTML-encoded, and the id is an int so needs no
            // encoding. CaseId 7 gives href 'CourtCase/Details/7', a relative path resolved
            // against the current page.
            return String.Format("<a href='CourtCase/Details/{0}' Title='{1}'>{2}</a>", CaseId.ToString(), HttpUtility.HtmlEncode(CaseStyle), HttpUtility.HtmlEncode(CaseNumber));
        }
    }
}

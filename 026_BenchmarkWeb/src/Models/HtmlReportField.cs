/*
 * Links an HTML element id and type to the report field value it shows.
 */
using Proxies;

namespace BenchmarkWeb.Models
{
    public class HtmlReportField
    {
        public string HtmlElementID { get; set; }
        public string HtmlElementType { get; set; }
        public QueryFieldValue ReportField { get; set; }
    }
}

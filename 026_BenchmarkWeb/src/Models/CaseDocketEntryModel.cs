/*
 * Flat row of one docket entry: ids, date and text as preformatted strings, plus highlight flag
 * and color.
 */
namespace BenchmarkWeb.Models
{
    public class CaseDocketEntryModel
    {
        public int CaseDocketId { get; set; }
        public string DocketDate {get;set;}
        public string DocketText {get;set;}
        public string CaseNumber {get;set;}
        public string Description { get; set; }
        public bool Highlight { get; set; }
        public string HighlightColor { get; set; }
    }
}

/*
 * Locates one page image by case, docket entry, document and page sequence, with the search word
 * id and phrase to highlight on it.
 */
using System.Web;

namespace BenchmarkWeb.Models
{
    public class WordHighlightingImageViewModel
    {
        public int CaseId { get; set; }
        public int CaseDocketId { get; set; }
        public int DocumentId { get; set; }
        public int PageSequence { get; set; }
        public string SearchWordId { get; set; }
        public string SearchPhrase { get; set; }
    }
}

/*
 * Data for the document image viewer: the docket entry, the document, the current page, the page
 * count and case text.
 */
using System;
using System.Web;

namespace BenchmarkWeb.Models
{
    public class ImageViewerViewModel
    {
        public DateTime DocketDate { get; set; }
        public string DocketText { get; set; }
        public int DocumentId { get; set; }
        public int CaseDocketId { get; set; }
        public int MyPageNumber { get; set; }
        public int TotalPages { get; set; }
        public string CaseInfo { get; set; }
        public int Sequence { get; set; }
    }
}

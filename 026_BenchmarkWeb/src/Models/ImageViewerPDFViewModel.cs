/*
 * View data for one docket document page in the viewer. It holds the docket object with its date,
 * text and digest, the document, docket and case ids, and the page position against a total page
 * count. It also carries a sequence, a page index and a flag deciding whether the image is shown.
 */
using Benchmark.Core;
using System;

namespace BenchmarkWeb.Models
{
    public class ImageViewerPDFViewModel
    {
        public CourtCaseDocket courCaseDocket { get; set; }
        public DateTime DocketDate { get; set; }
        public string DocketText { get; set; }
        public string DocketDigest { get; set; }
        public int DocumentId { get; set; }
        public int CaseDocketId { get; set; }
        public int CaseId { get; set; }
        public int MyPageNumber { get; set; }
        public int TotalPages { get; set; }
        public string CaseInfo { get; set; }
        public int Sequence { get; set; }
        public bool ShowImage { get; set; }
        public int pageIndex { get; set; }
    }
}

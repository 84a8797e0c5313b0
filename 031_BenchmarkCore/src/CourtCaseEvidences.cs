/*
 * Collection of evidence items with two uppercase extension sets: ViewableTypes, and PDFTypes, the
 * subset without PDF, DOC and DOCX that DownloadExtension reports as PDF. Both sets compare
 * case-sensitively, so lookups need uppercase input.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
	[CollectionDataContract]
    public partial class CourtCaseEvidences : BaseItemCollection<CourtCaseEvidence>
    {
        public CourtCaseEvidences() { }
        public CourtCaseEvidences(IEnumerable<CourtCaseEvidence> items) : base(items) { }

        public static readonly HashSet<string> ViewableTypes = new HashSet<string> {
            "TIFF", "TIF", "JPEG", "JPG", "BMP", "PNG", "PDF", "DOC", "DOCX" };

        public static readonly HashSet<string> PDFTypes = new HashSet<string> {
            "TIFF", "TIF", "JPEG", "JPG", "BMP", "PNG"};

	}
}

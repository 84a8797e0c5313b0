/*
 * PDFRequest tracks one PDF job for a case docket: progress, cancel, redaction and receipt flags.
 * PDFRequests is a plain Dictionary keyed by string.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;

namespace BenchmarkWeb.Models
{
    public class PDFRequest
    {
        public int CaseDocketId { get; set; }
        public int Progress { get; set; }
        public bool Cancel { get; set; }
        public bool Redacted { get; set; }
        public bool ShowReceipt { get; set; }
    }

    public class PDFRequests : Dictionary<string, PDFRequest> { }
}

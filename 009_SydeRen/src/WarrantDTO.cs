/*
 * Holds one warrant's number, type, issue date, judge and release option; strings start null.
 */
using System;

namespace SydeRen
{
    public class WarrantDTO
    {
        public string WarrantNumber { get; set; }
        public string WarrantType { get; set; }
        public DateTime IssueDate { get; set; }
        public string IssuingJudge { get; set; }
        public string ReleaseOption { get; set; }
    }
}

/*
 * Pairs a case id with its case number and info text.
 */
namespace BenchmarkWeb.Models
{
    public class CaseEntryModel
    {
        public int CaseId { get; set; }
        public string CaseInfo { get; set; }
        public string CaseNumber { get; set; }
    }
}

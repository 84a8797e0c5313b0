/*
 * Identifies one event within one case by two integer ids.
 */
namespace BenchmarkWeb.Models
{
    public class CurrentRecentCaseEvent
    {
        public int CaseId { get; set; }
        public int EventId { get; set; }
    }
}

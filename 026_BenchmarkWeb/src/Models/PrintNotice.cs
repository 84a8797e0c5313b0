/*
 * Identifies one event within one case by case id and event id.
 */
namespace BenchmarkWeb.Models
{
    public class PrintNotice
    {
        public int CaseId { get; set; }
        public int EventId { get; set; }
    }
}

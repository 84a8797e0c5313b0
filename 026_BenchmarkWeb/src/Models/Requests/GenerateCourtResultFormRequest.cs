/*
 * Request naming a court result id and the cases to build the form for, as one string.
 */
namespace BenchmarkWeb.Models.Requests
{
    public class GenerateCourtResultFormRequest
    {
        public int courtTypeCourtResultId { get; set; }
        public string caseIds { get; set; }
    }
}

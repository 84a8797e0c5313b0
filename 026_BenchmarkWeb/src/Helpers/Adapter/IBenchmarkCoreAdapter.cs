/*
 * Declares lookups for a court case and a case docket, each by id.
 */
using Benchmark.Core;

namespace BenchmarkWeb.Helpers.Adapter
{
    public interface IBenchmarkCoreAdapter
    {
        CourtCase GetCourtCase(int caseId);

        CourtCaseDocket LoadCaseDocket(int id);
    }
}

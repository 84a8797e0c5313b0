/*
 * Declares one lookup returning the documents of a case docket by id.
 */
using Benchmark.Core;

namespace BenchmarkWeb.Helpers.Adapter
{
    public interface IBenchmarkBusinessAdapter
    {
        CaseDocketDocuments GetCaseDocketDocuments(int caseDocketId);
    }
}

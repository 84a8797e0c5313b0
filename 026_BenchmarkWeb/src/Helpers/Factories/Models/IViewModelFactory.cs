/*
 * Declares builders for the view model of a search over several cases, taken from a list of case
 * ids, and for its results, taken from a document set.
 */
using Benchmark.Core;
using System.Collections.Generic;

namespace BenchmarkWeb.Helpers.Factories.Models
{
    public interface IViewModelFactory
    {
        BenchmarkWeb.Models.SearchMultipleCasesViewModel CreateSearchMultipleCases(List<int> caseList);

        BenchmarkWeb.Models.SearchMultipleCasesResultsViewModel CreateSearchMultipleCasesResults(NitrousDocuments nitrosDocuments);
    }
}

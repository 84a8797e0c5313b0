/*
 * Implements IBenchmarkBusinessAdapter by passing the docket id straight to the injected
 * CaseDocket service to fetch that docket's documents.
 */
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Helpers.Factories;

namespace BenchmarkWeb.Helpers.Adapter
{
  public class BenchmarkBusinessAdapter : IBenchmarkBusinessAdapter
  {
    private readonly CaseDocket _caseDocketService;

    public BenchmarkBusinessAdapter(CaseDocket caseDocketService)
    {
      _caseDocketService = caseDocketService;
    }

    public CaseDocketDocuments GetCaseDocketDocuments(int caseDocketId)
    {
      return _caseDocketService.GetCaseDocketDocuments(caseDocketId);
    }
  }
}

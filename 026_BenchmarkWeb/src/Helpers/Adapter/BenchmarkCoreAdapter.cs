/*
 * Gives the view-model factory case and docket loading behind IBenchmarkCoreAdapter. Dockets come
 * from the injected CaseDocket service, while court cases come from a service fetched from
 * Application.DataAccess on every call.
 */
using Benchmark.Business;
using Benchmark.Core;
using Benchmark.Core.Enums;

namespace BenchmarkWeb.Helpers.Adapter
{
	public class BenchmarkCoreAdapter : IBenchmarkCoreAdapter
  {
		private readonly CaseDocket _caseDocketService;

		public BenchmarkCoreAdapter(CaseDocket caseDocketService)
		{
      _caseDocketService = caseDocketService;
		}

		public Benchmark.Core.CourtCase GetCourtCase(int caseId)
    {
      return getBusinessCourtCase().LoadCase(caseId, CaseDetailsTab.Parties);
    }

    public CourtCaseDocket LoadCaseDocket(int id)
    {
      return _caseDocketService.LoadCaseDocket(id, true, false, false, false, 0);
    }

    private Benchmark.Business.CourtCase getBusinessCourtCase()
    {
      return Application.DataAccess.GetCourtCaseService();
    }
	}

}

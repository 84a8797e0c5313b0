/*
 * Contract that returns the case lists belonging to one party id.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface ICaseList : IDAL
	{
		CaseLists GetCaseLists(int partyId);
	}
}

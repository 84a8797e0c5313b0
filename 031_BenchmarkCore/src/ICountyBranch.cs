/*
 * Contract with one parameterless call that returns every county branch.
 */
namespace Benchmark.Core
{
	public interface ICountyBranch : IDAL
	{
		CountyBranches GetCountyBranches();
	}
}

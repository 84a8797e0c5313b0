/*
 * Contract that returns the web reports available to one party id.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface IReport : IDAL
	{
		Reports GetWebReportsForParty(int partyId);
	}
}

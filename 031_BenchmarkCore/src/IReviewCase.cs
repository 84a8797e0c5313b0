/*
 * Contract to list a party's review cases and to insert or update the review state of one party
 * and case pair.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface IReviewCase : IDAL
	{
		ReviewCases GetForParty(int partyid);
		int InsertOrUpdate(int partyid, int caseid, int reviewState);
	}
}

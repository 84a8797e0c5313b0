/*
 * Contract for a user's pending documents and their count, and for a party's recent activity
 * documents.
 */
namespace Benchmark.Core
{
	public interface IRecentActivity : IDAL
	{
		int GetPendingCount(int userId);

		PendingDocuments GetPendingDocuments(int userId);

		RecentActivityDocuments GetRecentActivityDocuments(int partyId);
	}
}

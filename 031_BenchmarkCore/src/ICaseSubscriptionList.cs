/*
 * Contract for listing one user's case subscriptions and unsubscribing that user from a case by
 * case id and party id.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface ICaseSubscriptionList : IDAL
	{
		CaseSearchResults GetCaseSubscriptionListForUser(int partyId);
		void UnsubscribeForUser(int caseId, int partyId);
		SearchCases CaseUnsubscribeListForUser(int partyId);
	}
}

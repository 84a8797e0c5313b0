/*
 * Data-access contract for requesting, tracking and cancelling case storage items between parties.
 * It also supplies the location, priority and requestor lookups that a request needs.
 */
using Benchmark.Core.Entities;
using System.Collections.Generic;

namespace Benchmark.Core
{
	public interface ICaseFileRequest : IDAL
	{
		/// <summary>
		/// errMsg is passed by ref, so the call can hand back a message alongside its bool result.
		/// SubmitRequest uses the same pattern.
		/// </summary>
		bool DeleteRequest(int storageItemID, int requestToPartyID, ref string errMsg);
		CourtCaseItemCheckouts GetCaseItemCheckoutsByParty(int partyId);
		CourtCaseItemCheckouts GetCaseItemCheckouts(int storageId);
		CourtCaseStorageItem GetCaseStorageItem(int storageItemID);
		CourtCaseStorageItems GetPendingCaseStorageItems(int partyId);
		CourtCaseStorageItems GetCaseStorageItems(int caseId, int partyId);
		/// <summary>
		/// Unlike GetCaseStorageItems, this method takes the case argument as a string, not an int.
		/// </summary>
		CourtCaseStorageItems GetCasesStorageItems(string caseId, int partyId);
		Dictionary<int, string> GetLocations();
		Dictionary<int, string> GetPriorities();
		Parties GetRequestors(int storageItemTypeID, int partyId);
		bool IsStorageItemRequestedToParty(int storageItemId, int partyId);

		bool SubmitRequest(int storageItemID, int requestMadeByPartyID, int requestToPartyID, string requestToLocation,
			short requestPriority, bool loosePapers, string notes, ref string errMsg);
	}
}

/*
 * Reads and changes one party's case subscriptions through stored procedures: two readers map each
 * result row into a typed collection, and a third call removes one case for a party. Each method
 * opens its own command and reader inside using blocks, so both are disposed before it returns.
 * The class keeps no fields of its own, so calls need no particular order.
 */
using System.Data.Common;
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
    public class dalCaseSubscriptionList : baseDal, ICaseSubscriptionList
    {
        public dalCaseSubscriptionList(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        {
        }

        /// <summary>
        /// Uses a different procedure and item type (SearchCase) from
        /// GetCaseSubscriptionListForUser below, so the two lists are not interchangeable.
        /// </summary>
        public SearchCases CaseUnsubscribeListForUser(int partyId)
        {
            var results = new SearchCases();
            using (var cmd = NewCommand("Web_GetCaseUnsubscribeListForUser"))
            {
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                using (var rs = cmd.ExecuteReader())
                {
                    results = Utl.ReaderToCoreObjectCollection<SearchCases, SearchCase>(rs, true);
                }
            }

            return results;
        }

        public CaseSearchResults GetCaseSubscriptionListForUser(int partyId)
        {
            var results = new CaseSearchResults();
            using (var cmd = NewCommand("Web_GetCaseSubscribedList"))
            {
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                using (var rs = cmd.ExecuteReader())
                {
                    results = Utl.ReaderToCoreObjectCollection<CaseSearchResults, CaseSearchResult>(rs, true);
                }
            }

            return results;
        }

        public void UnsubscribeForUser(int caseId, int partyId)
        {
            using (var cmd = NewCommand("Web_CaseSubscriptionUnsubscribeForParty"))
            {
                cmd.NewParameter.Int32Parameter("@CaseID", caseId);
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                // Nothing is read back, so the caller cannot tell from this method whether a row
                // was removed.
                cmd.ExecuteNonQuery();
            }
        }
    }
}

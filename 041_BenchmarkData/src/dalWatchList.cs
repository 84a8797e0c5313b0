/*
 * Adds, lists and removes cases on a party's watch list, each through one stored procedure keyed
 * by case and party IDs. Every method disposes its command and reader through using blocks, and
 * the class keeps no fields, so calls may come in any order.
 */
using System.Data.Common;
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
    public class dalWatchList : baseDal, IWatchList
    {
        public dalWatchList(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        {
        }

        /// <summary>
        /// Add a case to a user's watch list
        /// </summary>
        public int AddWatchListCaseForUser(int caseId, int partyId)
        {
            using (var cmd = NewCommand("Web_AddWatchListCaseForParty"))
            {
                cmd.NewParameter.Int32Parameter("@CaseID", caseId);
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                // The procedure's scalar result is returned as an int straight to the caller.
                return cmd.ExecuteScalarInt();
            }
        }

        /// <summary>
        /// Only partyId is sent to the procedure; rows are mapped into CaseSearchResult items, the
        /// same item type the case subscription list uses.
        /// </summary>
        public CaseSearchResults GetWatchListForUser(bool loadData, int partyId)
        {
            var results = new CaseSearchResults();
            using (var cmd = NewCommand("Web_GetWatchListForParty"))
            {
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                    using (var rs = cmd.ExecuteReader())
                    {
                        results = Utl.ReaderToCoreObjectCollection<CaseSearchResults, CaseSearchResult>(rs, true);
                }
            }

            return results;
        }

        public void RemoveWatchListCaseForUser(int caseId, int partyId)
        {
            using (var cmd = NewCommand("Web_RemoveWatchListCaseForParty"))
            {
                cmd.NewParameter.Int32Parameter("@CaseID", caseId);
                cmd.NewParameter.Int32Parameter("@PartyID", partyId);
                cmd.ExecuteNonQuery();
            }
        }
    }
}

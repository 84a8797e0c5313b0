/*
 * Gives the signed-in user watch-list operations. Each method passes the injected repository
 * collection and a lambda to BaseBussinessHelper.Execute, and supplies User.PartyId itself.
 */
using Benchmark.Core;
using System.Collections.Generic;

namespace Benchmark.Business
{
    public class WatchList : BaseBusiness
    {
        private IEnumerable<IWatchList> _watchListRepository;

        public WatchList(ConnectionInfo connection, IUser user, IEnumerable<IWatchList> repository, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _watchListRepository = repository;
        }

        /// <summary>
        /// loadData defaults to false and is forwarded unchanged as the first repository argument.
        /// </summary>
        public CaseSearchResults GetWatchListForCurrentUser(bool loadData = false)
        {
            return BaseBussinessHelper.Execute(_watchListRepository, x => x.GetWatchListForUser(loadData, User.PartyId));
        }

        public void RemoveWatchListCaseForCurrentUser(int caseId)
        {
            BaseBussinessHelper.Execute(_watchListRepository, x => x.RemoveWatchListCaseForUser(caseId, User.PartyId));
        }

        /// <summary>
        /// Returns the int result of the repository's add call unchanged.
        /// </summary>
        public int AddWatchListCaseForCurrentUser(int caseId)
        {
            return BaseBussinessHelper.Execute(_watchListRepository, x => x.AddWatchListCaseForUser(caseId, User.PartyId));
        }
    }
}

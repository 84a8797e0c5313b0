/*
 * Exposes case-subscription operations for the signed-in user. Each method hands the injected
 * repository collection and a lambda to BaseBussinessHelper.Execute, and fills in User.PartyId
 * itself, so callers never pass a party id.
 */
using Benchmark.Core;
using System.Collections.Generic;

namespace Benchmark.Business
{
    public class CaseSubscriptionList : BaseBusiness
    {
        private IEnumerable<ICaseSubscriptionList> _caseSubscriptionListRepository;

        public CaseSubscriptionList(ConnectionInfo connection, IUser user, IEnumerable<ICaseSubscriptionList> repository, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
            _caseSubscriptionListRepository = repository;
        }

        public CaseSearchResults GetCaseSubscriptionListForCurrentUser()
        {
            // Unlike Nitrous, this class wraps the call in no log entry and no try/catch; the
            // repository result is returned as is.
            return BaseBussinessHelper.Execute(_caseSubscriptionListRepository, x => x.GetCaseSubscriptionListForUser(User.PartyId));
        }

        public void UnsubscribeForCurrentUser(int caseId)
        {
            BaseBussinessHelper.Execute(_caseSubscriptionListRepository, x => x.UnsubscribeForUser(caseId, User.PartyId));
        }

        public SearchCases CaseUnsubscribeListForCurrentUser()
        {
            return BaseBussinessHelper.Execute(_caseSubscriptionListRepository, x => x.CaseUnsubscribeListForUser(User.PartyId));
        }
    }
}

/*
 * Reads and writes case review state for the current user's party. Each call goes through
 * BaseBussinessHelper.Execute to the injected IReviewCase collection with User.PartyId supplied.
 */
using Benchmark.Core;
using System.Collections.Generic;

namespace Benchmark.Business
{
    public class ReviewCaseInfo : BaseBusiness
    {
        private IEnumerable<IReviewCase> _reviewCaseRep;

        public ReviewCaseInfo(ConnectionInfo connection, IUser user, IEnumerable<IReviewCase> reviewCaseRep, IEnumerable<ILog> log, ISetting settings, ICache cache) :
            base(connection, user, log, settings, cache)
        {
            _reviewCaseRep = reviewCaseRep;
        }

        public ReviewCases GetForParty()
        {
            return BaseBussinessHelper.Execute<IReviewCase, ReviewCases>(_reviewCaseRep, x => x.GetForParty(User.PartyId));
        }

        public int InsertOrUpdate (int caseid,  int reviewState)
        {
            // Returns the int that the repository's InsertOrUpdate produces for this party, case
            // and review state.
            return BaseBussinessHelper.Execute<IReviewCase, int>(_reviewCaseRep, x => x.InsertOrUpdate(User.PartyId, caseid, reviewState));
        }
    }
}

/*
 * Builds a party's review-case list: the rows come from the wrapped dalReviewCase, and each row is
 * then given its case number and case style from the service.
 */
using Benchmark.Core;
using Benchmark.Core.Attributes;
using Clerk.CaseManagement.CCIS.Contracts;
using Clerk.CaseManagement.CCIS.Contracts.Model.Reply;
using System;

namespace Benchmark.Data.CalsaVex
{
    public class SeventhReviewCase : baseSeventh, IReviewCase, IDAL
    {
        /// <summary>
        /// This injected data layer supplies the review rows.
        /// </summary>
        private dalReviewCase _internal;
        #region Constructor
        public SeventhReviewCase(Benchmark.Core.ConnectionInfo con, IUser user, dalReviewCase reviewCase, ICache cache, ISession session, ISetting settings)
            : base(user, con, cache, session, settings)
        {
            this._internal = reviewCase;
        }
        #endregion
        /// <summary>
        /// Makes one GetCase call per row, sending the row's CaseId as a full case number string.
        /// The rows are changed in place, and the same collection is returned.
        /// </summary>
        public ReviewCases GetForParty(int partyid)
        {
            var rvs= this._internal.GetForParty(partyid);
            foreach(var rv in rvs)
            {
                CaseMasterReply reply =  Service.GetCase(this.Role, CaseIdentifierType.FullCaseNumber, rv.CaseId.ToString());
                // A case the service cannot return leaves that row's case details unset.
                if (reply == null || reply.Result == null)
                    continue;
                rv.CaseNumber = reply.Result.LocalCaseNumber;
                rv.CaseStyle = reply.Result.CaseStyle;
            }
            return rvs;
        }

        [IgnoreDALMethod]
        public int InsertOrUpdate(int partyid, int caseid, int reviewState)
        {
            throw new NotImplementedException();
        }
        ICache IDAL.Cache
        {
            get { return this.Cache; }
        }
    }
}

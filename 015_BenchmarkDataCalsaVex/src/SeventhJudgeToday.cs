/*
 * Lists a judge's in-court documents for a given date, or those flagged for follow-up. It reads
 * them through the injected dalJudgeToday and then sets each document's case number from the
 * internal case service.
 */
using System;
// using System.Ccis.ChannelAdapter.Search.Wrapper.ClientServices; (declared nowhere in the suite)
using Benchmark.Core;
using Benchmark.Core.Attributes;

// ReSharper disable CheckNamespace

namespace Benchmark.Data.CalsaVex
{
    public class SeventhJudgeToday : baseSeventh, IJudgeToday
    {
        private dalJudgeToday _judgeTodayRep;

        public SeventhJudgeToday(IUser user, ConnectionInfo connection, ICache cache, ISession session,
            dalJudgeToday judgeTodayRep, ISetting settings) :
            base(user, connection, cache, session, settings)
        {
            _judgeTodayRep = judgeTodayRep;
        }

        /// <summary>
        /// Makes one case lookup per document with no caching, so several documents of the same
        /// case each trigger their own GetCaseInternal call.
        /// </summary>
        public InCourtDocuments GetTodayDocumentsInCourt(DateTime date, int partyId)
        {
            var documents = _judgeTodayRep.GetTodayDocumentsInCourt(date, partyId);
            foreach (var item in documents)
            {
                // Only CaseNumber is copied; the rest of the loaded case is not kept.
                CourtCase c = InternalService.Case.GetCaseInternal(item.CaseID, null, null, false, false, false);
                item.CaseNumber = c.CaseNumber;
            }

            return documents;
        }

        [IgnoreDALMethod]
        public PackageDocuments GetTodayDocumentsPackage(DateTime date, int partyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Applies the same per-document case-number fill as GetTodayDocumentsInCourt to the
        /// follow-up list.
        /// </summary>
        public InCourtDocuments GetFollowUpDocumentsInCourt(int partyId)
        {
            var documents = _judgeTodayRep.GetFollowUpDocumentsInCourt(partyId);
            foreach (var item in documents)
            {
                CourtCase c = InternalService.Case.GetCaseInternal(item.CaseID, null, null, false, false, false);
                item.CaseNumber = c.CaseNumber;
            }

            return documents;
        }

        [IgnoreDALMethod]
        public PackageDocuments GetFollowUpDocumentsPackage(int partyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Explicit IDAL.Cache implementation that returns the base class Cache.
        /// </summary>
        ICache IDAL.Cache => Cache;
    }
}

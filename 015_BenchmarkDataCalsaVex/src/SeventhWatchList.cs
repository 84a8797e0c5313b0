/*
 * Reads a user's watch list through the injected dalWatchList and, when loadData is set, fills
 * each entry's case details from the internal case service.
 */
using System;
using Benchmark.Core;
using Benchmark.Core.Attributes;

// ReSharper disable CheckNamespace

namespace Benchmark.Data.CalsaVex
{
    public class SeventhWatchList : baseSeventh, IWatchList
    {
        private dalWatchList _watchListRep;

        public SeventhWatchList(IUser user, ConnectionInfo connection, ICache cache, ISession session,
            dalWatchList watchListRep,ISetting settings) :
            base(user, connection, cache, session, settings)
        {
            _watchListRep = watchListRep;
        }

        [IgnoreDALMethod]
        public void RemoveWatchListCaseForUser(int caseId, int partyId)
        {
            throw new NotImplementedException();
        }


        /// <summary>
        /// With loadData false the rows come back exactly as the repository returned them. With
        /// true, each row costs one case lookup and gets number, open date, style, court type,
        /// judge and uniform number copied in.
        /// </summary>
        public CaseSearchResults GetWatchListForUser(bool loadData, int partyId)
        {
            var results = _watchListRep.GetWatchListForUser(loadData, partyId);
            if (loadData)
            {
                foreach (var item in results)
                {
                    CourtCase c = InternalService.Case.GetCaseInternal(item.CaseId, null, null, false, false, false);
                    item.CaseNumber = c.CaseNumber;
                    item.CaseOpenDate = c.ClerkFileDate;
                    item.CaseStyle = c.CaseStyle;
                    // DisplayName reuses the case style, so both fields show the same text.
                    item.DisplayName = c.CaseStyle;
                    item.CourtType = c.CourtTypeCode;
                    item.JudgeDisplayName = c.Judge;
                    item.UniformCaseNumber = c.UniformCaseNumber;
                }
            }
            return results;
        }


        [IgnoreDALMethod]
        public int AddWatchListCaseForUser(int caseId, int partyId)
        {
            throw new NotImplementedException();
        }


        /// <summary>
        /// Explicit IDAL.Cache implementation that returns the base class Cache.
        /// </summary>
        ICache IDAL.Cache => Cache;
    }
}

/*
 * Provides court-type presentation settings over the shared base class. GetPresentations returns
 * one entry with both ids set to 0 and charges, dockets, parties and fees all enabled.
 */
using System;
using Benchmark.Core;
using Benchmark.Core.Attributes;

// ReSharper disable CheckNamespace

namespace Benchmark.Data.CalsaVex
{
    public class SeventhCourtType : baseSeventh, ICourtType
    {
        public SeventhCourtType(IUser user, ConnectionInfo connection, ICache cache, ISession session,ISetting settings) :
            base(user, connection, cache, session,settings)
        {
        }

        [IgnoreDALMethod]
        public CourtCaseCourtTypes GetCourtTypes()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// A new collection is built on each call, so a caller can change it without affecting
        /// later calls.
        /// </summary>
        public CourtTypePresentations GetPresentations()
        {
            CourtTypePresentations item = new CourtTypePresentations();
            item.Add(new CourtTypePresentation()
            {
                CourtTypeId = 0,
                CaseTypeId = 0,
                Charges = true,
                Dockets = true,
                Parties = true,
                Fees = true
            });
            return item;
        }

        /// <summary>
        /// Explicit IDAL.Cache implementation that returns the Cache held by the base class.
        /// </summary>
        ICache IDAL.Cache => Cache;
    }
}

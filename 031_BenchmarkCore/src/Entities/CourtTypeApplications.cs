/*
 * A typed collection of CourtTypeApplication items, with an empty constructor and one that hands
 * an initial sequence to the base collection's constructor.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    /// <summary>
    /// Description for CourtTypeApplications.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public class CourtTypeApplications : BaseItemCollection<CourtTypeApplication>
    {
        public CourtTypeApplications() { }

        public CourtTypeApplications(IEnumerable<CourtTypeApplication> applications) : base(applications) { }
    }
}

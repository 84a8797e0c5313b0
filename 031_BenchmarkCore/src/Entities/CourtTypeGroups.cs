/*
 * Serializable collection of CourtTypeGroup items, built empty or copied from a sequence.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [CollectionDataContract]
    public class CourtTypeGroups : BaseItemCollection<CourtTypeGroup>
    {
        public CourtTypeGroups() { }
        public CourtTypeGroups(IEnumerable<CourtTypeGroup> groups) : base(groups) { }
    }
}

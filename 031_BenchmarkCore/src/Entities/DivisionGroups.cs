/*
 * Serializable collection of DivisionGroup items, built empty or copied from a sequence.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [CollectionDataContract]
    public class DivisionGroups : BaseItemCollection<DivisionGroup>
    {
        public DivisionGroups() { }
        public DivisionGroups(IEnumerable<DivisionGroup> groups) : base(groups) { }
    }
}

/*
 * Serializable collection of PartyName records; the second constructor fills the new collection
 * from a sequence through the inherited AddRange.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    public class PartyNames : BaseItemCollection<PartyName>
    {
        public PartyNames()
        {
            
        }

        public PartyNames(IEnumerable<PartyName> names)
        {
            AddRange(names);
        }
    }
}

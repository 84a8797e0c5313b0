/*
 * Serializable collection of PartyAddress records; the second constructor fills the new collection
 * from a sequence through the inherited AddRange.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    public class PartyAddresses : BaseItemCollection<PartyAddress>
    {
        public PartyAddresses() { }

        public PartyAddresses(IEnumerable<PartyAddress> addresses )
        {
            AddRange(addresses);
        }
    }
}

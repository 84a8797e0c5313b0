/*
 * Serializable collection of Party records, declaring Party as a known type for DataContract
 * serialization.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(Party))]
    public class Parties : BaseItemCollection<Party>
    {
        public Parties() { }
    }
}

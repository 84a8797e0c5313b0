/*
 * Holds NitrousRegion items and serializes as a DataContract collection.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(NitrousDocument))]
    public class NitrousRegions : BaseItemCollection<NitrousRegion>
    {
    }
}

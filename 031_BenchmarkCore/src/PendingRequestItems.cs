using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing PendingRequestItem collection.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public class PendingRequestItems : BaseItemCollection<PendingRequestItem>
    {
    }
}

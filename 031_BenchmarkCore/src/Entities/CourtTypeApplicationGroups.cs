using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    /// <summary>
    /// Description for CourtTypeApplicationGroups.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public class CourtTypeApplicationGroups : BaseItemCollection<CourtTypeApplicationGroup>
    {
        
    }
}

using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    /// <summary>
    /// Description for CourtTypeApplicationGroups.
    /// </summary>
    [CollectionDataContract]
    [Serializable]
    public partial class CourtTypeApplicationGroups : BaseItemCollection<CourtTypeApplicationGroup>
    {
        
    }
}

/*
 * Carries a page index and a page count as a WCF data contract, serialized under the names
 * PageIndex and PageCount.
 */
using System.Runtime.Serialization;

namespace Benchmark.DistributedServices.MainModule.DTO
{
    [DataContract(Name = "PagedCriteria", Namespace = "Benchmark.DistributedServices.MainModuleService")]
    public class PagedCriteria
    {
        [DataMember(Name = "PageIndex")]
        public int PageIndex { get; set; }
                
        [DataMember(Name = "PageCount")]
        public int PageCount { get; set; }
    }
}

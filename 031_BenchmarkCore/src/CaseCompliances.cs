using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

namespace Benchmark.Core
{
    /// <summary>
    /// Collection of compliance requirements for the data contract serializer.
    /// </summary>
    [CollectionDataContract]
    [KnownType(typeof(CaseCompliance))]
    public class CaseCompliances : BaseItemCollection<CaseCompliance>
    {
        public CaseCompliances()
        {
        }
    }

}

using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

namespace Benchmark.Core
{
    /// <summary>
    /// Collection of interview records for the data contract serializer.
    /// </summary>
    [CollectionDataContract]
    [KnownType(typeof(CasePSI))]
    public class CasePSIs : BaseItemCollection<CasePSI>
    {
        public CasePSIs()
        {
        }
    }

}

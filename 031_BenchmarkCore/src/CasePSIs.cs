using System.Runtime.Serialization;
using Benchmark.Common;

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

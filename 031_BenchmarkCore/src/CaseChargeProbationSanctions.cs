using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

namespace Benchmark.Core
{
    /// <summary>
    /// Collection of sanctions; KnownType registers CaseChargeProbationSanction for the data
    /// contract serializer.
    /// </summary>
    [CollectionDataContract]
    [KnownType(typeof(CaseChargeProbationSanction))]
    public class CaseChargeProbationSanctions : BaseItemCollection<CaseChargeProbationSanction>
    {
        public CaseChargeProbationSanctions()
        {
        }
    }

}

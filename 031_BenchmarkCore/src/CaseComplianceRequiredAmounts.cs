using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

namespace Benchmark.Core
{
    /// <summary>
    /// Collection of received amounts; KnownType registers the item type for serialization.
    /// </summary>
    [CollectionDataContract]
    [KnownType(typeof(CaseComplianceRequiredAmount))]
    public class CaseComplianceRequiredAmounts : BaseItemCollection<CaseComplianceRequiredAmount>
    {
        public CaseComplianceRequiredAmounts()
        {
        }
    }

}

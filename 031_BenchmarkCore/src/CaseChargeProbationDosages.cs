/*
 * A serializable data-contract collection of CaseChargeProbationDosage items, with KnownType
 * naming the element type for the serializer.
 */
using System;
using System.Runtime.Serialization;
// using Benchmark.Common; (declared nowhere in the suite)

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(CaseChargeProbationDosage))]
    public class CaseChargeProbationDosages : BaseItemCollection<CaseChargeProbationDosage>
    {
        public CaseChargeProbationDosages()
        {
        }
    }

}

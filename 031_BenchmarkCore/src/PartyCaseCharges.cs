/*
 * Serializable collection of PartyCaseCharge items, held by Party.CaseCharges.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [CollectionDataContract]
    public class PartyCaseCharges : BaseItemCollection<PartyCaseCharge>
    {
        public PartyCaseCharges() { }
    }
}

/*
 * DataContract subtype of CourtCaseCharge that adds no members, used as the item type of
 * PartyCaseCharges.
 */
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PartyCaseCharge : CourtCaseCharge
    {
        public PartyCaseCharge()
        {}
    }
}

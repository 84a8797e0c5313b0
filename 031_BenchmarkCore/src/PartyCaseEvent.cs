/*
 * DataContract subtype of CourtCaseEvent that adds no members, the item type of PartyCaseEvents.
 */
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PartyCaseEvent : CourtCaseEvent
    {
        public PartyCaseEvent(){}
    }
}

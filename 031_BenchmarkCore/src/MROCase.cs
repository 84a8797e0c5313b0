/*
 * Data contract for a case record: each property is a [DataMember] auto-property passed through
 * DataContractSerializer as assigned, and TabColor nests a ColorData so the tab color travels as
 * its ARGB integer.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class MROCase
    {
        [DataMember]
        public bool ActiveProcess { get; set; }

        [DataMember]
        public int CaseID { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public string CaseStatus { get; set; }

        [DataMember]
        public string CaseVS { get; set; }

        [DataMember]
        public string Judge { get; set; }

        [DataMember]
        public DateTime LastOpened { get; set; }

        [DataMember]
        public ColorData TabColor { get; set; }
    }
}

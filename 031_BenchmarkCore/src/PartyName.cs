/*
 * Serializable record for one name of a party: display text plus a name-type label, collected by
 * PartyNames.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PartyName : BaseItem<PartyName>
    {
        [DataMember]
        public string DisplayName { get; set; }

        [DataMember]
        public string PartyNameType { get; set; }

        public PartyName() { }
    }
}

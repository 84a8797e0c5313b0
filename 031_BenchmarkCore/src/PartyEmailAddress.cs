/*
 * Holds one party's email address with its type, party type and case links as a data contract, and
 * a list type for sets of them. Unlike most types here it does not derive from BaseItem, and its
 * list declares no known type.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PartyEmailAddress
    {
        [DataMember]
        public int PartyID { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string EmailAddress { get; set; }
        [DataMember]
        public string EmailType { get; set; }
        [DataMember]
        public string PartyType { get; set; }
        [DataMember]
        public bool Case { get; set; }
        [DataMember]
        public DateTime? CreateDate { get; set; }
        [DataMember]
        public int PartyEmailID { get; set; }
        [DataMember]
        public int CaseId { get; set; }
        [DataMember]
        public int CasePartyID { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class PartyEmailAddresses : BaseItemCollection<PartyEmailAddress> { }
}

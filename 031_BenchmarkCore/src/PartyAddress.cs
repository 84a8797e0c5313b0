/*
 * Holds one address of a party as a serializable DataContract record, linked by PartyId, CaseId
 * and CasePartyId and marked by an Active flag. PartyAddresses collects these records.
 * Party.DisplayAddress builds its text from Party's own address fields, not from these records.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PartyAddress : BaseItem<PartyAddress>
    {
        [DataMember]
        public bool Active { get; set; }

        [DataMember]
        public int PartyId { get; set; }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public int CasePartyId { get; set; }

        [DataMember]
        public string Address1 { get; set; }

        [DataMember]
        public string Address2 { get; set; }

        [DataMember]
        public string AddressType { get; set; }
        
        [DataMember]
        public string City { get; set; }

        [DataMember]
        public string Country { get; set; }

        [DataMember]
        public string State { get; set; }

        [DataMember]
        public string Zip { get; set; }

        public PartyAddress()
        {}
    }
}

/*
 * Pairs a party ID with its display name, primary party type and a digest string as a data
 * contract, with a list type for sets of names.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PersonnelName : BaseItem<PersonnelName>
    {
        [DataMember]
        public int PartyID { get; set; }
        [DataMember]
        public string DisplayName { get; set; }
        [DataMember]
        public string PrimaryPartyType { get; set; }
        [DataMember]
        public string digest { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class PersonnelNames : BaseItemCollection<PersonnelName>
    { }
}

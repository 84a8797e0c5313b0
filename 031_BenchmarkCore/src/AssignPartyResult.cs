/*
 * Data contracts for assigning parties: AssignParty holds one party's id, display name and role,
 * AssignParties collects them with a separate integer list, and AssignPartyResult pairs a current
 * party id with such a collection.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class AssignParty : BaseItem<AssignParty>
  {
    [DataMember]
    public int PartyId { get; set; }

    [DataMember]
    public string DisplayName { get; set; }

    [DataMember]
    public string RoleName { get; set; }

    [DataMember]
    public int RoleId { get; set; }
  }

  [Serializable]
  [CollectionDataContract]
  [KnownType(typeof(AssignParty))]
  public class AssignParties : BaseItemCollection<AssignParty>
  {
    public AssignParties()
    {
      Parties = new List<int>();
    }

    public AssignParties(IEnumerable<AssignParty> parties)
      : this()
    {
      // Clears before copying the given parties in, so the collection holds that sequence.
      Clear();
      AddRange(parties);
    }
    
    /// <summary>
    /// A collection data contract serializes only its items, so this list is not written.
    /// </summary>
    public List<int> Parties { get; set; }
  }

  [Serializable]
  [DataContract]
  public class AssignPartyResult : BaseItem<AssignPartyResult>
  {
    [DataMember]
    public int CurrentParty { get; set; }
    
    [DataMember]
    public AssignParties Parties { get; set; }
  }
}

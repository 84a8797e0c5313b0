/*
 * eFileParty gathers what an eFile form holds for one party: the Party and case party type,
 * attorney and on-behalf flags, alias, file number, addresses, phones, a list of strings named
 * Invalid, and form state such as index, added and fromCase. Only members marked DataMember are
 * part of the data contract, so addresses, phones and the rest are not serialized.
 * eFilePartyAddress and eFilePartyPhone are the per-entry types, each with its collection.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
  /// <summary>
  /// Represents a party to be added in eFile.
  /// This is a dto derivation of a Party/CaseParty.
  /// </summary>
  [Serializable]
  [DataContract]
  [KnownType(typeof(Party))]
  [KnownType(typeof(CourtCasePartyType))]
  public class eFileParty : BaseItem<eFileParty>
  {
    /// <summary>
    /// Seeds one blank address and one blank phone so each list starts with an entry, stores i as
    /// index, and stores n, false by default, as New. DataContractSerializer does not call
    /// constructors, so a deserialized instance skips this seeding.
    /// </summary>
    public eFileParty(int i, bool n = false)
    {
      Addresses = new eFilePartyAddresses() { new eFilePartyAddress() };
      Phones = new eFilePartyPhones() { new eFilePartyPhone() };
      index = i;
      New = n;
    }

    [DataMember]
    public bool New { get; set; }

    [DataMember]
    public CourtCasePartyType CasePartyType { get; set; }

    public bool DefendantsAttorney { get; set; }

    [DataMember]
    public Party Party { get; set; }

    public int AttorneyID { get; set; }

    public int PartyID { get; set; }

    [DataMember]
    public bool PlaintiffsAttorney { get; set; }

    [DataMember]
    public bool OnBehalfOf { get; set; }

    [DataMember]
    public bool ShowOnBehalf { get; set; }

    public string Alias { get; set; }

    public string AttorneyFileNumber { get; set; }

    public eFilePartyAddresses Addresses { get; set; }

    public eFilePartyPhones Phones { get; set; }

    public int index { get; set; }

    public bool added { get; set; }

    /// <summary>
    /// The constructor does not set it, so it stays null until assigned.
    /// </summary>
    public List<string> Invalid { get; set; }

    public bool fromCase { get; set; }

    public CourtCasePartyTypes PartyTypes { get; set; }
  }

  [Serializable]
  [DataContract]
  public class eFilePartyAddress : BaseItem<eFilePartyAddress>
  {
    public string Address { get; set; }

    public string Address2 { get; set; }

    public string City { get; set; }

    public string State { get; set; }

    public string Zip { get; set; }

    public eFilePartyAddress() : base()
    {
    }
  }

  [Serializable]
  [CollectionDataContract]
  public class eFilePartyAddresses : BaseItemCollection<eFilePartyAddress>
  {
    public eFilePartyAddresses()
    {
    }
  }

  [Serializable]
  [DataContract]
  public class eFilePartyPhone : BaseItem<eFilePartyPhone>
  {
    public string PhoneNumber { get; set; }
    
    public eFilePartyPhone()
    {
    }
  }

  [Serializable]
  [CollectionDataContract]
  public class eFilePartyPhones : BaseItemCollection<eFilePartyPhone>
  {
    public eFilePartyPhones()
      : base()
    {
    }
  }
}

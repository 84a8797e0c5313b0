/*
 * Data contract for a court staff member, with name parts, display name, party id and type, and
 * classification, plus CourtStaffs as the serializable collection.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class CourtStaff : BaseItem<CourtStaff>
  {
    [DataMember]
    public string DisplayName { get; set; }

    [DataMember]
    public string FirstName { get; set; }

    [DataMember]
    public string LastOrBusinessName { get; set; }

    [DataMember]
    public string MiddleName { get; set; }

    [DataMember]
    public int PartyId { get; set; }

    [DataMember]
    public string PartyType { get; set; }

    /// <summary>
    /// Code has no DataMember attribute, so data contract serialization leaves it out.
    /// </summary>
    public string Code { get; set; }

    [DataMember]
    public string Classification { get; set; }
  }

  [Serializable]
  [CollectionDataContract]
  public class CourtStaffs : BaseItemCollection<CourtStaff>
  {
    public CourtStaffs()
    {
    }

    /// <summary>
    /// Hands the sequence to the base collection constructor.
    /// </summary>
    public CourtStaffs(IEnumerable<CourtStaff> staffs)
      : base(staffs)
    {
    }
  }
}

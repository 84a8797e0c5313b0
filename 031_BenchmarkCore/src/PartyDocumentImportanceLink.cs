/*
 * Data contract linking a party to a document and docket entry at a given page, with display
 * names, a note, a public flag, and Updated and Edit flags, and with its own link id.
 */
using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class PartyDocumentImportanceLink : BaseItem<PartyDocumentImportanceLink>
  {
    [DataMember]
    public int DisplayDocumentName { get; set; }

    [DataMember]
    public string DisplayPartyName { get; set; }

    [DataMember]
    public int DocumentId { get; set; }

    [DataMember]
    public int CaseDocketID { get; set; }

    [DataMember]
    public int Page { get; set; }

    [DataMember]
    public bool IsPublic { get; set; }

    [DataMember]
    public string Note { get; set; }

    [DataMember]
    public int PartyDocumentImportanceLinkId { get; set; }

    [DataMember]
    public int PartyId { get; set; }

    [DataMember]
    public bool Updated { get; set; }

    [DataMember]
    public bool Edit { get; set; }
  }
}

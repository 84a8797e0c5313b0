/*
 * InCourtDocument describes a document in a court workflow for data contract transfer: case and
 * party details, send, service and reject information, finalize and signature state, work queue
 * placement and audits. Status is derived from FinalizeStatus rather than stored. InCourtDocuments
 * is the matching serializable collection and can be built from any sequence.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class InCourtDocument : BaseItem<InCourtDocument>
  {
    [DataMember]
    public string SentBy { get; set; }

    [DataMember]
    public string ActionType { get; set; }

    /// <summary>
    /// Unset DateTime members here, such as this one, hold DateTime.MinValue rather than null.
    /// </summary>
    [DataMember]
    public DateTime ActionTypeDate { get; set; }

    [DataMember]
    public string ActionTypeParty { get; set; }

    [DataMember]
    public int CaseID { get; set; }

    [DataMember]
    public int CommentCount { get; set; }

    [DataMember]
    public string CaseNumber { get; set; }

    [DataMember]
    public string DefendantName { get; set; }

    [DataMember]
    public string AttorneyName { get; set; }

    [DataMember]
    public DateTime CreateDate { get; set; }

    [DataMember]
    public string ServiceSentBy { get; set; }

    [DataMember]
    public DateTime ServiceSentDate { get; set; }

    [DataMember]
    public string Description { get; set; }
    
    [DataMember]
    public int FinalizeStatus { get; set; }

    [DataMember]
    public int QueryID { get; set; }

    [DataMember]
    public int QuerySaveHeaderID { get; set; }

    [DataMember]
    public DateTime RejectDate { get; set; }

    [DataMember]
    public string RejectReason { get; set; }

    [DataMember]
    public bool Signed { get; set; }

    [DataMember]
    public bool Rejected { get; set; }

    /// <summary>
    /// Maps FinalizeStatus 0 to 3 to Not Applicable, Started, Awaiting Finalize and Finalized, so 2
    /// gives Awaiting Finalize, and any other value gives an empty string. The empty setter lets
    /// deserialization assign the member while the text still follows FinalizeStatus.
    /// </summary>
    [DataMember]
    public string Status
    {
      get
      {
        switch (FinalizeStatus)
        {
          case 0: return "Not Applicable";
          case 1: return "Started";
          case 2: return "Awaiting Finalize";
          case 3: return "Finalized";
          default: return "";
        }
      }
      set { }
    }

    /// <summary>
    /// Nullable, so null stays distinct from any date, including DateTime.MinValue.
    /// </summary>
    [DataMember]
    public DateTime? ActionRequiredByDate { get; set; }

    [DataMember]
    public bool? FollowUp { get; set; }

    [DataMember]
    public bool Reviewed { get; set; }

    [DataMember]
    public string SourceTableName { get; set; }

    [DataMember]
    public string DocumentType { get; set; }

    [DataMember]
    public int SourceTableID { get; set; }

    [DataMember]
    public bool HasSignature { get; set; }

    [DataMember]
    public Audits Audits { get; set; }

    [DataMember]
    public int WorkQueueTypeID { get; set; }

    [DataMember]
    public int WorkQueueOrder { get; set; }

    [DataMember]
    public bool PromptEmail { get; set; }

    [DataMember]
    public string WorkQueueTypeDescription { get; set; }

    [DataMember]
    public int LinkDocumentTemplateVersionID { get; set; }

    [DataMember]
    public int LinkType { get; set; }

    [DataMember]
    public bool Edit { get; set; }

    [DataMember]
    public string FilingResponse { get; set; }

    [DataMember]
    public bool Annotation { get; set; }

    /// <summary>
    /// Nullable, so null is available as a third state besides true and false.
    /// </summary>
    [DataMember]
    public bool? Unopposed { get; set; }

    [DataMember]
    public string RequestID { get; set; }
  }

  /// <summary>
  /// Declares InCourtDocument as a known type for the serializer when it resolves collection items.
  /// </summary>
  [Serializable]
  [CollectionDataContract]
  [KnownType(typeof(InCourtDocument))]
  public class InCourtDocuments : BaseItemCollection<InCourtDocument>
  {
    public InCourtDocuments()
    {
    }
    
    /// <summary>
    /// Hands the sequence to the base collection constructor.
    /// </summary>
    public InCourtDocuments(IEnumerable<InCourtDocument> list)
      : base(list)
    {
    }
  }
}

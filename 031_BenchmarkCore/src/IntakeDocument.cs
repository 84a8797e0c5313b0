/*
 * Holds an intake document's clerk and sheriff codes, description, image bytes, page count and
 * update time, with IntakeDocuments as its collection; no property carries DataMember.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
  [Serializable]
  [DataContract]
  public class IntakeDocument : BaseItem<IntakeMugShot>
  {
    public string ClerkDocCode { get; set; }

    public string DocDescription { get; set; }

    public byte[] ImageMultiTiff { get; set; }

    public int IntakeDocumentID { get; set; }

    public DateTime LastUpdated { get; set; }

    public int NumPages { get; set; }

    public string SheriffDocCode { get; set; }
  }

  [Serializable]
  [CollectionDataContract]
  public class IntakeDocuments : BaseItemCollection<IntakeDocument>
  {
  }
}

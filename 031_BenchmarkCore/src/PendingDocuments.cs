// using Benchmark.Com.Classes; (declared nowhere in the suite)
using System.Runtime.Serialization;
using Newtonsoft.Json;
using System;

namespace Benchmark.Core
{
    /// <summary>
    /// Each property carries [DataMember], so DataContractSerializer writes all twelve of them. The
    /// dates and ints are value types, so an unset one is written as DateTime.MinValue or 0 rather
    /// than being left out.
    /// </summary>
    [Serializable]
    [DataContract]
    public class PendingDocument:BaseItem<PendingDocument>
    {
        [DataMember]
        public DateTime ActionCompleteDate { get; set; }

        [DataMember]
        public int ActionRequiredByUserId { get; set; }

        [DataMember]
        public int ActionTaken { get; set; }

        [DataMember]
        public int CaseDocketId { get; set; }

        [DataMember]
        public int CaseId { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public DateTime DocketDate { get; set; }

        [DataMember]
        public string DocketText { get; set; }

        [DataMember]
        public int DocumentAction { get; set; }

        [DataMember]
        public DateTime DocumentActionDate { get; set; }

        [DataMember]
        public int NoteCount { get; set; }

        [DataMember]
        public string TakenDescription { get; set; }

    }

    /// <summary>
    /// [CollectionDataContract] makes the serializer treat this as a list of PendingDocument
    /// elements. The class adds no members beyond BaseItemCollection&lt;PendingDocument&gt;.
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    public class PendingDocuments : BaseItemCollection<PendingDocument>
    {
    }

}

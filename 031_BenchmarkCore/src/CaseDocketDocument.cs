// DataLayers/Shared/Data/CODE/CaseSearchResults/CaseDocketDocument.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;
    #region CaseDocketDocument

    /// <summary>
    /// Document entry linked to a docket through CaseDocketId, with page, redaction and ordering
    /// values; every property is a data member.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CaseDocketDocument : BaseItem<CaseDocketDocument>
    {
        [DataMember]
        public string DocumentExtension { get; set; }

        [DataMember]
        public int DocumentId { get; set; }
        [DataMember]
        public bool HidePage { get; set; }
        [DataMember]
        public int PageSequence { get; set; }
        [DataMember]
        public int RedactStatus { get; set; }
        [DataMember]
        public int CaseDocketId { get; set; }

        /// <summary>
        /// DocumentSequence and PageSequence are stored as given; this class does not keep them in
        /// order or unique.
        /// </summary>
        [DataMember]
        public int DocumentSequence { get; set; }

        [DataMember]
        public int SourceTableID { get; set; }
    }
    #endregion CaseDocketDocument
}

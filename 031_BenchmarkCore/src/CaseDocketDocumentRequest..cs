// DataLayers/Shared/Data/CODE/Benchmark.Core/CaseSearchResults/CaseDocketDocumentRequest.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;
    #region CaseDocketDocumentRequest
    /// <summary>
    /// Request naming a document and a page, with a search word id and a phrase; all four
    /// properties are data members, and an unset int arrives as 0.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CaseDocketDocumentRequest : BaseItem<CaseDocketDocumentRequest>
    {
        [DataMember]
        public int DocumentId { get; set; }
        [DataMember]
        public int SearchWordId { get; set; }
        [DataMember]
        public string SearchPhrase { get; set; }
        [DataMember]
        public int Page { get; set; }
    }
    #endregion CaseDocketDocumentRequest
}

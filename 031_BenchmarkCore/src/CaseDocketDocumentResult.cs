// DataLayers/Shared/Data/CODE/CaseSearchResults/CaseDocketDocumentResult.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;
    #region CaseDocketDocumentResult
    /// <summary>
    /// Generic result that pairs a document payload of type T with its extension and page.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CaseDocketDocumentResult<T> : BaseItem<CaseDocketDocumentResult<T>>
    {
        /// <summary>
        /// Leaves Document at default(T), Extension null and Page 0.
        /// </summary>
        public CaseDocketDocumentResult()
        {
        }

        /// <summary>
        /// Page is not set here and stays 0.
        /// </summary>
        public CaseDocketDocumentResult(string extension, T document)
        {
            this.Extension = extension;
            this.Document = document;
        }

        [DataMember]
        public T Document { get; set; }

        [DataMember]
        public string Extension { get; set; }

        [DataMember]
        public int Page { get; set; }
    }
    #endregion CaseDocketDocumentResult
}

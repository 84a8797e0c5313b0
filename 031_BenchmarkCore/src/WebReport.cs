using System;
using System.Linq;
using System.Runtime.Serialization;
using Benchmark.Core.Interfaces;

namespace Benchmark.Core
{
    /// <summary>
    ///   Response Object for OCR data Web Service
    /// </summary>
    public class OCREngineResponse
    {
        /// <summary>
        ///   UTC Date the request was posted
        /// </summary>
        public string UTCRequestTime { get; set; }

        /// <summary>
        ///   Operation time in seconds
        ///   Operation time
        /// </summary>
        public string OperationSeconds { get; set; }

        /// <summary>
        ///   Case Docket id
        /// </summary>
        public int CaseDocketId { get; set; }

        /// <summary>
        ///   OCR Engine success (true = success)
        /// </summary>
        public bool Success { get; set; }

        /// <summary>
        ///   Message to return
        /// </summary>
        public string ResponseMessage { get; set; }

        /// <summary>
        ///   Queue ID from the caller of the OCR
        /// </summary>
        public int QueueId { get; set; }
    }

    /// <summary>
    ///   Request Object for OCR Processing
    /// </summary>
    public class WebOCREngineRequest : BaseItem<WebOCREngineRequest>
    {
        /// <summary>
        ///   Case Docket Id to OCR
        /// </summary>
        [DataMember]
        public int CaseDocketId { get; set; }
    }

    /// <summary>
    ///   Request Object for Docx Conversion
    /// </summary>
    public class WebDocxConverterRequest
    {
        /// <summary>
        ///   Document Version Unique ID
        /// </summary>
        public Guid VersionUniqueId { get; set; }
    }

    #region collection classes

    /// <summary>
    ///   Collection of SearchSelect
    /// </summary>
    [CollectionDataContract, KnownType(typeof(SearchSelect))]
    public class SearchSelects
    {
    }

    #region collection classes

    /// <summary>
    ///   Collection of SearchDatum
    /// </summary>
    [CollectionDataContract, KnownType(typeof(SearchDatum))]
    public class SearchDatums
    {
    }

    #endregion collection classes

    #endregion collection classes
}

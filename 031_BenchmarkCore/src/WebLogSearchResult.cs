/*
 * Holds one row of a web log search: the request URL parts, client host and agent details, session
 * and user identity, action name, parameters, result and error text, and create and modify times.
 * Besides the log fields, each row carries RowNumber and TotalRowCount, so the total match count
 * travels with every row of a page.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Summary description for WebLogSearchResult.
    /// </summary>
    /// <example>
    /// [DataContract, Serializable]
    /// </example>
    [DataContract]
    [Serializable]
    public class WebLogSearchResult : BaseItem<WebLogSearchResult>
    {
        #region Action
    
        [DataMember]
        public string Action { get; set; }

        #endregion

        #region ActionParameters
     
        [DataMember]
        public string ActionParameters { get; set; }

        #endregion

        #region ActionResult
     

        [DataMember]
        public string ActionResult { get; set; }

        #endregion

        #region ApplicationPath
  
        [DataMember]
        public string ApplicationPath { get; set; }

        #endregion

        #region CreateDate
     
        /// <summary>
        /// CreateDate and ModifyDate default to DateTime.MinValue when they are not set.
        /// </summary>
        [DataMember]
        public DateTime CreateDate { get; set; }

        #endregion

        #region DisplayName
    

        [DataMember]
        public string DisplayName { get; set; }

        #endregion

        #region ErrorInfo
       
        [DataMember]
        public string ErrorInfo { get; set; }

        #endregion

        #region ModifyDate
      
        [DataMember]
        public DateTime ModifyDate { get; set; }

        #endregion

        #region PartyId
 
        /// <summary>
        /// PartyId and WebLogId default to 0 when the row does not set them.
        /// </summary>
        [DataMember]
        public int PartyId { get; set; }

        #endregion

        #region RawURL
    

        [DataMember]
        public string RawURL { get; set; }

        #endregion

        #region Results
      
        [DataMember]
        public string Results { get; set; }

        #endregion

        #region RowNumber

        /// <summary>
        /// Gives this row's position within the result set; together with TotalRowCount it lets a
        /// caller place the row within the whole result.
        /// </summary>
        [DataMember]
        public int RowNumber { get; set; }

        #endregion

        #region SessionId

        [DataMember]
        public string SessionId { get; set; }

        #endregion

        #region TotalRowCount

        /// <summary>
        /// Repeated on every row, so reading it from any row, such as the first, gives the total
        /// for the search.
        /// </summary>
        [DataMember]
        public int TotalRowCount { get; set; }

        #endregion

        #region Url
    
        [DataMember]
        public string Url { get; set; }

        #endregion

        #region UrlReferrer

        [DataMember]
        public string UrlReferrer { get; set; }

        #endregion

        #region UserAgent
     
        [DataMember]
        public string UserAgent { get; set; }

        #endregion

        #region UserHostAddress

        [DataMember]
        public string UserHostAddress { get; set; }

        #endregion

        #region UserHostName

        [DataMember]
        public string UserHostName { get; set; }

        #endregion

        #region WebLogId

        [DataMember]
        public int WebLogId { get; set; }

        #endregion
     
      
      
    }
}

/*
 * Carries the criteria for searching web log entries: text fields matching log columns, a party ID
 * and a log ID, and created and modified date bounds. Each date pair also yields a display string
 * through CreatedRange or ModifiedRange, which is always recomputed from the dates. Every member
 * is a data member, so the range strings are written on serialization, but any values sent back
 * into them are dropped.
 */
using System;
using System.Web;
using System.Web.Script.Serialization;
using System.Data.SqlClient;
using System.Runtime.Serialization;
namespace Benchmark.Core
{
    /// <summary>
    /// Summary description for WebLogSearchFilter.
    /// </summary>
    /// <example>
    /// [DataContract, Serializable]
    /// </example>
    [DataContract]
    [Serializable]
    public class WebLogSearchFilter 
    {
        #region ActionName
     
        [DataMember]
        public string ActionName { get; set; }

        #endregion

        #region ActionParameters
       

        [DataMember]
        public string ActionParameters{ get; set; }

        #endregion

        #region ActionResult
     
        [DataMember]
        public string ActionResult { get; set; }

        #endregion

        #region ApplicationPath

        [DataMember]
        public string ApplicationPath { get; set; }

        #endregion
       
        #region CreatedFromDate

        /// <summary>
        /// DateTime.MinValue, the default, counts as unset for both range strings.
        /// </summary>
        [DataMember]
        public DateTime CreatedFromDate { get; set; }

        #endregion
      
        #region CreatedRange
        /// <summary>
        /// Works as read-only: the empty setter lets a serializer assign the member while the value
        /// is discarded.
        /// </summary>
        [DataMember]
        public string CreatedRange 
        {
            get
            {
                string fromDate = String.Empty;
                string toDate = String.Empty;

                // An unset from-date gives an empty left side and an unset to-date falls back to
                // today. With both unset, the result is " to " followed by today's short date in
                // the current culture.
                fromDate = (CreatedFromDate == DateTime.MinValue) ? "" : CreatedFromDate.ToShortDateString();
                toDate = (CreatedToDate == DateTime.MinValue) ? DateTime.Today.ToShortDateString() : CreatedToDate.ToShortDateString();

                return String.Format("{0} to {1}", fromDate, toDate);
            }
            set { }
        }
        #endregion

        #region CreatedToDate

        [DataMember]
        public DateTime CreatedToDate { get; set; }   

        #endregion
       

        #region DisplayName
      
        [DataMember]
        public string DisplayName { get; set; }

        #endregion

        #region ErrorInfo

        [DataMember]
        public string ErrorInfo{ get; set; }

        #endregion
      
        #region ModifiedFromDate
 
        [DataMember]
        public DateTime ModifiedFromDate { get; set; }
        #endregion

        #region ModifiedRange

        [DataMember]
        public string ModifiedRange
        {
            get
            {
                string fromDate = String.Empty;
                string toDate = String.Empty;


                // Follows the same rule as CreatedRange: an unset ModifiedFromDate leaves the left
                // side empty and an unset ModifiedToDate shows today.
                fromDate = (ModifiedFromDate == DateTime.MinValue) ? "" : ModifiedFromDate.ToShortDateString();
                toDate = (ModifiedToDate == DateTime.MinValue) ? DateTime.Today.ToShortDateString() : ModifiedToDate.ToShortDateString();

                return String.Format("{0} to {1}", fromDate, toDate);
            }
            set { }

        }
        #endregion

        #region ModifiedToDate

        [DataMember]
        public DateTime ModifiedToDate { get; set; }
        #endregion

        #region PartyId
   

        /// <summary>
        /// PartyId and WebLogId are ints that default to 0, and nothing here treats 0 as unset.
        /// </summary>
        [DataMember]
        public int PartyId{ get; set; }

        #endregion
      
        #region RawURL

    
        [DataMember]
        public string RawURL { get; set; }

        #endregion
      

        #region Results

        [DataMember]
        public string Results{ get; set; }

        #endregion
      

        #region SessionId

        [DataMember]
        public string SessionId { get; set; }

        #endregion

        #region Url
      
        [DataMember]
        public string Url{ get; set; }

        #endregion
    
        #region UrlReferrer
       
        [DataMember]
        public string UrlReferrer{ get; set; }

        #endregion
   
        #region UserAgent
     
        [DataMember]
        public string UserAgent{ get; set; }

        #endregion

        #region UserHostAddress
 
        [DataMember]
        public string UserHostAddress{ get; set; }

        #endregion

        #region UserHostName
   
        [DataMember]
        public string UserHostName{ get; set; }

        #endregion
     
        #region UserLogin
    
        [DataMember]
        public string UserLogin{ get; set; }

        #endregion
       
        #region WebLogId
       

        [DataMember]
        public int WebLogId { get; set; }

        #endregion
        
    }
}

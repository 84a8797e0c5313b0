/*
 * Tracks the service of one emailed case document on one party, recording when the service email
 * was sent and, once known, when service was completed.
 */
using System;
using System.Data.SqlClient;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing case document service information.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CaseDocumentService : BaseItem<CaseDocumentService>
    {
        #region CaseDocumentService

        [DataMember]
        public int CaseDocumentServiceID { get; set; }

        [DataMember]
        public int CaseEmailDocumentID { get; set; }

        [DataMember]
        public int PartyID { get; set; }

        [DataMember]
        public DateTime ServiceEmailSentDate { get; set; }

        /// <summary>
        /// This is nullable so that "not yet completed" is null. ServiceEmailSentDate is not
        /// nullable and stays at DateTime.MinValue until it is set.
        /// </summary>
        [DataMember]
        public DateTime? ServiceCompletedDate { get; set; }

        [DataMember]
        public string ToEmail { get; set; }

        [DataMember]
        public int CaseEmailID { get; set; }


        #endregion
    }
}

/*
 * Holds an audit snapshot of one case's appearance at a scheduled event. It covers attendance
 * flags with their dates, the court result, remarks, routing and appearance reason, plus creator
 * and modifier info. The embedded Audit carries the raw before and after field data. EventAudit
 * groups these records under the event they belong to.
 */
using System;
using System.Data.SqlClient;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing CaseEventAudit information.
    /// </summary>
    [DataContract]
    [Serializable]
    public class CaseEventAudit : BaseItem<CaseEventAudit>
    {

        #region CaseEventAudit

        /// <summary>
        /// This is null until assigned, because no constructor here creates it.
        /// </summary>
        [DataMember]
        public Audit Audit { get; set; }

        [DataMember]
        public int CaseEventID { get; set; }

        [DataMember]
        public int CaseID { get; set; }

        [DataMember]
        public string CaseNumber { get; set; }

        [DataMember]
        public int EventID { get; set; }

        [DataMember]
        public int CaseEventTypeID { get; set; }

        [DataMember]
        public string CaseEventTypeDescription { get; set; }

        /// <summary>
        /// CaseStartDateTime and ActualStartDateTime are separate values, and nothing here relates
        /// one to the other.
        /// </summary>
        [DataMember]
        public DateTime CaseStartDateTime { get; set; }

        [DataMember]
        public DateTime ActualStartDateTime { get; set; }

        /// <summary>
        /// Each presence flag has a matching date field below. The class does not keep the flag and
        /// its date consistent.
        /// </summary>
        [DataMember]
        public bool Present { get; set; }

        [DataMember]
        public bool DefAttyPresent { get; set; }

        [DataMember]
        public bool PltfAttyPresent { get; set; }

        [DataMember]
        public string CourtResult { get; set; }

        [DataMember]
        public DateTime CourtResultDate { get; set; }

        [DataMember]
        public string Remark { get; set; }

        [DataMember]
        public int CreateByUserID { get; set; }

        [DataMember]
        public string CreateByDisplayName { get; set; }

        [DataMember]
        public DateTime CreateDate { get; set; }

        [DataMember]
        public int ModifyByUserID { get; set; }

        [DataMember]
        public string ModifyByDisplayName { get; set; }

        [DataMember]
        public DateTime ModifyDate { get; set; }

        /// <summary>
        /// Unlike the other ids here, this one is a string. A caller must convert it before
        /// comparing it with an int CaseEventID.
        /// </summary>
        [DataMember]
        public string ContinuedToCaseEventID { get; set; }

        /// <summary>
        /// This field and CourtAppearancePartyIDs hold their values as single strings. This class
        /// does no parsing or splitting of them.
        /// </summary>
        [DataMember]
        public string CourtAppearanceLookupCodes { get; set; }

        [DataMember]
        public string CourtAppearancePartyIDs { get; set; }

        [DataMember]
        public string JACSMotionDescription { get; set; }

        [DataMember]
        public string CancelReason { get; set; }

        /// <summary>
        /// These dates stay at DateTime.MinValue when unset, because they are not nullable.
        /// </summary>
        [DataMember]
        public DateTime DefendantPresentDate { get; set; }

        [DataMember]
        public DateTime DefAttyPresentDate { get; set; }

        [DataMember]
        public DateTime PltfAttyPresentDate { get; set; }

        [DataMember]
        public String Routing { get; set; }

        [DataMember]
        public String AppearanceReason { get; set; }

        #endregion
    }
}

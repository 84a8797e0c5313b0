/*
 * Holds an audit snapshot of one scheduled court event. It covers timing, type, capacity counts,
 * assigned judge, clerks and attorneys, courtroom and several flags, plus creator and modifier
 * info. Cases holds a CaseEventAudit for each case audited with the event, and Audit carries the
 * event's own before and after field data.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
// using Benchmark.Common; (declared nowhere in the suite)
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Class containing EventAudit information.
    /// </summary>
    [DataContract]
    [Serializable]
    public class EventAudit : BaseItem<EventAudit>
    {
        /// <summary>
        /// Creating Cases here lets callers add case audits at once. Because the setter is public,
        /// it can still be replaced, including with null.
        /// </summary>
        public EventAudit()
        {
            Cases = new List<CaseEventAudit>();
        }

        #region EventAudit

        /// <summary>
        /// Not created by the constructor, so it stays null until a caller assigns one.
        /// </summary>
        [DataMember]
        public Audit Audit { get; set; }

        [DataMember]
        public int EventID { get; set; }

        [DataMember]
        public DateTime StartDateTime { get; set; }

        [DataMember]
        public DateTime EndDateTime { get; set; }

        [DataMember]
        public int EventTypeID { get; set; }

        [DataMember]
        public string EventTypeDescription { get; set; }

        /// <summary>
        /// EventCountMax, EventCountScheduled and DefendantCountScheduled are stored as given.
        /// Nothing here checks that scheduled counts stay within the maximum.
        /// </summary>
        [DataMember]
        public int EventCountMax { get; set; }

        [DataMember]
        public int EventCountScheduled { get; set; }

        [DataMember]
        public int DefendantCountScheduled { get; set; }

        /// <summary>
        /// Each assigned person has an id and a display name set separately, and this class does
        /// not keep the pair in sync.
        /// </summary>
        [DataMember]
        public int JudgeID { get; set; }

        [DataMember]
        public string JudgeDisplayName { get; set; }

        [DataMember]
        public string CourtRoomCode { get; set; }

        [DataMember]
        public string CourtRoomDescription { get; set; }

        [DataMember]
        public int PrimaryClerkID { get; set; }

        [DataMember]
        public string PrimaryClerkDisplayName { get; set; }

        [DataMember]
        public int SecondaryClerkID { get; set; }

        [DataMember]
        public string SecondaryClerkDisplayName { get; set; }

        [DataMember]
        public int SAOAttorneyPartyID { get; set; }

        [DataMember]
        public string SAOAttorneyDisplayName { get; set; }

        [DataMember]
        public int PublicDefenderPartyID { get; set; }

        [DataMember]
        public string PublicDefenderDisplayName { get; set; }

        /// <summary>
        /// Active, Closed and the flags below are independent booleans. No combination is rejected
        /// here.
        /// </summary>
        [DataMember]
        public bool Active { get; set; }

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

        [DataMember]
        public bool Arraignment { get; set; }

        [DataMember]
        public bool Closed { get; set; }

        [DataMember]
        public bool DirectBooking { get; set; }

        [DataMember]
        public bool TimedBlock { get; set; }

        [DataMember]
        public bool DisallowAttorneySchedule { get; set; }

        /// <summary>
        /// This is a plain List rather than the CaseEventAudits collection type, so the members
        /// serialize as a list inside this contract.
        /// </summary>
        [DataMember]
        public List<CaseEventAudit> Cases { get; set; }

        #endregion
    }
}

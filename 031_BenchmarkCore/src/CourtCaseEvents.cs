/*
 * Carries one scheduled court event for a case, and a serializable list of such events. Only
 * members marked DataMember are part of the data contract. The rest, such as the room code, case
 * number and event type code, are plain properties that the data contract serializer skips. The
 * event type description keeps a placeholder until a non-blank value is assigned.
 */
using System;
using System.Runtime.Serialization;

// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
using System.Security.Principal;

namespace Benchmark.Core
{
    [Serializable, DataContract]
    public class CourtCaseEvent : BaseItem<CourtCaseEvent>
    {

        /// <summary>
        /// Starts as "NO DESCRIPTION", so an instance built with new returns that text rather than
        /// null from EventTypeDescription.
        /// </summary>
        string _eventTypeDescription = "NO DESCRIPTION";

        [DataMember, OfflineExport]
        public DateTime CaseStartDateTime { get; set; }

        [DataMember]
        public DateTime EndStartDateTime { get; set; }

        [DataMember, OfflineExport]
        public string CourtResult { get; set; }

        [DataMember, OfflineExport]
        public string CourtRoomDescription { get; set; }

        public string CourtRoomCode { get; set; }

        [DataMember]
        public int EventId { get; set; }

        public int CaseId { get; set; }

        public int CourtTypeID { get; set; }

        public int CaseEventId { get; set; }

        public string CaseNumber { get; set; }

        public string EventTypeCode { get; set; }

        public int EventTypeID { get; set; }

        [DataMember]
        public bool DirectBooking { get; set; }

        [DataMember]
        public bool DisallowAttorneySchedule { get; set; }

        [DataMember]
        public int CaseCount { get; set; }

        [DataMember]
        public int MaxCaseLoad { get; set; }

        [DataMember, OfflineExport]
        public string EventTypeDescription
        {

            get
            {
                return _eventTypeDescription;
            }
            set
            {
                // Null, empty or whitespace-only input is ignored and the earlier value stays;
                // setting "  " on a new instance still returns "NO DESCRIPTION". A non-blank value
                // is stored untrimmed.
                if (value != null && value.Trim().Length > 0)
                {
                    _eventTypeDescription = value;
                }
            }
        }

        [DataMember, OfflineExport]
        public string JudgeDisplayName { get; set; }

        [DataMember]
        public string AppearanceReason { get; set; }

        [DataMember]
        public int JudgeID { get; set; }

        public string Remarks { get; set; }

        public string AppearanceDuration { get; set; }

        [DataMember]
        public bool IsPartyOnCase { get; set; }

        [DataMember]
        public string AddedBy { get; set; }

        [DataMember]
        public string ModifiedBy { get; set; }

    }

    [Serializable, CollectionDataContract]
    public class CourtCaseEvents : BaseItemCollection<CourtCaseEvent>
    {
        public CourtCaseEvents() : base() { }
    }
}

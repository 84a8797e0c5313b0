// DataLayers/Shared/Data/CODE/Benchmark.Core/CourtEvents/EventType.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Definition of a kind of court event, with its code, description, key, limits and flags, all
    /// serialized as data members; EventTypes collects them.
    /// </summary>
    [Serializable]
    [DataContract]
    public class EventType : BaseItem<EventType>
    {

        [DataMember]
        public int EventTypeID { get; set; }

        [DataMember]
        public string EventTypeCode { get; set; }

        [DataMember]
        public string EventTypeDescription { get; set; }


        [DataMember]
        public string EventTypeKey { get; set; }


        [DataMember]
        public int DefaultEventCountMax { get; set; }

        [DataMember]
        public bool Active { get; set; }

        [DataMember]
        public bool HideFromWeb { get; set; }

        [DataMember]
        public string CourtDocketListKey { get; set; }
        [DataMember]
        public string CourtDocketReportKey { get; set; }

        [DataMember]
        public string CCISEventTypeCode { get; set; }
        [DataMember]
        public int EventDateRangeRequirement { get; set; }
        [DataMember]
        public bool ScheduleBeforeRequirement { get; set; }
        /// <summary>
        /// DefaultDirectBooking and DefaultDisallowAttorneySchedule are plain flags; the
        /// directBooking and disallowAttorneySchedule on CourtCalendarEvent are copied from
        /// CourtEvent, not from here.
        /// </summary>
        [DataMember]
        public bool DefaultDirectBooking { get; set; }

        [DataMember]
        public bool DefaultDisallowAttorneySchedule { get; set; }

        [DataMember]
        public bool Public { get; set; }

    }
}

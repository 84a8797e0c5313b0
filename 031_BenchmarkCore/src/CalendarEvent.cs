// DataLayers/Shared/Data/CODE/Benchmark.Core/HearingAppearances/CalendarEvent.cs
namespace Benchmark.Core
{
    using System;
    using System.Runtime.Serialization;

    /// <summary>
    /// Calendar entry in the lowercase names its serialized form uses. start and end are text, so
    /// MapFromCourtEvent and MapFromCourtPersonalEvent set their format. CourtCalendarEvent and
    /// PersonalCalendarEvent derive from it.
    /// </summary>
    [Serializable]
    [DataContract]
    public class CalendarEvent : BaseItem<CalendarEvent>
    {
        [DataMember]
        public int assignTo { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string type { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string className { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string end { get; set; }
        /// <summary>
        /// Holds the EventId of a court event or the ID of a personal event, as the mapping methods
        /// set it.
        /// </summary>
        [DataMember(EmitDefaultValue = true)]
        public int id { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string start { get; set; }
        /// <summary>
        /// Holds the judge id for court events and the owning party id for personal ones.
        /// </summary>
        [DataMember]
        public int partyId { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public bool allDay { get; set; }
        // title of event
        [DataMember(EmitDefaultValue = true)]
        public string title { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string description { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string report { get; set; }

        // time arrangement or block
        [DataMember(EmitDefaultValue = true)]
        public bool unavailable { get; set; }
        // virtual or link
        [DataMember(EmitDefaultValue = true)]
        public string url { get; set; }

        [DataMember]
        public bool edit { get; set; }


        /// <summary>
        /// type stores one of these names through ToString, so renaming a member changes the
        /// serialized text.
        /// </summary>
        public enum Type
        {
            personal,
            courtEvent,
            publicEvent,
            caseCourtEvent
        }
        /// <summary>
        /// The same rule holds for className, which PersonalCalendarEvent sets to personal_event by
        /// name.
        /// </summary>
        public enum TypeClass
        {
            personal_event,
            court_event,
            personal_eventBlocked
        }
    }
}

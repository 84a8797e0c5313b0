// DataLayers/Shared/Data/CODE/Benchmark.Core/HearingAppearances/CourtCalendarEvent.cs
namespace Benchmark.Core
{
    using System;
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    [Serializable]
    public class CourtCalendarEvent : CalendarEvent
    {
        /// <summary>
        /// Maps a CourtEvent into the calendar shape. The partyId argument only steers the
        /// className choice, while the result's own partyId is taken from item.JudgeId. Both times
        /// are formatted with the current culture, so the separators and the AM/PM designator
        /// follow that culture; 14:05 gives 02:05 PM under en-US.
        /// </summary>
        public static CourtCalendarEvent MapFromCourtEvent(CourtEvent item, int partyId)
        {
            // For non-public events title starts as the load prefix, e.g. 3 cases of a maximum 10
            // gives "(3/10) ", and for public ones it starts empty. className is readonly_event
            // only when the event is public and its judge is not partyId; otherwise it is
            // randomColor_event followed by the judge id, e.g. "randomColor_event 12". description
            // puts Type first, then CaseCount in parentheses, then Location.
            var result = new CourtCalendarEvent
            {
                id = item.EventId,
                end = item.End.ToString("MM/dd/yyyy hh:mm tt"),
                start = item.Start.ToString("MM/dd/yyyy hh:mm tt"),
                title = item.Public ? "" : "(" + item.CaseCount.ToString() + "/" + item.MaxCaseLoad.ToString() + ") ",
                description = string.Format("{0} ({2})&lt;br &#47;&#62;{1}", item.Type, item.Location, item.CaseCount),
                report = item.CourtDocketReportKey,
                showReport = item.ShowReport,
                type = CalendarEvent.Type.courtEvent.ToString(),
                className = (item.JudgeId == partyId || item.Public) && item.JudgeId != partyId ? "readonly_event" : "randomColor_event " + item.JudgeId,
                caseCount = item.CaseCount,
                location = item.Location,
                maxCaseLoad = item.MaxCaseLoad,
                eventType = item.Type,
                locationCode = item.LocationCode,
                eventTypeID = item.EventTypeID,
                directBooking = item.DirectBooking,
                disallowAttorneySchedule = item.DisallowAttorneySchedule,
                judge = item.Judge,
                partyId = item.JudgeId,
                Option = item.Option,
                isPublic = item.Public
            };
            // Appended after the initializer so the load prefix stays in front: "(3/10) " comes
            // first, then the judge name, a newline and the event type.
            result.title += item.Judge + Environment.NewLine + item.Type;
            // The suffixes are added in a fixed order, so a public event of another judge under
            // the external option reads "readonly_event externalCalendarEvent
            // publicCalendarEvent".
            result.className += item.Option == Options.Benchmark_Data_CalsaVex ? " externalCalendarEvent" : "";
            result.className += item.Public ? " publicCalendarEvent" : "";

            return result;
        }
        #region Properties

        [DataMember(EmitDefaultValue = true)]
        public string location { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string judge { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string locationCode { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int eventTypeID { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public int caseCount { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public bool showReport { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public string eventType { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string courtRoom { get; set; }
        [DataMember(EmitDefaultValue = true)]
        public int maxCaseLoad { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public string report { get; set; }

        [DataMember]
        public bool isPublic { get; set; }
        [DataMember]
        public bool directBooking { get; set; }
        [DataMember]
        public bool disallowAttorneySchedule { get; set; }

        [DataMember(EmitDefaultValue = true)]
        public List<DateTime> dates { get; set; }

        [DataMember]
        public EventCases cases { get; set; }
        [DataMember]
        public string updatedIds { get; set; }
        [DataMember]
        public string addedDays { get; set; }
        [DataMember]
        public string removedIds { get; set; }

        public TimeBlock timeBlock { get; set; }

        public CalendarCourtEventDays days { get; set; }

        [DataMember]
        public int caseId { get; set; }

        public string request { get; set; }

        [DataMember]
        public string remarks { get; set; }
        [DataMember]
        public string appearanceDuration { get; set; }
        [DataMember]
        public string appearanceReason { get; set; }
        [DataMember]
        public int eventId { get; set; }
        #endregion
    }


    /// <summary>
    /// Holds a minute count and an active flag as plain properties with no DataMember.
    /// </summary>
    public class TimeBlock : BaseItem<TimeBlock>
    {
        #region Properties

        public int minutes { get; set; }

        public bool active { get; set; }

        #endregion
    }

    /// <summary>
    /// Start time of one court event day, linked to its event by EventId; CalendarCourtEventDays
    /// collects these for the days property.
    /// </summary>
    public class CalendarCourtEventDay : BaseItem<CalendarCourtEventDay>
    {
        [DataMember(EmitDefaultValue = true)]
        public DateTime StartDateTime { get; set; }
        [DataMember]
        public int EventId { get; set; }
    }

    /// <summary>
    /// The IEnumerable constructor adds each day through AddRange; the parameterless one leaves the
    /// collection empty.
    /// </summary>
    public class CalendarCourtEventDays : BaseItemCollection<CalendarCourtEventDay>
    {
        public CalendarCourtEventDays(IEnumerable<CalendarCourtEventDay> days)
        {
            AddRange(days);
        }

        public CalendarCourtEventDays()
        {
        }
    }
}

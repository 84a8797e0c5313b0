// DataLayers/Shared/Data/CODE/Benchmark.Core/HearingAppearances/PersonalCalendarEvent.cs
namespace Benchmark.Core
{
    using System;
    using System.Globalization;
    using System.Runtime.Serialization;

    /// <summary>
    /// Personal calendar entry that converts to and from CourtPersonalEvent.
    /// </summary>
    [Serializable]
    public class PersonalCalendarEvent : CalendarEvent
    {
        /// <summary>
        /// An empty or unparsable start or end becomes DateTime.MinValue, not an exception.
        /// TryParse uses the invariant culture.
        /// </summary>
        public CourtPersonalEvent ToCourtPersonalEvent()
        {
            // description here is this class's own property, which MapFromCourtPersonalEvent
            // fills.
            var result = new CourtPersonalEvent { ID = id, Title = title, Description = description };
            var dateTime = DateTime.MinValue;
            // Strings written by MapFromCourtPersonalEvent parse back here to the same minute,
            // because both sides use the invariant culture; seconds are dropped by that format.
            DateTime.TryParse(start, CultureInfo.InvariantCulture, DateTimeStyles.None, out dateTime);
            result.Start = dateTime;
            dateTime = DateTime.MinValue;
            DateTime.TryParse(end, CultureInfo.InvariantCulture, DateTimeStyles.None, out dateTime);
            result.End = dateTime;
            return result;
        }

        /// <summary>
        /// title is the party name, a newline, then the event title; type and className are fixed
        /// to the personal names. Times are written in the invariant culture, so 14:05 becomes
        /// 02:05 PM whatever the server culture is.
        /// </summary>
        public static PersonalCalendarEvent MapFromCourtPersonalEvent(CourtPersonalEvent item)
        {
            var result = new PersonalCalendarEvent
            {
                id = item.ID,
                end = item.End.ToString("MM/dd/yyyy hh:mm tt", CultureInfo.InvariantCulture),
                start = item.Start.ToString("MM/dd/yyyy hh:mm tt", CultureInfo.InvariantCulture),
                title = item.PartyName + Environment.NewLine + item.Title,
                description = item.Description,
                type = CalendarEvent.Type.personal.ToString(),
                className = CalendarEvent.TypeClass.personal_event.ToString(),
                partyId = item.PartyId,
                edit = item.Edit
            };
            return result;
        }
        #region Properties

        [DataMember(EmitDefaultValue = true)]
        public string description { get; set; }

        #endregion
    }
}

// Stand-in for DDay.iCal (not served; the served Ical.Net 5.2.4 needs Portable.System.DateTimeOnly on
// .NET Framework, which is not served either): the calendar, event, date and organizer members that
// 016 Benchmark.Business calls, and a serializer that writes RFC 5545 iCalendar text.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Text;

namespace DDay.iCal
{
    public class iCalendar
    {
        public List<Event> Events { get; } = new List<Event>();

        /// <summary>
        /// A new component of the calendar, added to it.
        /// </summary>
        public T Create<T>() where T : Event, new()
        {
            var item = new T();
            Events.Add(item);
            return item;
        }
    }

    public class Event
    {
        public string Summary { get; set; }
        public iCalDateTime Start { get; set; }
        public iCalDateTime End { get; set; }
        public Organizer Organizer { get; set; }
        public string UID { get; set; }
        public string Location { get; set; }
    }

    public class iCalDateTime
    {
        public iCalDateTime(DateTime value)
        {
            Value = value;
        }

        public DateTime Value { get; }

        /// <summary>
        /// The date-time in iCalendar form: local (floating) time as yyyyMMddTHHmmss, UTC with a Z.
        /// </summary>
        public override string ToString()
        {
            return Value.Kind == DateTimeKind.Utc
                ? Value.ToString("yyyyMMdd'T'HHmmss'Z'", CultureInfo.InvariantCulture)
                : Value.ToString("yyyyMMdd'T'HHmmss", CultureInfo.InvariantCulture);
        }
    }

    public class Organizer
    {
        public Organizer(string value)
        {
            Value = value;
        }

        public string Value { get; }
    }
}

namespace DDay.iCal.Serialization.iCalendar
{
    public class iCalendarSerializer
    {
        public string SerializeToString(DDay.iCal.iCalendar calendar)
        {
            var sb = new StringBuilder();
            Line(sb, "BEGIN:VCALENDAR");
            Line(sb, "VERSION:2.0");
            Line(sb, "PRODID:-//DDay.iCal stand-in//EN");
            foreach (var ev in calendar.Events)
            {
                Line(sb, "BEGIN:VEVENT");
                if (ev.UID != null) Line(sb, "UID:" + Escape(ev.UID));
                Line(sb, "DTSTAMP:" + DateTime.UtcNow.ToString("yyyyMMdd'T'HHmmss'Z'", CultureInfo.InvariantCulture));
                if (ev.Start != null) Line(sb, "DTSTART:" + ev.Start);
                if (ev.End != null) Line(sb, "DTEND:" + ev.End);
                if (ev.Summary != null) Line(sb, "SUMMARY:" + Escape(ev.Summary));
                if (ev.Location != null) Line(sb, "LOCATION:" + Escape(ev.Location));
                // This stub also copies the organizer's value into a quoted CN parameter, with
                // double quotes turned into single ones; DDay.iCal writes CN only when the
                // organizer has a common name set.
                if (ev.Organizer?.Value != null) Line(sb, "ORGANIZER;CN=" + ParamValue(ev.Organizer.Value) + ":" + Escape(ev.Organizer.Value));
                Line(sb, "END:VEVENT");
            }
            Line(sb, "END:VCALENDAR");
            return sb.ToString();
        }

        private static string Escape(string s)
        {
            return s.Replace("\\", "\\\\").Replace(";", "\\;").Replace(",", "\\,").Replace("\r\n", "\\n").Replace("\n", "\\n");
        }

        private static string ParamValue(string s)
        {
            return "\"" + s.Replace("\"", "'") + "\"";
        }

        /// <summary>
        /// Writes one content line, folded at 75 octets as RFC 5545 3.1 asks, ending in CRLF.
        /// </summary>
        private static void Line(StringBuilder sb, string line)
        {
            var bytes = Encoding.UTF8.GetBytes(line);
            if (bytes.Length <= 75)
            {
                sb.Append(line).Append("\r\n");
                return;
            }
            int count = 0;
            var current = new StringBuilder();
            foreach (char c in line)
            {
                int n = Encoding.UTF8.GetByteCount(c.ToString());
                if (count + n > 75)
                {
                    sb.Append(current).Append("\r\n ");
                    current.Clear();
                    count = 1;
                }
                current.Append(c);
                count += n;
            }
            sb.Append(current).Append("\r\n");
        }
    }
}

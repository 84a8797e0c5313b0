using System;
using System.Data.SqlClient;
using FENRIZA.AppServices.Logs;

namespace FENRIZA.AppServices.Utility {
    public class Dates {
        private Dates() {
        }
        /// <summary>Using the comparison type passed into the method, calculates
        /// the difference between two dates.</summary>
        /// <param name="startDate">Date to start checking the difference with
        /// (the subunit). Can be date/time, date, or time.</param>
        /// <param name="endDate">Date to end checking the difference with
        /// (the superunit). Can be date/time, date, or time.</param>
        /// <returns>Returns a double with the value of the difference of
        /// the dates based on the comparison type passed into the method.</returns>
        public static double DateDiff(string howtocompare, System.DateTime startDate,
            System.DateTime endDate) {
            double diff = 0;
            try {
                // Start minus end, so the result is positive when startDate is later. Start 3 days
                // after end gives 3 with the default unit.
                System.TimeSpan TS = new System.TimeSpan(startDate.Ticks - endDate.Ticks);
                // Case-insensitive, so "M" also means minutes and "MM" milliseconds. Any unlisted
                // unit returns days.
                switch (howtocompare.ToLower()) {
                    case "m":
                        diff = TS.TotalMinutes;
                        break;
                    case "s":
                        diff = TS.TotalSeconds;
                        break;
                    case "t":
                        diff = System.Convert.ToDouble(TS.Ticks);
                        break;
                    case "mm":
                        diff = TS.TotalMilliseconds;
                        break;
                    case "yyyy":
                        // Uses 365-day years, so 730 days give 2.0 for "yyyy" and 8.0 for "q",
                        // which multiplies that figure by 4.
                        diff = TS.TotalDays / 365;
                        break;
                    case "q":
                        diff = (TS.TotalDays / 365) * 4;
                        break;
                    default:
                        diff = TS.TotalDays;
                        break;
                }
            } catch (Exception ex) {
                // Any failure, including a null howtocompare, is passed to EventLog.WriteEntry and
                // returned as -1.0.
                EventLog.WriteEntry(ex.ToString(), System.Diagnostics.EventLogEntryType.Error);
                diff = -1.0;
            }
            return diff;
        }
    }
} // namespace

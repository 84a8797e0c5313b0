/*
 * Date extensions for due-date checks. One tells whether a nullable date falls no later than the
 * end of a span of business days starting at a given date. The other counts in-court documents
 * whose action date is before a limit about six days ahead.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;

namespace BenchmarkWeb.Extensions {
    public static class DateTimes {
        public static bool IsWithinFiveBusinessDaysOf(this DateTime? basis, DateTime start, int pendingDueDatesRange = 7) {
            if(!basis.HasValue) {
                return false;
            }

            var weekend = new[] { DayOfWeek.Saturday, DayOfWeek.Sunday };
            var businessDays = new List<DateTime>();
            int offset = 0;

            // Collects weekdays from start onward, counting start itself if it is a weekday. With
            // the default 7 and a Monday start, the seventh business day is the next Tuesday. A
            // range of 0 or less leaves the list empty, and Last() throws.
            while(businessDays.Count < pendingDueDatesRange) {
                var day = start.AddDays(offset);
                if(!weekend.Contains(day.DayOfWeek)) {
                    businessDays.Add(day);
                }
                offset++;
            }

            var lastDay = businessDays.Last();
            // The range ends at the last business day's final millisecond. There is no lower
            // bound, so dates before start also return true.
            var endOfRange = new DateTime(lastDay.Year, lastDay.Month, lastDay.Day, 23, 59, 59, 999);

            return basis.Value <= endOfRange;
        }

        public static int GetOverDueCount(this InCourtDocuments docs) {
            int count = 0;

            foreach(InCourtDocument doc in docs) {
                if(doc.ActionRequiredByDate.HasValue) {
                    // The limit keeps the current time of day. If it lands on a weekend it moves
                    // two days forward, so Saturday becomes Monday and Sunday becomes Tuesday.
                    DateTime limit = DateTime.Now.AddDays(6);
                    if(limit.DayOfWeek == DayOfWeek.Saturday || limit.DayOfWeek == DayOfWeek.Sunday) {
                        limit = limit.AddDays(2);
                    }

                    if(doc.ActionRequiredByDate.Value < limit) {
                        count++;
                    }
                }
            }

            return count;
        }
    }
}

namespace Benchmark.Infrastructure.Data.MainModule.UnitOfWork
{
    using System;
    using System.Collections.Generic;
    using System.Globalization;
    using System.Linq;
    using Benchmark.Domain.MainModule.Entities;
    using ElvaRo;

    /// <summary>
    /// Due date of a task created by an auto-task rule (AutoHelper): the task type's BaseDate
    /// expression is evaluated against the item (or, for "ParentCase." expressions, its case),
    /// the year/month/day offsets are added, an end-of-month snap is applied and the date is moved
    /// off weekends and holidays. The task type's own exclusions apply when either is 1 or more,
    /// else the defaults (DueDateCalculation settings). Exclusion 2 counts the offset in working
    /// days (365-day years, 30-day months); otherwise calendar offsets are added.
    /// </summary>
    public static class TaskTypeDueDate
    {
        public static DateTime? GetDueDate(this cTaskType taskType, object item, cCase courtCase, int defaultExcludeWeekends, int defaultExcludeHolidays, List<cHoliday> holidays)
        {
            if (taskType == null)
                throw new ArgumentNullException("taskType");

            DateTime rv = ResolveBaseDate(taskType, item, courtCase);

            int excludeWeekends = taskType.ExcludeWeekends.GetValueOrDefault();
            int excludeHolidays = taskType.ExcludeHolidays.GetValueOrDefault();
            if (excludeWeekends < 1 && excludeHolidays < 1)
            {
                excludeWeekends = defaultExcludeWeekends;
                excludeHolidays = defaultExcludeHolidays;
            }

            int years = taskType.DueDateModifier_Years.GetValueOrDefault();
            int months = taskType.DueDateModifier_Months.GetValueOrDefault();
            int days = taskType.DueDateModifier_Days.GetValueOrDefault();

            if (excludeWeekends == 2 || excludeHolidays == 2)
            {
                int workingDays = 365 * years + 30 * months + days;
                while (workingDays > 0)
                {
                    rv = rv.AddDays(1);
                    if (!IsExcluded(rv, excludeWeekends, excludeHolidays, holidays))
                        workingDays--;
                }
            }
            else
            {
                rv = rv.AddYears(years).AddMonths(months).AddDays(days);
            }

            if (taskType.EndOfMonth == true)
            {
                rv = rv.AddDays(DateTime.DaysInMonth(rv.Year, rv.Month) - rv.Day);
            }

            while (IsExcluded(rv, excludeWeekends, excludeHolidays, holidays))
            {
                rv = rv.AddDays(1);
            }

            return rv;
        }

        private static DateTime ResolveBaseDate(cTaskType taskType, object item, cCase courtCase)
        {
            if (string.IsNullOrEmpty(taskType.BaseDate))
                return DateTime.Now;

            try
            {
                using (var parser = new FENRIZAParser(false, false))
                {
                    if (taskType.BaseDate.Contains("ParentCase."))
                    {
                        parser.OwnerObject = courtCase;
                        parser.Text = taskType.BaseDate.Replace("ParentCase.", "");
                    }
                    else
                    {
                        parser.OwnerObject = item;
                        parser.Text = taskType.BaseDate;
                    }

                    bool cancel = false;
                    string parsed = parser.Run(ref cancel, true);
                    DateTime date;
                    if (!cancel && DateTime.TryParse(parsed, CultureInfo.CurrentCulture, DateTimeStyles.None, out date))
                        return date;
                }
            }
            catch (Exception)
            {
                // An expression that cannot be evaluated falls back to now, as an empty one does.
            }
            return DateTime.Now;
        }

        private static bool IsExcluded(DateTime date, int excludeWeekends, int excludeHolidays, List<cHoliday> holidays)
        {
            if (excludeWeekends >= 1 && (date.DayOfWeek == DayOfWeek.Saturday || date.DayOfWeek == DayOfWeek.Sunday))
                return true;
            if (excludeHolidays >= 1 && holidays != null && holidays.Any(h => h.HolidayDate.HasValue && h.HolidayDate.Value.Date == date.Date))
                return true;
            return false;
        }
    }
}

/*
 * Declares a lookup of the cHoliday entry for a given date.
 */
using System;

namespace Benchmark.Domain.MainModule.Entities
{
    public interface IGlobalHoliday
    {
        cHoliday GetByHolidayDate(System.DateTime date);
    }
}

using System; 
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Holidays
{
  public interface IHolidayRepository :     IRepository<cHoliday>
  {
    /// <summary>
    /// Processes the query to determin if the holday exist
    /// </summary>
    /// <param name="date"></param>
    /// <returns></returns>
    cHoliday GetByHolidayDate(DateTime date);
  }
}

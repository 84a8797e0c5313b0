using System;
using System.Globalization;
using System.Linq;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Holidays;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using m = Benchmark.Infrastructure.Data.MainModule.Resources.Messages;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class HolidayRepository : Repository<cHoliday>, IHolidayRepository, IGlobalHoliday
    {
        public HolidayRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager)
        {
        }

        /// <summary>
        /// Matches on calendar day only, ignoring time of day, by checking that the stored value
        /// falls within that day; returns null when no holiday falls on that day, and the first match if
        /// several do.
        /// </summary>
        public cHoliday GetByHolidayDate(DateTime date)
        {
            var activeContext = UnitOfWork as IMainModuleUnitOfWork;
            if (activeContext != null)
            {
                var dayStart = date.Date;
                var dayEnd = dayStart.AddDays(1);
                return activeContext.Holidays.Where(x => x.HolidayDate.HasValue
                                                         && x.HolidayDate.Value >= dayStart
                                                         && x.HolidayDate.Value < dayEnd).FirstOrDefault();
            }

            throw new InvalidOperationException(String.Format(CultureInfo.InvariantCulture, m.exception_InvalidStoreContext, GetType().Name));
        }
    }
}

/*
 * Queries court events and event types through the inherited unit of work, which must be the
 * main-module one. Each method casts the unit of work, reads its event sets, and throws
 * InvalidOperationException when the cast yields null. The event query returns a deferred
 * IQueryable, so it runs only when the caller enumerates it.
 */
using System;
using System.Globalization;
using System.Linq;
using Benchmark.Domain.MainModule.CourtEvents;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CourtEventRepository : Repository<cEvent>, ICourtEventRepository
    {
        public CourtEventRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        {
        }

        /// <summary>
        /// Gets the upcoming court events by event type key and court type.
        /// </summary>
        /// <param name="eventTypeKey">The event type key.</param>
        /// <param name="courtTypeId">The court type id.</param>
        /// <returns></returns>
        /// <exception cref="System.ArgumentException">eventTypeKey</exception>
        /// <exception cref="System.InvalidOperationException"></exception>
        public IQueryable<cEvent> CourtEventsByEventTypeKey(string eventTypeKey, int courtTypeId)
        {
            // IsNullOrWhiteSpace alone already rejects null, "" and "   ".
            if(string.IsNullOrEmpty(eventTypeKey) || string.IsNullOrWhiteSpace(eventTypeKey))
            {
                throw new ArgumentException("eventTypeKey");
            }

            // The "as" cast yields null instead of throwing, which sends control to the exception
            // below.
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if(uow != null)
            {
                // Keys match case-insensitively after trimming, so " Hearing " matches "hearing".
                // Only active events of active types that start after the current local time are
                // kept. The join keeps events whose type is linked to courtTypeId, and results are
                // sorted by earliest start first.
                return (from e in uow.Events
                        join t in uow.EventTypes on e.EventTypeID equals t.EventTypeID
                        where t.EventTypeKey.ToLower().Trim() == eventTypeKey.ToLower().Trim()
                        && t.Active == true
                        && e.Active == true
                                 && e.StartDateTime > DateTime.Now
                        select e).Join(uow.CourtTypeEventTypes, e => e.EventTypeID, cet => cet.EventTypeID, (e, cet) => new { e, cet })
                               .Where(row => row.cet.CourtTypeID == courtTypeId)
                               .Select(row => row.e)
                               .OrderBy(e => e.StartDateTime);
            }
            // The message is formatted with the concrete class name, e.g. "CourtEventRepository".
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                        Infrastructure.Data.MainModule.Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }

        public cEventType EventTypeById(int id)
        {
            var uow = this.UnitOfWork as IMainModuleUnitOfWork;

            if (uow != null)
            {
                // SingleOrDefault returns null when no type has this id and throws if more than
                // one does.
                return uow.EventTypes.Where(et => et.EventTypeID == id).SingleOrDefault();
            }
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture,
                        Infrastructure.Data.MainModule.Resources.Messages.exception_InvalidStoreContext, GetType().Name));
        }
    }
}

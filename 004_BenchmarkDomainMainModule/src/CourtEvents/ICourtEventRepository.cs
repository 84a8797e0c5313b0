/*
 * Contract for the cEvent repository: events filtered by event type key and court type, plus an
 * event type lookup by id.
 */
using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CourtEvents
{
  public interface ICourtEventRepository : IRepository<cEvent>
  {
    IQueryable<cEvent> CourtEventsByEventTypeKey(string eventTypeKey, int courtTypeId);
    cEventType EventTypeById(int id);
  }
}

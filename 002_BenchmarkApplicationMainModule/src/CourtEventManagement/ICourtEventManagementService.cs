/*
 * Declares how a court event is picked for scheduling. The requested date is optional, and event
 * types are looked up by id.
 */
using Benchmark.Domain.MainModule.Entities;
using System;

namespace Benchmark.Application.MainModule.CourtEventManagement
{
    public interface ICourtEventManagementService
    {
        cEvent GetCourtEventForScheduling(string eventTypeKey, int courtTypeId, DateTime? requestedDate);

        cEventType EventTypeById(int id);
    }
}

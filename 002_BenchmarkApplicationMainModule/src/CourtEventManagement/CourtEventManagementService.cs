/*
 * Picks one court event for scheduling from the events the court event repository returns for an
 * event type key and court type. When a date is given, it prefers an event whose time range
 * contains it and otherwise falls back to an event on the same day. Both repositories are required
 * at construction.
 */
using System;
using System.Linq;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Application.MainModule.CourtEventManagement
{
    public class CourtEventManagementService : ICourtEventManagementService
    {
        private Benchmark.Domain.MainModule.Settings.ISettingsRepository _settingsRepository;
        private Benchmark.Domain.MainModule.CourtEvents.ICourtEventRepository _courtEventRepository;

        /// <summary>
        /// Either repository being null throws ArgumentNullException, so a built service always
        /// holds both.
        /// </summary>
        public CourtEventManagementService(
            Benchmark.Domain.MainModule.CourtEvents.ICourtEventRepository courtEventRepository,
            Benchmark.Domain.MainModule.Settings.ISettingsRepository settingsRepository)
        {
            if (courtEventRepository == null)
            {
                throw new ArgumentNullException("courtEventRepository");
            }

            if (settingsRepository == null)
            {
                throw new ArgumentNullException("settingsRepository");
            }

            this._courtEventRepository = courtEventRepository;
            this._settingsRepository = settingsRepository;
        }

        /// <summary>
        /// Gets a court event using the event type key
        /// </summary>
        public cEvent GetCourtEventForScheduling(string eventTypeKey, int courtTypeId, DateTime? requestedDate)
        {
            // IsNullOrWhiteSpace also covers empty, so an empty or whitespace-only key throws
            // here.
            if (string.IsNullOrEmpty(eventTypeKey) || string.IsNullOrWhiteSpace(eventTypeKey))
            {
                throw new ArgumentNullException("eventTypeKey");
            }
            else if (courtTypeId == default(int))
            {
                // A court type id of zero is rejected, while negative ids pass.
                throw new ArgumentException("courtTypeId");
            }

            var courtEvents = _courtEventRepository.CourtEventsByEventTypeKey(eventTypeKey, courtTypeId);
            var courtEvent = default(cEvent);

            // If the repository returns no events, the method returns null without any matching.
            if (courtEvents.Count() > 0)
            {
                //the date/time range of the tentative event matches
                if (requestedDate != null)
                {
                    // The range includes the start and excludes the end: for an event from 9:00 to
                    // 10:00, a request at 10:00 does not match.
                    courtEvent = courtEvents.Where(e => requestedDate >= e.StartDateTime && requestedDate < e.EndDateTime)
                                        .FirstOrDefault();
                }
                else
                {
                    // With no requested date, the first event in repository order is taken.
                    courtEvent = courtEvents.FirstOrDefault();
                }

                //As a last case, try to match at least the day, in case the start time was adjusted
                if (courtEvent == null)
                {
                    // Compares only the calendar day, so a request at 14:00 still finds an event
                    // that starts at 9:00 on the same day.
                    courtEvent = courtEvents.Where(e => System.Data.Entity.DbFunctions.TruncateTime(requestedDate) ==
                                                        System.Data.Entity.DbFunctions.TruncateTime(e.StartDateTime))
                                        .FirstOrDefault();
                }
            }

            return courtEvent;
        }

        public cEventType EventTypeById(int id)
        {
            // Passes the id straight to the repository.
            return _courtEventRepository.EventTypeById(id);
        }
    }
}

/*
 * Builds a judge's daily dashboard for the current user's party. GetJudgeTodayView fills one
 * JudgeToday model by calling each getter in turn. Document and package lists go through
 * BaseBussinessHelper.Execute over the injected IJudgeToday collection, tasks come from
 * JudicialTaskInfo, and events come from CourtEvent. Each lookup in this class is keyed on
 * User.PartyId from the base class, so User must be set before any call.
 */
using System.Collections.Generic;
using Benchmark.Core;

namespace Benchmark.Business
{
    public class JudgeTodayInfo : BaseBusiness
    {
        private JudicialTaskInfo _judicialTaskInfoService;
        private IEnumerable<IJudgeToday> _judgeTodayRep;
        private CourtEvent _courtEventService;

        public JudgeTodayInfo(ConnectionInfo connection, IUser user, IEnumerable<ILog> log, JudicialTaskInfo judicialTaskInfoService, IEnumerable<IJudgeToday> judgeTodayRep, CourtEvent courtEventService, ISetting settings, ICache cache) :
            base(connection, user, log, settings, cache)
        {
            _judicialTaskInfoService = judicialTaskInfoService;
            _judgeTodayRep = judgeTodayRep;
            this._courtEventService = courtEventService;
        }

        /// <summary>
        /// When notToday is true, both follow-up properties stay null, so consumers must null-check
        /// them. The date-based sections and the passed-through reviewCases are filled either way.
        /// </summary>
        public JudgeToday GetJudgeTodayView(ReviewCases reviewCases, System.DateTime date, bool notToday = false)
        {
            JudgeToday judgeViewModel = new JudgeToday()
            {
                FollowUpDocumentsInCourt = !notToday ? GetFollowUpDocumentsInCourt() : null,
                ReviewCases = reviewCases,
                TodayDocumentsInCourt = GetTodayDocumentsInCourt(date),
                TodayPersonalEvents = GetTodayPersonalEvents(date),
                TodayDocumentsPackage = GetTodayDocumentsPackage(date),
                FollowUpDocumentsPackage = !notToday ? GetFollowUpDocumentsPackage() : null,
                TodaysEvents = GetTodaysEvents(date),
                TodayTasks = GetTodayTasks(date)
            };

            return judgeViewModel;
        }
       
        public JudicialTasks GetTodayTasks(System.DateTime date)
        {
            // The party filter here comes from the task service's own User, not from this class's
            // User.
            return _judicialTaskInfoService.GetAllJudicialTasksForPartyForDate(date);
        }

        public InCourtDocuments GetTodayDocumentsInCourt(System.DateTime date)
        {
            return BaseBussinessHelper.Execute<IJudgeToday, InCourtDocuments>(_judgeTodayRep, x => x.GetTodayDocumentsInCourt(date, User.PartyId));
        }

        public InCourtDocuments GetFollowUpDocumentsInCourt()
        {
            return BaseBussinessHelper.Execute<IJudgeToday, InCourtDocuments>(_judgeTodayRep, x => x.GetFollowUpDocumentsInCourt(User.PartyId));
        }

        public PackageDocuments GetTodayDocumentsPackage(System.DateTime date)
        {
            return BaseBussinessHelper.Execute<IJudgeToday, PackageDocuments>(_judgeTodayRep, x => x.GetTodayDocumentsPackage(date, User.PartyId));
        }

        public PackageDocuments GetFollowUpDocumentsPackage()
        {
            return BaseBussinessHelper.Execute<IJudgeToday, PackageDocuments>(_judgeTodayRep, x => x.GetFollowUpDocumentsPackage(User.PartyId));
        }

        public CourtEvents GetTodaysEvents(System.DateTime date)
        {
            // Asks for a one-day window from date to date plus one day; for example, 5 March 00:00
            // gives an end of 6 March 00:00. The party id is passed as a string.
            return _courtEventService.GetCalendarCourtEvents(date, date.AddDays(1), User.PartyId.ToString(), true, true);
        }

        public CourtPersonalEvents GetTodayPersonalEvents(System.DateTime date)
        {
            // Unlike GetTodaysEvents, start and end are both the given date.
            return _courtEventService.GetCourtPersonalEvents(date, date, User.PartyId.ToString());
        }
    }
}

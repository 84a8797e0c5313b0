/*
 * Exposes judicial task operations for the current user's party. Each one wraps a call on the
 * injected IJudicialTask collection through BaseBussinessHelper.Execute. The reads return task
 * lists, a single task or assignable parties. The writes insert, update, complete or delete a task
 * and pass User.PartyId, except delete. The date-range method reshapes tasks into a calendar-style
 * result whose timestamps come from ToJsonTicks.
 */
using Benchmark.Core;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Benchmark.Business
{
    public class JudicialTaskInfo : BaseBusiness
    {
        private IEnumerable<IJudicialTask> _judicialTaskRep;

        public JudicialTaskInfo(ConnectionInfo connection, IUser user, IEnumerable<ILog> log, IEnumerable<IJudicialTask> judicialTaskRep, ISetting settings, ICache cache) :
            base(connection, user, log, settings, cache)
        {
            _judicialTaskRep = judicialTaskRep; 
        }

        public JudicialTasks GetAllJudicialTasksForParty()
        {
            return BaseBussinessHelper.Execute<IJudicialTask, JudicialTasks>(_judicialTaskRep, x => x.GetAllJudicialTasksForParty(User.PartyId));
        }
        public JudicialTasks GetAllJudicialTasksForPartyForDate(System.DateTime date)
        {
            // Both bounds are date.Date, so the time part is dropped and the range covers one
            // calendar day; for example, 14:30 on a day becomes that day's 00:00 for both start
            // and end.
            return BaseBussinessHelper.Execute<IJudicialTask, JudicialTasks>(_judicialTaskRep, x => x.GetAllJudicialTasksForPartyByDateRange(User.PartyId, date.Date, date.Date));
        }

        public JudicialTask GetJudicialTask(int judicialTaskId)
        {
            return BaseBussinessHelper.Execute<IJudicialTask, JudicialTask>(_judicialTaskRep, x => x.GetJudicialTask(judicialTaskId));
        }

        public JudicialGroupedTask GetAllJudicialTasksForPartyByDateRange(DateTime start, DateTime end)
        {
            JudicialGroupedTask confirmModel = new JudicialGroupedTask { success = 1 };

            // Maps each task to a one-day entry from DueDate to DueDate plus one day, both in Unix
            // milliseconds. For example, a DueDate of 1970-01-02 00:00 UTC gives a start of
            // 86400000 and an end of 172800000.
            confirmModel.result = new TaskResults(BaseBussinessHelper.Execute<IJudicialTask, JudicialTasks>(_judicialTaskRep, x => x.GetAllJudicialTasksForPartyByDateRange(User.PartyId, start, end)).Select(x => new TaskResult() { id = x.JudicialTaskID, title = x.Title, start = this.ToJsonTicks(x.DueDate), end = ToJsonTicks(x.DueDate.AddDays(1)) }));
            return confirmModel;
        }
        /// <summary>
        /// Converts to UTC first, and a value of Unspecified kind is treated as local time. It then
        /// subtracts the epoch's ticks and divides by 10000 ticks per millisecond. Integer division
        /// truncates, so instants before 1970 round toward the epoch.
        /// </summary>
        private long ToJsonTicks(DateTime value)
        {
            return (value.ToUniversalTime().Ticks -
                    new DateTime(1970, 1, 1, 0, 0, 0, DateTimeKind.Utc).Ticks) / 10000;
        }
        public AssignParties GetAssignParties()
        {
            return BaseBussinessHelper.Execute<IJudicialTask, AssignParties>(_judicialTaskRep, x => x.GetAssignParties());
        }

        public void InsertJudicialTask(JudicialTask task)
        {
            BaseBussinessHelper.Execute<IJudicialTask>(_judicialTaskRep, x => x.InsertJudicialTask(task, User.PartyId));
        }

        public void UpdateJudicialTask(JudicialTask task)
        {
            BaseBussinessHelper.Execute<IJudicialTask>(_judicialTaskRep, x => x.UpdateJudicialTask(task, User.PartyId));
        }

        public void SetCompleteState(JudicialTask task)
        {
            BaseBussinessHelper.Execute<IJudicialTask>(_judicialTaskRep, x => x.SetCompleteState(task, User.PartyId));
        }

        public void DeleteJudicialTask(JudicialTask task)
        {
            // Unlike the other writes, this passes only the task and no party id.
            BaseBussinessHelper.Execute<IJudicialTask>(_judicialTaskRep, x => x.DeleteJudicialTask(task));
        }
    }
}

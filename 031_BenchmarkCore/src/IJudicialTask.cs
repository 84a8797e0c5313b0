/*
 * Contract for judicial tasks. It reads one task or a party's tasks, optionally within a date
 * range, lists assignable parties, and inserts, updates, completes or deletes a task. Writes take
 * the whole JudicialTask, and only delete takes no party id.
 */
using Benchmark.Core.Entities;
using System;

namespace Benchmark.Core
{
	public interface IJudicialTask : IDAL
	{
		JudicialTask GetJudicialTask(int judicialTaskId);

		JudicialTasks GetAllJudicialTasksForParty(int partyId);

		JudicialTasks GetAllJudicialTasksForPartyByDateRange(int partyId, DateTime start, DateTime end);

		AssignParties GetAssignParties();

		void InsertJudicialTask(JudicialTask task, int partyid);

		void UpdateJudicialTask(JudicialTask task, int partyid);

		void SetCompleteState(JudicialTask task, int partyId);

		void DeleteJudicialTask(JudicialTask task);
	}
}

/*
 * Reads, creates, changes, completes and deletes judicial tasks for a party, and lists the parties
 * a task can be assigned to, all through named stored procedures. The four write methods hand the
 * call to BenchmarkDataServiceClass when DataServiceSettings enables it. Otherwise they bind the
 * task's fields to a command themselves. InsertJudicialTask writes the new ID back into the task
 * object, and the update, complete-state and delete calls use that ID as their key. A task
 * therefore needs a real ID, from an insert or a load, before those calls mean anything.
 */
using System;
using Benchmark.Core;
using Benchmark.Core.Database;
// using AppServices; (declared nowhere in the suite)

namespace Benchmark.Data
{
    public class dalJudicialTask : baseDal, IJudicialTask, IDAL, IdalJudicialTaskDataService
    {
        #region Datbase Objects
        /// <summary>
        /// Each constant names one procedure, so the parameter names bound in the matching method
        /// must fit that procedure.
        /// </summary>
        private const string updateSp = "Web_UpdateJudicialTask";
        private const string insertSp = "Web_InsertJudicialTask";
        private const string getAssignParties = "Web_GetPartiesToAssignToTask";
        private const string deleteSp = "Web_DeleteJudicialTask";
        private const string getJudicialTask = "Web_GetJudicialTask";
        private const string completeStateSp = "Web_SetJudicialTaskCompleteState";
        private const string getAllForPartySp = "Web_GetAllJudicialTasksForParty";
        private const string getAllForPartyByDateRangeSp = "Web_GetAllJudicialTasksForPartyByDateRange";
        #endregion

        #region Initialization.

        /// <summary>
        /// Initializes a new instance of the <see cref="dalJudicialTask"/> class.
        /// </summary>
        /// <param name="connection">The potential connection settings to use</param>
        /// <param name="user">The user that is accessing the data</param>
        public dalJudicialTask(ConnectionInfo connection, IUser user, Core.ICache cache)
            : base(connection, user, cache)
        { }

        #endregion

        /// <summary>
        /// Maps a single row from the reader into one JudicialTask through Utl.
        /// </summary>
        public JudicialTask GetJudicialTask(int judicialTaskId)
        {
            using (var command = NewCommand(getJudicialTask))
            {
                command.NewParameter.Int32Parameter("@JudicialTaskID", judicialTaskId);

                using (var reader = command.ExecuteReader())
                {
                    return Utl.ReaderToCoreObject<JudicialTask>(reader, true);
                }
            }
        }
         
        /// <summary>
        /// The empty JudicialTasks created first is replaced by the mapped result.
        /// </summary>
        public JudicialTasks GetAllJudicialTasksForParty(int partyId)
        {
            JudicialTasks retVal = new JudicialTasks();

            using (var command = NewCommand(getAllForPartySp))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (var reader = command.ExecuteReader())
                {
                    retVal = Utl.ReaderToCoreObjectCollection<JudicialTasks, JudicialTask>(reader, true);
                }
            }

            return retVal;
        }

        /// <summary>
        /// start and end are sent with their time of day included, unlike the date-part bounds in
        /// dalInCourt.
        /// </summary>
        public JudicialTasks GetAllJudicialTasksForPartyByDateRange(int partyId, DateTime start, DateTime end)
        {
            JudicialTasks retVal = new JudicialTasks();

            using (var command = NewCommand(getAllForPartyByDateRangeSp))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);
                command.NewParameter.DateTimeParameter("@StartDate", start);
                command.NewParameter.DateTimeParameter("@EndDate", end);

                using (var reader = command.ExecuteReader())
                {
                    retVal = Utl.ReaderToCoreObjectCollection<JudicialTasks, JudicialTask>(reader, true);
                }
            }

            return retVal;
        }

        /// <summary>
        /// Binds no parameters, so the procedure alone decides which parties are listed.
        /// </summary>
        public AssignParties GetAssignParties()
        {
            AssignParties retVal = new AssignParties();

            using (var command = NewCommand(getAssignParties))
            {               
                using (var reader = command.ExecuteReader())
                {
                    retVal = Utl.ReaderToCoreObjectCollection<AssignParties, AssignParty>(reader, true);
                }
            }

            return retVal;
        }

        /// <summary>
        /// Both branches take the same task and party; only the database branch is shown setting
        /// JudicialTaskID.
        /// </summary>
        [System.DataService]
        public void InsertJudicialTask(JudicialTask task, int partyid)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new Data.BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                service.InsertJudicialTask(task, partyid);
                return;
            }

            using (var command = NewCommand(insertSp))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyid);
                command.NewParameter.StringParameter("@Title", task.Title);
                command.NewParameter.StringParameter("@Description", task.Description);

                // An unset date equals DateTime.MinValue, so its parameter is left off. A task
                // with only a DueDate sends @DueDate alone among the three dates.
                if (task.StartDate > DateTime.MinValue)
                    command.NewParameter.DateTimeParameter("@StartDate", task.StartDate);

                if (task.DueDate > DateTime.MinValue)
                    command.NewParameter.DateTimeParameter("@DueDate", task.DueDate);

                if (task.CompleteDate > DateTime.MinValue)
                    command.NewParameter.DateTimeParameter("@CompleteDate", task.CompleteDate);

                // CaseDocketID is sent only when it is positive, so 0 or a negative value means no
                // linked docket entry is passed.
                if (task.CaseDocketID > 0)
                    command.NewParameter.Int32Parameter("@CaseDocketID", task.CaseDocketID);

                command.NewParameter.Int32Parameter("@AssignedToPartyID", task.AssignedToPartyID);

                // The scalar result becomes the task's JudicialTaskID. UpdateJudicialTask,
                // SetCompleteState and DeleteJudicialTask later send it as @JudicialTaskID.
                task.JudicialTaskID = command.ExecuteScalarInt();
            }
        }

        /// <summary>
        /// Keys by task.JudicialTaskID. Dates follow the same DateTime.MinValue rule as
        /// InsertJudicialTask.
        /// </summary>
        [System.DataService]
        public void UpdateJudicialTask(JudicialTask task, int partyid)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new Data.BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                service.UpdateJudicialTask(task, partyid);
                return;
            }

            using (var command = NewCommand(updateSp))
            {                
                command.NewParameter.Int32Parameter("@JudicialTaskID", task.JudicialTaskID);
                command.NewParameter.Int32Parameter("@PartyID", partyid);
                command.NewParameter.StringParameter("@Title", task.Title);
                command.NewParameter.StringParameter("@Description", task.Description);

                if (task.StartDate > DateTime.MinValue)
                {
                    command.NewParameter.DateTimeParameter("@StartDate", task.StartDate);
                }

                if (task.DueDate > DateTime.MinValue)
                {
                    command.NewParameter.DateTimeParameter("@DueDate", task.DueDate);
                }

                if (task.CompleteDate > DateTime.MinValue)
                {
                    command.NewParameter.DateTimeParameter("@CompleteDate", task.CompleteDate);
                }

                // CaseDocketID is not among the parameters this method sends.
                command.NewParameter.Int32Parameter("@AssignedToPartyID", task.AssignedToPartyID);

                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Sends only the task ID, the party and the Complete flag. Title, description and dates
        /// are not sent.
        /// </summary>
        [System.DataService]
        public void SetCompleteState(JudicialTask task, int partyId)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new Data.BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                service.SetCompleteState(task, partyId);
                return;
            }

            using (var command = NewCommand(completeStateSp))
            {                
                command.NewParameter.Int32Parameter("@JudicialTaskID", task.JudicialTaskID);
                command.NewParameter.Int32Parameter("@PartyID", partyId);
                command.NewParameter.BoolParameter("@Complete", task.Complete);
                command.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Only JudicialTaskID is read from the task object; no party is sent with it.
        /// </summary>
        [System.DataService]
        public void DeleteJudicialTask(JudicialTask task)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var service = new Data.BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, this._user);
                service.DeleteJudicialTask(task);
                return;
            }

            using (var command = NewCommand(deleteSp))
            {
                command.NewParameter.Int32Parameter("@JudicialTaskID", task.JudicialTaskID);                
                command.ExecuteNonQuery();
            }
        }
    }
}

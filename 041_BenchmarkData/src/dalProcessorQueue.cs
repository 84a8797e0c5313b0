/*
 * Stores processor queue requests. SaveRequest either forwards the DTO to the remote data service,
 * when DataServiceSettings asks for it, or writes it through Web_SaveProcessorQueue and returns
 * the new queue id.
 */
using System.Data.Common;
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
    public class dalProcessorQueue : baseDal, IProcessorQueue, IDAL, IdalProcessorQueueDataService
    {
        #region constructors
        public dalProcessorQueue(Benchmark.Core.ConnectionInfo connection, IUser user, ICache cache)
            : base(connection, user, cache)
        { }
        #endregion constructors

        /// <summary>
        /// The DTO's UniqueId is sent as its string form, and State, ProcessorId and
        /// CreateAppUserId as integers.
        /// </summary>
        [System.DataService]
        public int SaveRequest(ProcessorQueueDTO processorQueue)
        {
            if (DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                return dataService.SaveRequest(processorQueue);
            }

            using (dalCommand command = NewCommand("Web_SaveProcessorQueue"))
            {
                command.NewParameter.StringParameter("@uniqueId", processorQueue.UniqueId.ToString());
                command.NewParameter.StringParameter("@data", processorQueue.Data);
                command.NewParameter.Int32Parameter("@state", processorQueue.State);
                command.NewParameter.Int32Parameter("@processorId", processorQueue.ProcessorId);
                command.NewParameter.Int32Parameter("@createAppUserId", processorQueue.CreateAppUserId);
                // @queueId is declared as an output parameter before execution, so its value can
                // be read from command.Output after ExecuteNonQuery and returned to the caller.
                command.NewParameter.Int32OutParameter("@queueId");
                command.ExecuteNonQuery();
                return command.Output.GetOutInt32("@queueId");
            }
        }

        #region IDAL Members

        /// <summary>
        /// Explicit IDAL implementation that exposes the cache held by baseDal.
        /// </summary>
        ICache IDAL.Cache
        {
            get { return Cache; }
        }

        #endregion
    }
}

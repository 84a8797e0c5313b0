namespace Benchmark.Domain.MainModule.TaskTypes
{
    using System.Linq;
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;

    /// <summary>
    /// Defines contracts for the tasktype repository
    /// </summary>
    public interface ITaskTypeRepository : IRepository<cTaskType>
    {
        /// <summary>
        /// Gets a Task Type by its Id from the repository.
        /// </summary>
        /// <param name="id">The Id of the task type to find</param>
        /// <returns>
        /// The cTaskType with the given Id
        /// </returns>
        cTaskType ItemById(int id);
    }
}

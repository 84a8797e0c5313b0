/*
 * Fetches one cTaskType by ID through the main module unit of work, relying on the base Repository
 * for everything else.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Repositories {
    #region Namespaces
    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Domain.MainModule.TaskTypes;
    using Benchmark.Infrastructure.Data.MainModule.Resources;
    using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
    using System;
    using System.Globalization;
    using System.Linq;
    using FENRIZA.Infrastructure.CrossCutting.Logging;
    using FENRIZA.Infrastructure.Data.Core;
    using FENRIZA.Utilities;
    #endregion

    public class TaskTypeRepository : Repository<cTaskType>, ITaskTypeRepository {
        #region Constructors

        public TaskTypeRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager) { }

        #endregion // Constructors

        #region Required Interface Members

        /// <summary>
        /// Queries the repository and returns a <see cref="cTaskType" /> identified by the unique idetifier.
        /// </summary>
        /// <param name="id">The unique ID number of the <see cref="cTaskType" /> to be obtained.</param>
        /// <exception cref="InvalidOperationException" />
        public cTaskType ItemById (int id) {
            // Zero and negative IDs are rejected before any query runs; the text "id" is the
            // exception's message.
            if (id <= 0)
                throw new ArgumentException("id");

            // The as-cast gives null instead of throwing when the unit of work is another type,
            // which leads to the exception below.
            var context = UnitOfWork as IMainModuleUnitOfWork;

            // SingleOrDefault yields null when no row matches and throws when several share the
            // ID.
            if (context != null)
                return context.TaskTypes.Where(x => x.TaskTypeID == id).SingleOrDefault();

            // Reached only when the cast failed; the message names this concrete repository type.
            throw new InvalidOperationException(string.Format(CultureInfo.InvariantCulture, Messages.exception_InvalidStoreContext, GetType().Name));
        }

        #endregion // Required Interface Members
    }
}

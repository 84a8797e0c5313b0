/*
 * A repository for cCaseTask entities that declares no members of its own, so all data access
 * comes from the base Repository.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Repositories {
    using Benchmark.Domain.MainModule.CaseTasks;
    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
    using FENRIZA.Infrastructure.CrossCutting.Logging;
    using FENRIZA.Infrastructure.Data.Core;

    public class CaseTaskRepository : Repository<cCaseTask>, ICaseTaskRepository {
        #region Constructors

        /// <summary>
        /// Passes the unit of work and trace manager straight to the base class.
        /// </summary>
        public CaseTaskRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager) { }

        #endregion // Constructors
    }
}

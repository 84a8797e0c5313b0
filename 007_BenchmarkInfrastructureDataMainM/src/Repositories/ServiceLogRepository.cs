using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Services;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    /// <summary>
    /// IRepository implementation for cServiceLog entities
    /// </summary>
    public class ServiceLogRepository : Repository<cServiceLog>, IServiceLogRepository
    {
        #region Constructor
        /// <summary>
        /// Initializes a new instance of the <see cref="ServiceLogRepository"/> class.
        /// </summary>
        /// <param name="unitOfWork">The unit of work.</param>
        /// <param name="traceManager">The Trace Manager.</param>
        public ServiceLogRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager) { }
        #endregion
    }
}

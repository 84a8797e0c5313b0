/*
 * Gives cCaseEvent records the generic repository behaviour unchanged: it passes the main-module
 * unit of work and trace manager to the base class and adds no queries of its own.
 */
using Benchmark.Domain.MainModule.CaseEvents;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CaseEventRepository : Repository<cCaseEvent>, ICaseEventRepository
    {
        public CaseEventRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }
    }
}

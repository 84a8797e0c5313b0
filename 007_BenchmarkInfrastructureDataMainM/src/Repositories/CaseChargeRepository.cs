/*
 * Gives cCaseCharge records the generic repository behaviour unchanged: it passes the main-module
 * unit of work and trace manager to the base class and adds no queries of its own.
 */
using Benchmark.Domain.MainModule.CaseCharges;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CaseChargeRepository : Repository<cCaseCharge>, ICaseChargeRepository
    {
        public CaseChargeRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager)
            : base(unitOfWork, traceManager)
        { }
    }
}

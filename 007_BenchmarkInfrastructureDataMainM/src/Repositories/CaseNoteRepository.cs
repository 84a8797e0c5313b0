/*
 * Gives case notes a repository with no queries of its own; all of its data access comes from the
 * generic Repository base, built on the main module unit of work.
 */
using FENRIZA.Infrastructure.CrossCutting.Logging;
using FENRIZA.Infrastructure.Data.Core;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.CaseNotes;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;

namespace Benchmark.Infrastructure.Data.MainModule.Repositories
{
    public class CaseNoteRepository : Repository<cCaseNote>, ICaseNoteRepository
    {
        public CaseNoteRepository(IMainModuleUnitOfWork unitOfWork, ITraceManager traceManager) : base(unitOfWork, traceManager)
        {
        }
    }
}

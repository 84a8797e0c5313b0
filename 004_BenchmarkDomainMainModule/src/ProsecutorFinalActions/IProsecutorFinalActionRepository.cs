/*
 * Declares prosecutor final action lookups on the generic repository, each returning one record
 * found by prosecutor code or by description.
 */
namespace Benchmark.Domain.MainModule.ProsecutorFinalActions
{
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Domain.Core;
    using FENRIZA.Domain.Core.Specification;

    public interface IProsecutorFinalActionRepository : IRepository<cProsecutorFinalAction>
    {
        cProsecutorFinalAction GetByProsecutorCode(string code);

        cProsecutorFinalAction GetByDescription(string description);
    }
}

/*
 * Declares code lookups within a lookup group, prosecutor and county-branch lookups, and an
 * IQueryable of all branches that callers can filter further.
 */
namespace Benchmark.Domain.MainModule.Entities
{
    using System.Linq;

    public interface IGlobalLookup
    {
        cLookup GetByCode(string code, string lookupGroup);
        cLookup ByCode(string code, string lookupGroup);
        string GetDescriptionForCode(string code, string lookupGroup);
        cProsecutorFinalAction GetByProsecutorCode(string code);
        cCountyBranch GetByCountyBranchCode(string branchCode);
        IQueryable<cCountyBranch> GetAllCountyBranches();                
    }
}

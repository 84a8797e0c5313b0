using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Lookups
{
  /// <summary>
  /// Lookup data access, also covering county branches.
  /// </summary>
  public interface ILookupRepository : IRepository<cLookup>
  {
    /// <summary>
    /// return cLookup			ByCode(LookupSpecification spec);
    /// </summary>
    /// <param name="spec"></param>
    /// <returns></returns>
    cLookup ByCode(LookupSpecification spec);

    /// <summary>
    /// return cLookup			ByCode(string code, string lookupGroup);
    /// </summary>
    /// <param name="code"></param>
    /// <param name="lookupGroup"></param>
    /// <returns></returns>
    cLookup ByCode(string code, string lookupGroup);

    /// <summary>
    /// IQueryable<cLookup>		ByGroup(string lookupGroup);
    /// </summary>
    /// <param name="lookupGroup"></param>
    /// <returns></returns>
    IQueryable<cLookup> ByGroup(string lookupGroup);

    /// <summary>
    /// cCountyBranch   GetByCountyBranchCode(string branchCode);
    /// </summary>
    /// <param name="branchCode"></param>
    /// <returns></returns>
    cCountyBranch GetByCountyBranchCode(string branchCode);

    /// <summary>
    /// IQueryable<cCountyBranch> GetAllCountyBranches();
    /// </summary>
    /// <returns></returns>
    IQueryable<cCountyBranch> GetAllCountyBranches();

    /// <summary>
    /// cLookup ByGroupAndDescription(string lookupGroup, string description)
    /// </summary>
    /// <param name="lookupGroup"></param>
    /// <param name="description"></param>
    /// <returns></returns>
    cLookup ByGroupAndDescription(string lookupGroup, string description);
  }
}

using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CountyBranches
{
  /// <summary>
  /// County branch data access.
  /// </summary>
  public interface ICountyBranchRepository : IRepository<cCountyBranch>
  {
    /// <summary>
    /// GetByCountyBranchCode
    /// </summary>
    /// <param name="branchCode"></param>
    /// <returns></returns>
    cCountyBranch GetByCountyBranchCode(string branchCode);

    /// <summary>
    /// GetCountyBranchByID
    /// </summary>
    /// <param name="countyBranchID"></param>
    /// <returns></returns>
    cCountyBranch GetCountyBranchByID(int countyBranchID);

    /// <summary>
    /// All
    /// </summary>
    /// <returns></returns>
    IQueryable<cCountyBranch> GetAllCountyBranches();

    /// <summary>
    /// AssignCountyBranch
    /// </summary>
    /// <param name="courtTypeID"></param>
    /// <param name="obtsNumber"></param>
    /// <returns></returns>
    int AssignCountyBranch(int courtTypeID, string obtsNumber);
  }
}

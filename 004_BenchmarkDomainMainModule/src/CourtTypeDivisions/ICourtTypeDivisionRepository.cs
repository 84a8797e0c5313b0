using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CourtTypeDivisions
{
  public interface ICourtTypeDivisionRepository : IRepository<cCourtTypeDivision>
  {
    /// <summary>
    /// ByCourtTypeAndCountyBranchId
    /// </summary>
    /// <param name="courtTypeId"></param>
    /// <param name="countyBranchId"></param>
    /// <returns></returns>
    IQueryable<cCourtTypeDivision> ByCourtTypeAndCountyBranchId(int courtTypeId, int countyBranchId);

    /// <summary>
    /// ByCaseTypeAndCountyBranchId
    /// </summary>
    /// <param name="caseTypeId"></param>
    /// <param name="countyBranchId"></param>
    /// <returns></returns>
    IQueryable<cCourtTypeDivision> ByCaseTypeAndCountyBranchId(int caseTypeId, int countyBranchId);
  }
}

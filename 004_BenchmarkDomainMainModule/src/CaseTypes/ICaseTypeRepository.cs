using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;  

namespace Benchmark.Domain.MainModule.CaseTypes
{
  /// <summary>
  /// Case type data access.
  /// </summary>
  public interface ICaseTypeRepository : IRepository<cCaseType>
  {
    /// <summary>
    /// All
    /// </summary>
    /// <returns></returns>
    IQueryable<cCaseType> All();

    /// <summary>
    /// CaseTypeById
    /// </summary>
    /// <param name="id"></param>
    /// <returns></returns>
    cCaseType ItemById(int id);

    /// <summary>
    /// GetCaseTypesByCourtTypeID
    /// </summary>
    /// <param name="id"></param>
    /// <returns></returns>
    IQueryable<cCaseType> GetCaseTypesByCourtTypeID(int id);

    /// <summary>
    /// AssignCaseType
    /// </summary>
    /// <param name="caseTypeID"></param>
    /// <param name="countyBranchID"></param>
    /// <returns></returns>
    int AssignCaseType(int caseTypeID, int countyBranchID);
  }
}

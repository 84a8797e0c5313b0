using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CourtTypes
{
  /// <summary>
  /// Court type data access, including case sequence numbering.
  /// </summary>
  public interface ICourtTypeRepository : IRepository<cCourtType>
  {
    /// <summary>
    /// All
    /// </summary>
    /// <returns></returns>
    IQueryable<cCourtType> All();

    /// <summary>
    /// CourtTypeById
    /// </summary>
    /// <param name="id"></param>
    /// <returns></returns>
    cCourtType ItemById(int id);

    /// <summary>
    /// CourtTypeByCourtTypeCode
    /// </summary>
    /// <param name="courtTypeCode"></param>
    /// <returns></returns>
    cCourtType ItemByCourtTypeCode(string courtTypeCode);

    /// <summary>
    /// NextSequenceNumber
    /// </summary>
    /// <param name="courtType"></param>
    /// <param name="caseOpenDate"></param>
    /// <returns></returns>
    int NextSequenceNumber(cCourtType courtType, System.DateTime caseOpenDate);

    /// <summary>
    /// GetCasePartyTypeForCourtTypeIdAndSpecialUseCode
    /// </summary>
    /// <param name="courtTypeID"></param>
    /// <param name="specialUseCode"></param>
    /// <returns></returns>
    cCasePartyType GetCasePartyTypeForCourtTypeIdAndSpecialUseCode(int courtTypeID, int specialUseCode);
  }
}

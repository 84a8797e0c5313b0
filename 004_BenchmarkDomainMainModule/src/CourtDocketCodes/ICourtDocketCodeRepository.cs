using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CourtDocketCodes
{
  /// <summary>
  /// Docket code lookup by id or by code, returning either the id or the whole record.
  /// </summary>
  public interface ICourtDocketCodeRepository : IRepository<cDocketCode>
  {
    /// <summary>
    /// DocketCodeById
    /// </summary>
    cDocketCode ItemById(int id);

    /// <summary>
    /// GetCourtDocketCodeIdForCode
    /// </summary>
    /// <param name="docketCode"></param>
    /// <returns></returns>
    int GetCourtDocketCodeIdForCode(string docketCode);

    /// <summary>
    /// GetCourtDocketCodeByCode
    /// </summary>
    /// <param name="docketCode"></param>
    /// <returns></returns>
    cDocketCode GetCourtDocketCodeByCode(string docketCode);
  }
}

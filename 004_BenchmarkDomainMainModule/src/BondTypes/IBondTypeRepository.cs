using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.BondTypes
{
  /// <summary>
  /// Interface for BondTypeRepository class
  /// </summary>
  public interface IBondTypeRepository : IRepository<cBondType>
  {
    /// <summary>
    /// ItemByBondTypeCode
    /// </summary>
    /// <param name="bondTypeCode"></param>
    /// <returns></returns>
    cBondType ItemByBondTypeCode(string bondTypeCode);

    /// <summary>
    /// BondTypeById
    /// </summary>
    /// <param name="id"></param>
    /// <returns></returns>
    cBondType ItemById(int id);
  }
}

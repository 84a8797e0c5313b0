using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.BondStatuses
{
  /// <summary>
  /// Interface for BondStatusRepository class
  /// </summary>
  public interface IBondStatusRepository : IRepository<cBondStatus>
  {
    /// <summary>
    /// ItemByBondStatus
    /// </summary>
    /// <param name="bondStatus"></param>
    /// <returns></returns>
    cBondStatus ItemByBondStatus(string bondStatus);
  }
}

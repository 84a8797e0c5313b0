using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CaseCharges
{
  /// <summary>
  /// Case charge data access; add, modify and remove come from IRepository (implemented in 007).
  /// </summary>
  public interface ICaseChargeRepository : IRepository<cCaseCharge>
  {
  }
}

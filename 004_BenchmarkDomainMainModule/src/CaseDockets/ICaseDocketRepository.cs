using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CaseDockets
{
  /// <summary>
  /// Case docket data access; add, modify and remove come from IRepository (implemented in 007).
  /// </summary>
  public interface ICaseDocketRepository : IRepository<cCaseDocket>
  {
  }
}

using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CaseEvents
{
  /// <summary>
  /// Case event data access; add, modify and remove come from IRepository (implemented in 007).
  /// </summary>
  public interface ICaseEventRepository : IRepository<cCaseEvent>
  {
  }
}

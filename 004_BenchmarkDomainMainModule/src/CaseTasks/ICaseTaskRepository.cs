using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CaseTasks
{
  /// <summary>
  /// Case task data access; add, modify and remove come from IRepository (implemented in 007).
  /// </summary>
  public interface ICaseTaskRepository : IRepository<cCaseTask>
  {
  }
}

using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Services
{
  /// <summary>
  /// Service log data access; add, modify and remove come from IRepository (implemented in 007).
  /// </summary>
  public interface IServiceLogRepository : IRepository<cServiceLog>
  {
  }
}

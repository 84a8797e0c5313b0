using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Divisions
{
  /// <summary>
  /// Division Respository Interface
  /// </summary>
  public interface IDivisionRepository : IRepository<cDivision>
  {
    /// <summary>
    /// DivisionById
    /// </summary>
    /// <param name="divisonId"></param>
    /// <returns></returns>
    cDivision ItemById(int divisonId);
  }
}

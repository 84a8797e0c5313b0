using System.Linq;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.AutoFields
{
  /// <summary>
  /// IAutoFieldRepository
  /// </summary>
  public interface IAutoFieldRepository  
  {
    /// <summary>
    /// GetAllAutoFields
    /// </summary>
    /// <returns></returns>
    IQueryable<cAutoField> GetAllAutoFields();

  }
}

using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Dockets
{
  /// <summary>
  /// IAutoDocketFieldRepository
  /// </summary>
  public interface IAutoDocketFieldRepository : IRepository<cAutoDocketField>
  {
    /// <summary>
    /// ByTableName
    /// </summary>
    /// <param name="tableName"></param>
    /// <returns></returns>
    IQueryable<cAutoDocketField> ByTableName(string tableName);
  }
}

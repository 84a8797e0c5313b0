using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;
 

namespace Benchmark.Domain.MainModule.AutoTaskFields
{
  /// <summary>
  /// IAutoTaskFieldRepository
  /// </summary>
  public interface IAutoTaskFieldRepository : IRepository<cAutoTaskField>
  {
    /// <summary>
    /// BY Table Name
    /// </summary>
    /// <param name="tableName"></param>
    /// <returns></returns>
    IQueryable<cAutoTaskField> ByTableName(string tableName);

  }
}

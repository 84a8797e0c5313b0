using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Endorsements
{
  /// <summary>
  /// Interface for EndorsementRepository class
  /// </summary>
  public interface IEndorsementRepository : IRepository<cEndorsement>
  {
    /// <summary>
    /// GetByCode
    /// </summary>
    /// <param name="code"></param>
    /// <returns></returns>
    cEndorsement GetByCode(string code);
  }
}

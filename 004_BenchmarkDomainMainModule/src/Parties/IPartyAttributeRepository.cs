using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Parties
{
  /// <summary>
  /// Party attribute data access; add, modify and remove come from IRepository (implemented in 007).
  /// </summary>
  public interface IPartyAttributeRepository : IRepository<cPartyAttribute>
  {
  }
}

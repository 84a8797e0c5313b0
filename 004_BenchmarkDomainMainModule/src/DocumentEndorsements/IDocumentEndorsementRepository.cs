using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.DocumentEndorsements
{
  /// <summary>
  /// Document endorsement data access; add, modify and remove come from IRepository (implemented in 007).
  /// </summary>
  public interface IDocumentEndorsementRepository : IRepository<cDocumentEndorsement>
  {
  }
}

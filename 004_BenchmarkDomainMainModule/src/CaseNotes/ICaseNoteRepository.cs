using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CaseNotes
{
  /// <summary>
  /// Case note data access; add, modify and remove come from IRepository (implemented in 007).
  /// </summary>
  public interface ICaseNoteRepository : IRepository<cCaseNote>
  {
  }
}

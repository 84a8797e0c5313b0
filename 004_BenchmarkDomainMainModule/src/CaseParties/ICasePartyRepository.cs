using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CaseParties
{
  /// <summary>
  /// Case party data access by its own key.
  /// </summary>
  public interface ICasePartyRepository : IRepository<cCaseParty>
  {
    // Get a single CaseParty from the repository
    cCaseParty GetByCasePartyID(int casePartyId);
   
  }
}

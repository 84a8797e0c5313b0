using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Parties
{
  /// <summary>
  /// Interface for PartyNameRepository class
  /// </summary>
  public interface IPartyNameRepository : IRepository<cPartyName>
  {
    /// <summary>
    /// Tell us if a party name is already in the system
    /// </summary>
    /// <returns></returns>
    bool PartyNameExists(int partyId, string lastOrBusinessName, string firstName, string middleName, string suffix);
  }
}

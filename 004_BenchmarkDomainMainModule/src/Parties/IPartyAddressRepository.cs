using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.Parties
{
  /// <summary>
  /// Party address data access.
  /// </summary>
  public interface IPartyAddressRepository : IRepository<cPartyAddress>
  {
    /// <summary>
    /// PartyAddressExists
    /// </summary>
    /// <param name="partyID"></param>
    /// <param name="address1"></param>
    /// <param name="address2"></param>
    /// <param name="city"></param>
    /// <param name="state"></param>
    /// <param name="zip"></param>
    /// <returns></returns>
    bool PartyAddressExists(int partyID, string address1, string address2, string city, string state, string zip);
  }
}

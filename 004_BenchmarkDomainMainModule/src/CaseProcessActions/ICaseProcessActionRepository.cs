using System.Linq;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CaseProcessActions
{
  /// <summary>
  /// Warrant lookup by number: one form returns a single action, the other a query of all matching
  /// actions.
  /// </summary>
  public interface ICaseProcessActionRepository : IRepository<cCaseProcessAction>
  {
    //Get a single Case Process Action from the repository
    cCaseProcessAction GetProcessActionID(int id);

    //Get a single Case Process Action from the repository
    cCaseProcessAction GetWarrantByNumber(string warrantNumber);

    /// <summary>
    /// Get details for associated case charge records
    /// </summary>
    /// <param name="caseProcessActionID"></param>
    /// <returns></returns>
    IQueryable<cCaseProcessActionCaseCharge> GetAssociatedCharges(int caseProcessActionID);

    /// <summary>
    /// GetProcessActionsByWarrantNumber
    /// </summary>
    /// <param name="warrantNumber"></param>
    /// <returns></returns>
    IQueryable<cCaseProcessAction> GetProcessActionsByWarrantNumber(string warrantNumber);
  }
}

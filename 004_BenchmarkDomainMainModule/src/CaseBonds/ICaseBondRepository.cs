using System.Collections.Generic;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;


namespace Benchmark.Domain.MainModule.CaseBonds
{
  /// <summary>
  /// Case bond data access.
  /// </summary>
  public interface ICaseBondRepository : IRepository<cCaseBond>
  {
    //Get a single Case Bond from the repository
    int GetCaseBondIdByCaseIdCaseChargeIdBookingNumberBondNumber(int caseId, int caseChargeId, string bookingNumber, string bondNumber);

    // Get Case Bond records from the repository
    IList<cCaseBond> GetCaseBondsByCaseId(int caseId);

    // Get Case Bond records from the repository
    IList<cCaseBond> GetCaseBondsByCaseChargeId(int caseChargeId);

    // Get Case Bond records from the repository
    IList<cCaseBond> GetCaseBondsByBondNumber(string bondNumber);
  }
}

using System.Collections.Generic;
using FENRIZA.Domain.Core;
using Benchmark.Domain.MainModule.Entities;

namespace Benchmark.Domain.MainModule.CourtCases
{
  /// <summary>
  /// Case data access, with lookups by number, booking, citation and warrant, plus case number
  /// counting and docket sequencing.
  /// </summary>
  public interface ICourtCaseRepository : IRepository<cCase>
  {
    // Get a single Case from the repository
    cCase FindCase(string caseNumber);

    /// <summary>
    /// GetCaseByID
    /// </summary>
    /// <param name="id"></param>
    /// <returns></returns>
    cCase GetCaseByID(int id);

    /// <summary>
    /// GetChargeDetails by CaseChargeID
    /// </summary>
    /// <param name="caseChargeId"></param>
    /// <returns></returns>
    cCaseCharge GetChargeDetails(int caseChargeId);

    /// <summary>
    /// Case Numbers that have the same CourtTypeID, CaseOpenYear and Sequence Number
    /// </summary>
    /// <param name="courtTypeId"></param>
    /// <param name="caseOpenYear"></param>
    /// <param name="caseSequenceNumber"></param>
    /// <param name="restrictStatus"></param>
    /// <returns></returns>
    int CaseNumberCount(int courtTypeId, int caseOpenYear, int caseSequenceNumber, bool restrictStatus = false);

    /// <summary>
    /// CaseNumberByCaseNumberFields
    /// </summary>
    /// <param name="courtTypeId"></param>
    /// <param name="caseOpenYear"></param>
    /// <param name="caseSequenceNumber"></param>
    /// <param name="restrictStatus"></param>
    /// <returns></returns>
    string CaseNumberByCaseNumberFields(int courtTypeId, int caseOpenYear, int caseSequenceNumber, bool restrictStatus = false);

    /// <summary>
    /// Case Numbers that have the same CaseNumber
    /// </summary>
    /// <param name="caseNumber"></param>
    /// <returns></returns>
    int CaseCountByCaseNumber(string caseNumber);

    /// <summary>
    /// GetCasesByBookingNumber
    /// </summary>
    /// <param name="bookingNumber"></param>
    /// <returns></returns>
    List<cCase> GetCasesByBookingNumber(string bookingNumber);

    /// <summary>
    /// FindCaseByBookingNumber
    /// </summary>
    cCase FindCaseByBookingNumber(string bookingNumber);

    /// <summary>
    /// FindCaseByBookingNumberAndObtsNumber
    /// </summary>
    cCase FindCaseByBookingNumberAndObtsNumber(string bookingNumber, string obtsNumber);

    /// <summary>
    /// FindCaseByBookingNumberAndArrestingCaseNumber
    /// </summary>
    cCase FindCaseByBookingNumberAndArrestingCaseNumber(string bookingNumber, string arrestingCaseNumber);

    /// <summary>
    /// FindCaseByBookingNumberAndChargeRefNumber
    /// </summary>
    cCase FindCaseByBookingNumberAndChargeRefNumber(string bookingNumber, string chargeRefNumber);

    /// <summary>
    /// FindCaseByCitationNumber
    /// </summary>
    /// <param name="citationNumber"></param>
    /// <returns></returns>
    cCase FindCaseByCitationNumber(string citationNumber);


    /// <summary>
    /// FindCaseByWarrantNumber
    /// </summary>
    /// <param name="warrantNumber"></param>
    /// <returns></returns>
    cCase FindCaseByWarrantNumber(string warrantNumber);

    /// <summary>
    /// GetArraignmentJudgeIdForCase
    /// </summary>
    /// <param name="caseId"></param>
    /// <returns></returns>
    int GetArraignmentJudgeIdForCase(int caseId);

    /// <summary>
    /// GetDocketCodeIdForCode
    /// </summary>
    /// <param name="code"></param>
    /// <returns></returns>
    int GetDocketCodeIdForCode(string code);

    /// <summary>
    /// SetGetNextDocketSequenceForDate
    /// </summary>
    /// <param name="caseID"></param>
    /// <param name="docketDate"></param>
    /// <param name="caseDocketID"></param>
    /// <returns></returns>
    int SetGetNextDocketSequenceForDate(int caseID, System.DateTime docketDate, int caseDocketID);
  }
}

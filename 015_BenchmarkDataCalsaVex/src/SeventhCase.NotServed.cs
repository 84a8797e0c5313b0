/*
 * Gives SeventhCase case-related signatures: lookups by case, party, docket, charge, bond, payment
 * plan, citation and document, plus one update and one delete. Each is tagged [IgnoreDALMethod]
 * and has NotImplementedException as its only statement. No field of the class is touched and no
 * argument is read, so a direct call fails at once whatever is passed, null and zero included.
 * Nothing here contacts the outside service.
 */
using System;
using System.Collections.Generic;
using Benchmark.Core;
using Benchmark.Core.Attributes;
using Benchmark.Core.Entities;

namespace Benchmark.Data.CalsaVex
{
    /// <summary>
    /// The ICase members that this provider does not serve. As with the provider's other such members,
    /// [IgnoreDALMethod] tells the business layer's dispatcher (016 BaseBussinessHelper.Execute) never to call
    /// them here and to ask the next provider (041 Benchmark.Data, the local database) instead.
    /// </summary>
    public partial class SeventhCase
    {
        /// <summary>
        /// The exception comes before any data is touched, so a delete through this object removes
        /// nothing.
        /// </summary>
        [IgnoreDALMethod]
        public int DeletePartyDocumentImportanceLink(int partyDocumentImportanceLinkId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public DocketCodes GetAllDocketCodes(int partyID)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The bond id has no range check; zero or negative ids throw the same way.
        /// </summary>
        [IgnoreDALMethod]
        public CourtCaseBond GetBond(int bondId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseComplianceRequiredAmounts GetCaseComplianceRequiredAmounts(int id)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseCompliances GetCaseCompliances(int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseDocketDocuments GetCaseDefendantMugShots(int caseID, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseParties GetCaseDispositions(int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseDocket GetCaseDocket(int caseDocketId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseEvidences GetCaseEvidences(int caseId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// An unknown query header id gives the same exception as a known one, since the id is
        /// never looked up.
        /// </summary>
        [IgnoreDALMethod]
        public CourtCase GetCaseFromQuerySaveHeader(int querySaveHeaderId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseRegistryGarnishments GetCaseGarnishments(int caseid)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Returns a plain int, so there is no zero or -1 answer for an unknown case number; null
        /// or empty text meets the same exception as a real number.
        /// </summary>
        [IgnoreDALMethod]
        public int GetCaseId(string casenumber)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseNoteDocuments GetCaseNoteDocuments(int caseNoteID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CasePSIs GetCasePSIs(int caseId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// This bool check throws rather than returning false, so it neither grants nor denies
        /// party access through this object.
        /// </summary>
        [IgnoreDALMethod]
        public bool GetCasePartyAccess(int partyid, int id)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseRegistryGarnishments GetCaseRegistries(int caseid)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseReopens GetCaseReopens(int caseChargeId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// acase is passed by ref, but the body throws before any assignment, so the caller's
        /// reference stays as it was. checkBCCS defaults to false, so one-argument calls bind here.
        /// </summary>
        [IgnoreDALMethod]
        public void GetCaseStyleAction(ref CourtCase acase, bool checkBCCS = false)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The caseids sequence is never enumerated, so a lazy query behind it does no work before
        /// the exception.
        /// </summary>
        [IgnoreDALMethod]
        public Dictionary<int, string> GetCaseStyles(IEnumerable<int> caseids)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseChargeInfo GetCharge(int chargeId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseCitation GetCitation(int citationID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseReopens GetCourtCaseReopens(int caseid)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtTypeCourtResults GetCourtResults()
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtTypeFees GetCourtTypeFees()
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseCures GetCures(int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public DetailsSummaryTextReplacement GetDetailsSummaryTextReplacements()
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public DocketCode GetDocketCode(int id)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// There are two GetDocketCodes overloads. One int (party id) binds here; two ints (case
        /// id, then party id) bind the next. Both throw alike.
        /// </summary>
        [IgnoreDALMethod]
        public DocketCodes GetDocketCodes(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public DocketCodes GetDocketCodes(int caseId, int partyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// All addresses come in one string, which is not split or parsed here.
        /// </summary>
        [IgnoreDALMethod]
        public CourtCaseEmailParties GetEmailParties(string emailAddresses)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseForeclosure GetForeclosure(int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PartyEmployments GetPartyActivities(int firstDefendantId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Keyed by document id and party id in that order; neither value is read.
        /// </summary>
        [IgnoreDALMethod]
        public PartyDocumentImportanceLink GetPartyDocumentImportanceLink(int documentId, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PartyDocumentImportanceLinks GetPartyDocumentImportanceLinksForDocket(int caseDocketId, int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public PartyTests GetPartyTesting(int firstDefendantId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCasePaymentPlan GetPaymentPlan(int paymentPlanId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Takes payment plan id, then case id. Both are int, so swapped arguments still compile
        /// and still end in the same exception.
        /// </summary>
        [IgnoreDALMethod]
        public CourtCasePaymentPlanCaseFees GetPaymentPlanCaseFees(int paymentPlanId, int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCasePaymentPlanCases GetPaymentPlanCases(int paymentPlanId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Counts return int with no fallback: even a party with nothing pending gets the
        /// exception, not 0.
        /// </summary>
        [IgnoreDALMethod]
        public int GetPendingDocumentsOverDueCount(int partyId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseChargeProbationDosages GetProbationDosages(int parentProbationCaseID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CaseChargeProbationSanctions GetProbationSanctions(int ParentProbationCaseID)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseRedemptions GetRedemptions(int caseId)
        {
            throw new NotImplementedException();
        }

        [IgnoreDALMethod]
        public CourtCaseHistorys GetRelatedCases(int caseid)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// As with the pending count, neither party id is read, and no 0 is returned for an empty
        /// party.
        /// </summary>
        [IgnoreDALMethod]
        public int GetTotalDocumentCount(int partyId, int currentPartyId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Takes no arguments and still throws; no value is computed or cached for it.
        /// </summary>
        [IgnoreDALMethod]
        public int GetWebPaymentTypeId()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The link is neither read nor changed, so the caller's object is left untouched when the
        /// exception propagates.
        /// </summary>
        [IgnoreDALMethod]
        public PartyDocumentImportanceLink UpdatePartyDocumentImportanceLink(PartyDocumentImportanceLink link, int partyId)
        {
            throw new NotImplementedException();
        }
    }
}

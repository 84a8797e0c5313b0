/*
 * Data-access contract for a court case and the records attached to it, including parties,
 * charges, dockets, documents, events, fees, payment plans, bonds, notes, reopens and related or
 * matching cases. Most members take an integer case id, and many also take a party id, then return
 * an entity collection from Benchmark.Core.Entities. Because it extends IDAL, any implementer also
 * exposes the options, cache and user shared by the other data interfaces.
 */
using System.Collections.Generic;
using Benchmark.Core.Entities;
using CaseReopens = Benchmark.Core.Entities.CaseReopens;

namespace Benchmark.Core
{
	public interface ICase : IDAL
	{
		/// <summary>
		/// acase is passed by ref, so the implementation may replace the caller's CourtCase
		/// reference and not only fill in its properties. checkBCCS defaults to false when it is
		/// omitted.
		/// </summary>
		void GetCaseStyleAction(ref CourtCase acase, bool checkBCCS = false);

		int GetWebPaymentTypeId();

		CourtCaseHistorys GetMatchingCases(int caseId, int partyId, string matchOn, bool attorney);

		CourtCaseHistorys GetRelatedCases(int caseid);

		CaseDocumentList GetSelectableDocuments(int CaseId);

		int GetTotalDocumentCount(int partyId, int currentPartyId);

		int GetPendingDocumentsOverDueCount(int partyId);

		CourtCase CaseExists(int caseId);

		int DeletePartyDocumentImportanceLink(int partyDocumentImportanceLinkId);

		DocketCodes GetAllDocketCodes(int partyID);

		/// <summary>
		/// partyId is optional and defaults to 0 when a caller passes only the case id.
		/// </summary>
		CourtCase GetCase(int id, int partyId = 0);

		CourtCaseCharge GetCaseChargeByID(int caseChargeId);
		CourtCaseCharges GetCaseCharges(int caseId);

		CaseDocketDocuments GetCaseDefendantMugShots(int caseID, int partyId);

		/// <summary>
		/// Looks up one docket entry by its own id. ICaseDocket.GetCaseDocket also takes getData
		/// and original flags and an optional case id.
		/// </summary>
		CourtCaseDocket GetCaseDocket(int caseDocketId);
		int GetCaseDocketCount(int caseId);
		CourtCaseDockets GetCaseDockets(int caseId, int partyId);
		CourtCaseEvents GetCaseEvents(int caseId);
		CourtCaseTransactions GetCaseTransactions(int caseId);
		CourtCaseFees GetCaseFees(int caseId);
		CourtCaseHistorys GetCaseHistory(int caseId);
		int GetCaseId(string casenumber);
		CourtCaseNotes GetCaseNotes(int caseId, int partyId);
		CourtCaseNoteDocuments GetCaseNoteDocuments(int caseNoteID);
		CourtCaseParties GetCaseParties(int caseId);
		CourtCaseEmail GetCourtCaseEmail(int caseId, int templateId);

		/// <summary>
		/// This lookup is keyed by case charge id, not by case id. GetCourtCaseReopens further down
		/// takes a case id and returns the aliased CaseReopens type instead.
		/// </summary>
		CourtCaseReopens GetCaseReopens(int caseChargeId);
		DocketCode GetDocketCode(int id);
		DocketCodes GetDocketCodes(int partyId);

		/// <summary>
		/// This overload adds a case id to the party-only form above. Both forms return
		/// DocketCodes, as GetAllDocketCodes does.
		/// </summary>
		DocketCodes GetDocketCodes(int caseId, int partyId);

		PartyDocumentImportanceLink GetPartyDocumentImportanceLink(int documentId, int partyId);

		PartyDocumentImportanceLinks GetPartyDocumentImportanceLinksForDocket(int caseDocketId, int partyId);

		CourtCasePaymentPlan GetPaymentPlan(int paymentPlanId);

		CourtCasePaymentPlanCaseFees GetPaymentPlanCaseFees(int paymentPlanId, int caseId);

		CourtCasePaymentPlanCases GetPaymentPlanCases(int paymentPlanId);

		CourtCasePaymentPlans GetPaymentPlans(int caseid);
		CourtCaseCitation GetCitation(int citationID);
		CourtCaseBond GetBond(int bondId);
		CourtCaseChargeInfo GetCharge(int chargeId);
		CourtCaseCitations GetCitations(int caseId);
		CourtCaseRedemptions GetRedemptions(int caseId);
		CourtCaseCures GetCures(int caseId);
		CourtCaseForeclosure GetForeclosure(int caseId);
		CourtCaseBonds GetBonds(int caseId);
		CourtCaseChargesInfo GetCharges(int caseId);
		bool InvolvedInCase(int caseId, int partyId);

		/// <summary>
		/// Returns a PartyDocumentImportanceLink, so callers can use the returned object in place
		/// of the one they passed in.
		/// </summary>
		PartyDocumentImportanceLink UpdatePartyDocumentImportanceLink(PartyDocumentImportanceLink link, int partyId);

		CourtCaseEmailParties GetEmailParties(string emailAddresses);

		CourtTypeCourtResults GetCourtResults();
		CourtTypeFees GetCourtTypeFees();
		CaseComplianceRequiredAmounts GetCaseComplianceRequiredAmounts(int id);
		CaseChargeProbationDosages GetProbationDosages(int parentProbationCaseID);
		CaseChargeProbationSanctions GetProbationSanctions(int ParentProbationCaseID);
		PartyEmployments GetPartyActivities(int firstDefendantId);
		PartyTests GetPartyTesting(int firstDefendantId);
		CasePSIs GetCasePSIs(int caseId);
		CaseCompliances GetCaseCompliances(int caseId);
		DetailsSummaryTextReplacement GetDetailsSummaryTextReplacements();
		CourtCaseParties GetCaseDispositions(int caseId);
		CourtCaseProcessActions GetCaseProcessActions(int caseID, int loggedInPartyID);
		/// <summary>
		/// The party id comes first and the case id, named id, comes second. Both are int, so
		/// swapped arguments still compile.
		/// </summary>
		bool GetCasePartyAccess(int partyid, int id);
		string GetFormattedCaseNumber(string caseNumber, bool ucn, bool efile);
		CourtCaseEvidences GetCaseEvidences(int caseId);
		CourtCase GetCaseFromQuerySaveHeader(int querySaveHeaderId);
		CaseRegistryGarnishments GetCaseRegistries(int caseid);
		CaseRegistryGarnishments GetCaseGarnishments(int caseid);
		/// <summary>
		/// CaseReopens resolves through the alias at the top to
		/// Benchmark.Core.Entities.CaseReopens, which is a different type from the CourtCaseReopens
		/// returned by GetCaseReopens.
		/// </summary>
		CaseReopens GetCourtCaseReopens(int caseid);
		/// <summary>
		/// Takes any sequence of case ids and returns an int-keyed dictionary of strings in one
		/// call, so callers need not make one call per case.
		/// </summary>
		Dictionary<int, string> GetCaseStyles(IEnumerable<int> caseids);

		CourtCaseEmail GetNotifyClerkEmail(int caseId, string subject, string body);
	}
}

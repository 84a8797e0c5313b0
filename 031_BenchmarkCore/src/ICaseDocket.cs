/*
 * Data-access contract for docket entries, their documents and signed documents, and the email and
 * service records linked to case documents. Each insert and update method takes an entity and
 * returns one of the same type.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface ICaseDocket : IDAL
	{
		CaseEmailDocument InsertCaseEmailDocument(CaseEmailDocument item);
		CaseDocumentService InsertCaseDocumentService(CaseDocumentService item);
		CaseDocumentService UpdateCaseDocumentService(CaseDocumentService item);
		CaseEmailDocument UpdateCaseEmailDocument(CaseEmailDocument item);

		/// <summary>
		/// caseId is optional and defaults to 0. getData and original are required flags, unlike
		/// the single-id ICase.GetCaseDocket.
		/// </summary>
		CourtCaseDocket GetCaseDocket(int id, bool getData, bool original, int caseId = 0);

		CaseDocketDocuments GetDocuments(int id);

		CaseDocumentService GetCaseDocumentService(int id);
		CaseEmailDocument GetCaseEmailDocument(int id);

		CaseDocketDocuments GetSignedDocuments(int id);

		int GetDocketIDFromDocumentID(int documentID);

		void ViewOnRequest(int caseDocketID, string email, int requestorPartyID, string ipAddress);
		bool GetCaseDocketPartyAccess(int partyid, int id);

		int InsertCaseEmail(string subject, string body, string from, int caseid);
	}
}

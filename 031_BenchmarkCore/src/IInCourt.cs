/*
 * Contract for documents handled in court. It covers listing completed, signed and pending
 * documents and their order comments, and the actions on a pending document: sign, reject,
 * forward, undo a sign or reject, change the due date, set a follow-up flag or mark it reviewed.
 */
using Benchmark.Core.Entities;
using System;

namespace Benchmark.Core
{
	public interface IInCourt : IDAL
	{
		InCourtDocuments GetCompletedInCourtDocumentsByDateRange(DateTime start, DateTime end, string casenumber, int partyID, int currentPartyID);
		byte[] GetSignatureForPartyId(int partyId);

		InCourtDocuments GetSignedInCourtDocumentsByCaseId(int caseId);

		InCourtDocuments GetDocuments(int userId, int currentPartyID);

		OrderComments GetOrderComments(int id, bool isPackage, int partyId);

		bool InsertOrderComment(int id, int partyId, string content, bool isPrivate, bool isPackage);

		bool UpdateOrderComment(int orderCommentId, string content, bool isPrivate);

		bool DeleteOrderComment(int orderCommentId);

		bool RejectPendingDocument(int qshId, int partyId, string rejectReason);

		/// <summary>
		/// Sign, reject and forward address a pending document by qshId, while UnSign and UnReject
		/// take a documentID.
		/// </summary>
		bool SignPendingDocument(int qshId, int partyId, byte[] signature);

		bool ForwardPendingDocument(int qshId, int senderId, int recipientId);

		bool UnSignPendingDocument(int documentID, int partyID);

		bool UnRejectPendingDocument(int documentID, int partyID);

		/// <summary>
		/// This call and the order-comment, follow-up and reviewed calls share an id-plus-isPackage
		/// shape, so the flag passed must match the kind of id given.
		/// </summary>
		bool OverridePendingDocumentDueDate(int id, int partyId, DateTime newDate, bool isPackage);

		/// <summary>
		/// newVal is a nullable bool here, unlike in SetReviewed, so null is an accepted value.
		/// </summary>
		bool SetFollowUpFlag(int id, int partyId, bool? newVal, bool isPackage);

		bool SetReviewed(int id, int partyId, bool newVal, bool isPackage);

		CaseEmailDocumentDetails GetCaseEmailDocumentDetails(int caseID);
		CaseEmailDocumentDetails GetOpenCaseEmailDocumentDetails(DateTime start, DateTime end, string casenumber, int partyID);

		InCourtDocument GetInCourtDocumentByID(int inCourtId);
	}
}

/*
 * Contract for case notes and docket notes and for the documents attached to case notes. Notes
 * carry a date, text and an int privateNote value, and case notes also carry a sharedWith string.
 */
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface INotes : IDAL
	{
		int AddCaseNote(int caseID, int partyId, System.DateTime noteDate, string noteText, int privateNote, string sharedWith);

		int AttachCaseNoteDocument(CourtCaseNoteDocument document, int partyID);

		void DeleteCaseNoteDocuments(int caseNoteId);

		void DeleteNote(int noteId);

		/// <summary>
		/// Returns an int and passes the note date and text back through the ref arguments, so
		/// callers must pass definitely assigned variables for both.
		/// </summary>
		int GetCaseDocketNote(int id, ref System.DateTime noteDate, ref string noteText);
		CourtCaseNotes GetCaseDocketNotes(int id, int partyId);

		CourtCaseNotes GetCaseNotes(int caseID, int partyID);

		CourtCaseNoteDocuments GetCaseNoteDocuments(int caseNoteID);
		int GetDocketNoteCount(int id, int partyId);
		int InsertCaseDocketNote(int partyId, int caseDocketID, System.DateTime noteDate, string noteText, int privateNote);

		bool UpdateCaseDocketNote(int partyId, int noteID, System.DateTime noteDate, string noteText, int privateNote);

		/// <summary>
		/// partyId comes first here, then the note id, unlike AddCaseNote, which starts with the
		/// case id.
		/// </summary>
		bool UpdateCaseNote(int partyId, int noteID, System.DateTime noteDate, string noteText, int privateNote, string sharedWith);

		CourtCaseNoteDocumentList GetUserUploadedCaseNoteDocuments(int caseNoteId);

		CourtStaffs GetUsersWithNoteAccess();

		void SaveNoteDocument(int docId, byte[] bytes, string ext);

		void DeleteNoteDocument(int noteDocumentId);

		/// <summary>
		/// client is a required flag alongside the note id.
		/// </summary>
		CaseNoteDocument GetNoteDocumentByID(int noteId, bool client);

		/// <summary>
		/// The two delete calls differ in key: DeleteNoteDocument takes a note document id, and
		/// this one takes a document id.
		/// </summary>
		void DeleteNoteDocumentByDocumentId(int docId);
	}
}

/*
 * Data-access contract for document templates and their supporting data, including folders,
 * sharing with parties and court types, prompts, fields, attachments and linked documents.
 * Templates have versions, which are created against a case. A version can be updated, deleted,
 * pushed into a work queue or a processed queue, and its finalized content is read back by query
 * save header id. Template and version reads take a getContent flag.
 */
using System.Collections.Generic;
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface IDocumentTemplate : IDAL
	{
		List<string> GetFoldersForUser(int partyId);
		List<string> GetSubFoldersForUser(int partyId);

		/// <summary>
		/// Returns only a byte array. GetDocumentTemplate returns the whole DocumentTemplate entity
		/// and takes a getContent flag.
		/// </summary>
		byte[] GetDocumentTemplateContent(int documentTemplateId);

		DocumentTemplate GetDocumentTemplate(int documentTemplateId, bool getContent);

		/// <summary>
		/// Each link call takes one party or court-type id and one template id, so linking several
		/// of them takes several calls.
		/// </summary>
		void InsertDocumentTemplateParty(int partyId, int documenttemplateid);

		void InsertDocumentTemplateCourtType(int courtTypeid, int documenttemplateid);
		void DeleteDocumentTemplateCourtType(int courtTypeid, int documenttemplateid);

		void DeleteDocumentTemplateParty(int partyId, int documenttemplateid);

		CourtCaseCourtTypes GetDocumentTemplateCourtTypes(int documenttemplateid);

		Parties GetDocumentTemplateParties(int documenttemplateid);

		DocumentTemplates GetDocumentTemplatesByCourtType(int partyId, int courtTypeId);

		DocumentTemplates GetDocumentTemplates(int partyId);

		AssignParties GetSharedWithParties(int partyId);
		DocumentTemplatePrompts GetDocumentTemplatePromptsByTemplate(int templateId);

		void DeleteDocumentTemplatePromptFromTemplate(int id, int templateId);

		void InsertDocumentTemplatePromptToTemplate(int id, int templateId);

		DocumentTemplates GetDocumentTemplatesByFolderCourtType(int partyId, string folder, int courtType);

		DocumentTemplate GetDocumentTemplateForApplication(int courtType);

		/// <summary>
		/// Creates a template from metadata and returns an int. Within this contract, file content,
		/// docket code, action and work-queue settings are accepted only by UpdateDocumentTemplate.
		/// </summary>
		int InsertDocumentTemplate(int partyId, string title, string description, string folder, bool promptForCaseEvent);

		/// <summary>
		/// All fourteen arguments are positional with no defaults. partyId comes first and
		/// documentTemplateId second, and subfolder is last even though folder sits in the middle.
		/// </summary>
		bool UpdateDocumentTemplate(
			int partyId, int documentTemplateId, string title, string description, 
			byte[] fileContent, string thumbnail, string fieldList, string folder, int docketCodeId,
			bool promptForCaseEvent, int actionID, int documentTemplateType, int documentWorkQueue, string subfolder
		);

		bool DeleteDocumentTemplate(int documentTemplateId);

		DocumentTemplate GetDocumentTemplateVersion(int documentTemplateVersionId, bool getContent);

		DocumentTemplates SelectAllDocumentTemplateVersions(int partyId);

		/// <summary>
		/// Takes both caseId and caseNumber, the file content, a values string and a docType
		/// string, and returns an int.
		/// </summary>
		int InsertDocumentTemplateVersion(int documentTemplateId, int caseId, string caseNumber, string title, string description, byte[] fileContent, int partyId, string values, string docType);

		void UpdateDocumentTemplateVersionCaseEventInfo(int templateId, int caseEventId, int partyId);

		void UpdateDocumentTemplateVersionPromptInfo(int templateId, string prompt);

		/// <summary>
		/// Unlike the insert, this call takes no case or party ids, so it cannot change them.
		/// </summary>
		void UpdateDocumentTemplateVersion(int documentTemplateId, string title, string description, byte[] fileContent, string values, string docType);

		bool DeleteDocumentTemplateVersion(int documentTemplateVersionId);

		/// <summary>
		/// The processed-queue variant below adds qsh and a signature byte array to these
		/// arguments, and both variants return bool.
		/// </summary>
		bool InjectDocumentTemplateVersionIntoWorkQueue(int templateId, string title, int caseId, int partyId, int createPartyId);

		bool InjectDocumentTemplateVersionIntoProcessedQueue(int templateId, string title, int caseId, int partyId, int qsh, int createPartyId, byte[] signature);

		/// <summary>
		/// Keyed by query save header id, not by template or version id.
		/// </summary>
		byte[] GetDocumentTemplateVersionFinalizedContent(int querySaveHeaderId);

		/// <summary>
		/// Looks up one field by name. GetDocumentTemplateFieldsByNames takes a single string for
		/// several names.
		/// </summary>
		DocumentTemplateField GetDocumentTemplateField(string name);

		DocumentTemplateFields GetDocumentTemplateFields(int partyId);

		DocumentTemplatePrompts GetDocumentTemplatePrompts(int partyId);

		DocumentTemplatePrompts GetDocumentTemplatePromptsForTemplate(int templateID);

		void AddDocumentTemplateField(string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId);

		/// <summary>
		/// Takes the same arguments as AddDocumentTemplateField with the field id added in front.
		/// </summary>
		void UpdateDocumentTemplateField(int fieldId, string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId);

		void DeleteDocumentTemplateField(int fieldId);

		void AddDocumentTemplatePrompt(string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection, int partyId);

		/// <summary>
		/// Takes the same arguments as AddDocumentTemplatePrompt with the prompt id added in front.
		/// </summary>
		void UpdateDocumentTemplatePrompt(int promptid, string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection, int partyId);

		void DeleteDocumentTemplatePrompt(int promptid);

		DocumentTemplateFields GetDocumentTemplateFieldsByNames(string names);

		DocumentTemplates GetLinkedDocuments(int id);

		/// <summary>
		/// Attaches one file by name and content type. The attachments come back as
		/// DocumentTemplates from GetAttachmentsFromTemplate, or as a list of ints from
		/// GetAttachmentsForTemplate.
		/// </summary>
		void AddAttachmentToTemplate(int templateId, string name, string contentType, byte[] file, int linkType);

		DocumentTemplates GetAttachmentsFromTemplate(int documentTemplateId);

		List<int> GetAttachmentsForTemplate(int templateId);
	}
}

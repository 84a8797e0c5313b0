/*
 * Stands in for the document-template provider with a single working read:
 * GetDocumentTemplateFields returns the DocumentTemplateFields held in Fields, whatever party id
 * is asked for. Tests set Fields before the business call. Unlike FakeCourtEvents, this fake
 * counts nothing, so a test can see only the effect of the returned fields, not whether or how
 * often they were read. Every folder, template, version, prompt, field-edit and attachment member
 * throws.
 */
using Benchmark.Core.Entities;
using Benchmark.Core;
using System.Collections.Generic;
using System;

namespace BusinessTestDoubles
{
    /// <summary>
    /// A document-template data provider for the tests: it gives the template field list it is handed; the
    /// business layer's dispatcher skips the rest (they throw NotImplementedException, as a provider that does
    /// not serve a call does).
    /// </summary>
    public class FakeDocumentTemplates : IDocumentTemplate
    {
        /// <summary>
        /// Defaults to an empty object, so a read with no setup returns no fields rather than null.
        /// The same instance is handed back on every call.
        /// </summary>
        public DocumentTemplateFields Fields { get; set; } = new DocumentTemplateFields();

        /// <summary>
        /// The same BENCHMARK option as the other fakes. Cache and user are null.
        /// </summary>
        public Options Option => Options.BENCHMARK;
        public ICache Cache => null;
        public IUser User => null;

        /// <summary>
        /// Folder and subfolder listings for a user are not served.
        /// </summary>
        public List<string> GetFoldersForUser(int partyId) => throw new NotImplementedException();
        public List<string> GetSubFoldersForUser(int partyId) => throw new NotImplementedException();
        /// <summary>
        /// Template content and single-template reads throw; no template or content is held here,
        /// whatever getContent asks for.
        /// </summary>
        public byte[] GetDocumentTemplateContent(int documentTemplateId) => throw new NotImplementedException();
        public DocumentTemplate GetDocumentTemplate(int documentTemplateId, bool getContent) => throw new NotImplementedException();
        /// <summary>
        /// Links between templates and parties or court types are never added, removed or read.
        /// </summary>
        public void InsertDocumentTemplateParty(int partyId, int documenttemplateid) => throw new NotImplementedException();
        public void InsertDocumentTemplateCourtType(int courtTypeid, int documenttemplateid) => throw new NotImplementedException();
        public void DeleteDocumentTemplateCourtType(int courtTypeid, int documenttemplateid) => throw new NotImplementedException();
        public void DeleteDocumentTemplateParty(int partyId, int documenttemplateid) => throw new NotImplementedException();
        public CourtCaseCourtTypes GetDocumentTemplateCourtTypes(int documenttemplateid) => throw new NotImplementedException();
        public Parties GetDocumentTemplateParties(int documenttemplateid) => throw new NotImplementedException();
        /// <summary>
        /// Template lists for a party or a court type throw, as does the list of shared parties.
        /// </summary>
        public DocumentTemplates GetDocumentTemplatesByCourtType(int partyId, int courtTypeId) => throw new NotImplementedException();
        public DocumentTemplates GetDocumentTemplates(int partyId) => throw new NotImplementedException();
        public AssignParties GetSharedWithParties(int partyId) => throw new NotImplementedException();
        /// <summary>
        /// Prompts linked to a template are never read or changed.
        /// </summary>
        public DocumentTemplatePrompts GetDocumentTemplatePromptsByTemplate(int templateId) => throw new NotImplementedException();
        public void DeleteDocumentTemplatePromptFromTemplate(int id, int templateId) => throw new NotImplementedException();
        public void InsertDocumentTemplatePromptToTemplate(int id, int templateId) => throw new NotImplementedException();
        public DocumentTemplates GetDocumentTemplatesByFolderCourtType(int partyId, string folder, int courtType) => throw new NotImplementedException();
        public DocumentTemplate GetDocumentTemplateForApplication(int courtType) => throw new NotImplementedException();
        /// <summary>
        /// Inserting, updating and deleting a template all throw, so no new id or success flag is
        /// ever produced.
        /// </summary>
        public int InsertDocumentTemplate(int partyId, string title, string description, string folder, bool promptForCaseEvent) => throw new NotImplementedException();
        public bool UpdateDocumentTemplate( int partyId, int documentTemplateId, string title, string description, byte[] fileContent, string thumbnail, string fieldList, string folder, int docketCodeId, bool promptForCaseEvent, int actionID, int documentTemplateType, int documentWorkQueue, string subfolder ) => throw new NotImplementedException();
        public bool DeleteDocumentTemplate(int documentTemplateId) => throw new NotImplementedException();
        /// <summary>
        /// Every template-version member throws, including the work-queue and processed-queue
        /// injections and the finalized content read. Nothing records a version.
        /// </summary>
        public DocumentTemplate GetDocumentTemplateVersion(int documentTemplateVersionId, bool getContent) => throw new NotImplementedException();
        public DocumentTemplates SelectAllDocumentTemplateVersions(int partyId) => throw new NotImplementedException();
        public int InsertDocumentTemplateVersion(int documentTemplateId, int caseId, string caseNumber, string title, string description, byte[] fileContent, int partyId, string values, string docType) => throw new NotImplementedException();
        public void UpdateDocumentTemplateVersionCaseEventInfo(int templateId, int caseEventId, int partyId) => throw new NotImplementedException();
        public void UpdateDocumentTemplateVersionPromptInfo(int templateId, string prompt) => throw new NotImplementedException();
        public void UpdateDocumentTemplateVersion(int documentTemplateId, string title, string description, byte[] fileContent, string values, string docType) => throw new NotImplementedException();
        public bool DeleteDocumentTemplateVersion(int documentTemplateVersionId) => throw new NotImplementedException();
        public bool InjectDocumentTemplateVersionIntoWorkQueue(int templateId, string title, int caseId, int partyId, int createPartyId) => throw new NotImplementedException();
        public bool InjectDocumentTemplateVersionIntoProcessedQueue(int templateId, string title, int caseId, int partyId, int qsh, int createPartyId, byte[] signature) => throw new NotImplementedException();
        public byte[] GetDocumentTemplateVersionFinalizedContent(int querySaveHeaderId) => throw new NotImplementedException();
        /// <summary>
        /// A single field cannot be looked up by name, even though Fields holds a list. Only the
        /// whole-list read below returns it.
        /// </summary>
        public DocumentTemplateField GetDocumentTemplateField(string name) => throw new NotImplementedException();
        /// <summary>
        /// partyId is ignored, so every party sees the same Fields and per-party filtering cannot
        /// be checked here. No call is recorded.
        /// </summary>
        public DocumentTemplateFields GetDocumentTemplateFields(int partyId) => Fields;
        public DocumentTemplatePrompts GetDocumentTemplatePrompts(int partyId) => throw new NotImplementedException();
        public DocumentTemplatePrompts GetDocumentTemplatePromptsForTemplate(int templateID) => throw new NotImplementedException();
        /// <summary>
        /// Adding, updating and deleting fields all throw, so Fields changes only when a test
        /// assigns it.
        /// </summary>
        public void AddDocumentTemplateField(string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId) => throw new NotImplementedException();
        public void UpdateDocumentTemplateField(int fieldId, string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase, int partyId) => throw new NotImplementedException();
        public void DeleteDocumentTemplateField(int fieldId) => throw new NotImplementedException();
        /// <summary>
        /// Adding, updating and deleting prompts throw as well.
        /// </summary>
        public void AddDocumentTemplatePrompt(string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection, int partyId) => throw new NotImplementedException();
        public void UpdateDocumentTemplatePrompt(int promptid, string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection, int partyId) => throw new NotImplementedException();
        public void DeleteDocumentTemplatePrompt(int promptid) => throw new NotImplementedException();
        /// <summary>
        /// The lookup by names does not search Fields; it throws like the rest.
        /// </summary>
        public DocumentTemplateFields GetDocumentTemplateFieldsByNames(string names) => throw new NotImplementedException();
        /// <summary>
        /// Linked documents and attachments are not served. With these, GetDocumentTemplateFields
        /// stays the only call answered.
        /// </summary>
        public DocumentTemplates GetLinkedDocuments(int id) => throw new NotImplementedException();
        public void AddAttachmentToTemplate(int templateId, string name, string contentType, byte[] file, int linkType) => throw new NotImplementedException();
        public DocumentTemplates GetAttachmentsFromTemplate(int documentTemplateId) => throw new NotImplementedException();
        public List<int> GetAttachmentsForTemplate(int templateId) => throw new NotImplementedException();
    }
}

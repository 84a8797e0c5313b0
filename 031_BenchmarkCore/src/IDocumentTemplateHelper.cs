/*
 * Contract for filling a template's field and prompt information from a case id or an e-file
 * object, and for writing field values back to a case or to any object. The Fillout methods return
 * void and take the template and field list to work on. AddPrompts returns a
 * DocumentTemplateInformation.
 */
using System.Collections.Generic;
using Benchmark.Core.Entities;
using FENRIZA.Court.Business;

namespace Benchmark.Core
{
	public interface IDocumentTemplateHelper : IDAL
	{
		void FilloutDocumentTemplateInformation(DocumentTemplate template, DocumentTemplateInformation fieldList, int caseId);

		void FilloutDocumentTemplateInformationEFile(DocumentTemplate template, DocumentTemplateInformation fieldList, object efile);

		void FilloutDocumentTemplatePrompt(int caseId, string field, DocumentTemplateListPromptList result, DocumentTemplateField templateField, IEnumerable<int> existingIdsList);

		DocumentTemplateFields GetDocumentTemplateFieldsForInformation(DocumentTemplateInformation fieldList);

		void UpdateFieldsToCase(int caseId, List<DocumentTemplateFieldAndValue> values);

		/// <summary>
		/// Takes object rather than a typed case; UpdateFieldsToCase is the form keyed by case id.
		/// </summary>
		void UpdateFieldsToObject(object c, List<DocumentTemplateFieldAndValue> values);

		void LoadPrompts(DocumentTemplate template, int caseId);

		DocumentTemplateInformation AddPrompts(DocumentTemplateInformation fieldList, DocumentTemplate template);

		/// <summary>
		/// Needs a cGlobal instance from the caller in addition to the case event id.
		/// </summary>
		cCaseEvent LoadCaseEvent(cGlobal g, int caseEventId);
	}
}

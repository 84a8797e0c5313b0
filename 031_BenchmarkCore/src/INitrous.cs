/*
 * Contract for word-based document lookups. It finds documents matching words across a list of
 * case ids and returns text and region data for one document or docket entry, several of them as
 * strings.
 */
using System.Collections.Generic;
using Benchmark.Core.Entities;

namespace Benchmark.Core
{
	public interface INitrous : IDAL
	{
		string GetDocumentsForCaseDocket(int artifactId, int caseDocketId, int previousId, int nextId, string wordId);
		NitrousDocuments GetDocuments(string param, string words, int partyId, List<int> caseIds);
		string GetDocumentSelectionText(int documentID, int documentRecognitionID);
		NitrousRegion GetRegion(int dr);
		string GetRegions(int documentId, string searchWordId);
	}
}

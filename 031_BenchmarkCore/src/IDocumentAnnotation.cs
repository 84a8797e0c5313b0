/*
 * Contract to load annotations for a package id or a template id and to save a list of
 * annotations, with each call taking a party id.
 */
using System.Collections.Generic;
using Benchmark.Core.Entities;


namespace Benchmark.Core
{
	public interface IDocumentAnnotation : IDAL
	{
		DocumentAnnotations GetDocumentAnnotationForPackage(int id, int partyId);
		DocumentAnnotations GetDocumentAnnotationForTemplate(int id, int partyId);
		void UpdateDocumentAnnotations(List<DocumentAnnotation> annotations, int partyId);
	}
}

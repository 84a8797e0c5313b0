/*
 * List type for PartyDocumentImportanceLink items, registered as a known type for serialization.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[CollectionDataContract]
	[KnownType(typeof(PartyDocumentImportanceLink))]
	public class PartyDocumentImportanceLinks : BaseItemCollection<PartyDocumentImportanceLink>
	{
	}
}

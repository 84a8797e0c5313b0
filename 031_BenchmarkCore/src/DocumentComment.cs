/*
 * Holds one document comment as a data-contract record, with its author party, text, privacy flag
 * and timestamps.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One comment on a document (a row of Web_GetDocumentCommentsByDocumentID).
	/// </summary>
	[Serializable]
	[DataContract]
	public class DocumentComment : Benchmark.Core.BaseItem<DocumentComment>
	{
		[DataMember] public int Id { get; set; }
		[DataMember] public int DocumentId { get; set; }
		[DataMember] public int PartyId { get; set; }
		[DataMember] public string PartyName { get; set; }
		[DataMember] public string Content { get; set; }
		[DataMember] public bool IsPrivate { get; set; }
		/// <summary>
		/// These are non-nullable, so a value left out on deserialization stays DateTime.MinValue.
		/// </summary>
		[DataMember] public DateTime DateCreated { get; set; }
		[DataMember] public DateTime DateModified { get; set; }
	}
}

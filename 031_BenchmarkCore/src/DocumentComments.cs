using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of DocumentComment records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class DocumentComments : Benchmark.Core.BaseItemCollection<DocumentComment>
	{
		public DocumentComments() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public DocumentComments(IEnumerable<DocumentComment> list) : base(list) {}
	}
}

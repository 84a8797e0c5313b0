using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of RecentActivityDocument counts.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class RecentActivityDocuments : Benchmark.Core.BaseItemCollection<RecentActivityDocument>
	{
		public RecentActivityDocuments() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public RecentActivityDocuments(IEnumerable<RecentActivityDocument> list) : base(list) {}
	}
}

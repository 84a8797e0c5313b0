using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of WebRight records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class WebRights : Benchmark.Core.BaseItemCollection<WebRight>
	{
		public WebRights() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public WebRights(IEnumerable<WebRight> list) : base(list) {}
	}
}

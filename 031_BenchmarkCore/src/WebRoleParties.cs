using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of WebRoleParty records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class WebRoleParties : Benchmark.Core.BaseItemCollection<WebRoleParty>
	{
		public WebRoleParties() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public WebRoleParties(IEnumerable<WebRoleParty> list) : base(list) {}
	}
}

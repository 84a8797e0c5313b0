using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of WebRoleRight records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class WebRoleRights : Benchmark.Core.BaseItemCollection<WebRoleRight>
	{
		public WebRoleRights() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public WebRoleRights(IEnumerable<WebRoleRight> list) : base(list) {}
	}
}

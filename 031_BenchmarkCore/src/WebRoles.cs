using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of WebRole records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class WebRoles : Benchmark.Core.BaseItemCollection<WebRole>
	{
		public WebRoles() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public WebRoles(IEnumerable<WebRole> list) : base(list) {}
	}
}

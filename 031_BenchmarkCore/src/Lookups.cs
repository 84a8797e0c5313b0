using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of Lookup values.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class Lookups : Benchmark.Core.BaseItemCollection<Lookup>
	{
		public Lookups() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public Lookups(IEnumerable<Lookup> list) : base(list) {}
	}
}

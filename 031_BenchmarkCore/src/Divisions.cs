using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of Division records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class Divisions : Benchmark.Core.BaseItemCollection<Division>
	{
		public Divisions() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public Divisions(IEnumerable<Division> list) : base(list) {}
	}
}

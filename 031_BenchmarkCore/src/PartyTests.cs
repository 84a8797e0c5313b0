using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of PartyTest records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class PartyTests : Benchmark.Core.BaseItemCollection<PartyTest>
	{
		public PartyTests() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public PartyTests(IEnumerable<PartyTest> list) : base(list) {}
	}
}

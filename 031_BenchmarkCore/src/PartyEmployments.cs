using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of PartyEmployment records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class PartyEmployments : Benchmark.Core.BaseItemCollection<PartyEmployment>
	{
		public PartyEmployments() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public PartyEmployments(IEnumerable<PartyEmployment> list) : base(list) {}
	}
}

using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of PersistText records.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class PersistTexts : Benchmark.Core.BaseItemCollection<PersistText>
	{
		public PersistTexts() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public PersistTexts(IEnumerable<PersistText> list) : base(list) {}
	}
}

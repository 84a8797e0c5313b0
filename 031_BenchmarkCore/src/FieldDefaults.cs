using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// Serializable list of FieldDefault records; collection initializers add items in order.
	/// </summary>
	[Serializable]
	[CollectionDataContract]
	public class FieldDefaults : Benchmark.Core.BaseItemCollection<FieldDefault>
	{
		public FieldDefaults() : base() {}

		/// <summary>
		/// A null sequence gives an empty collection.
		/// </summary>
		public FieldDefaults(IEnumerable<FieldDefault> list) : base(list) {}
	}
}

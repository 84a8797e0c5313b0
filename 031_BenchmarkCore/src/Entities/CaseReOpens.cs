/*
 * Serializable collection of CaseReopen items, built empty or from an existing sequence.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
	[CollectionDataContract]
	[KnownType(typeof(CaseReopen))]
	public class CaseReopens : BaseItemCollection<CaseReopen>
	{
		public CaseReopens(IEnumerable<CaseReopen> reopens) : base(reopens) { }

		public CaseReopens() { }
	}
}

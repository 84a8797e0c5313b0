/*
 * Links a party to a case under review with an integer review state, the case style and the case
 * number, as a data contract with a list type.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[DataContract]
	public class ReviewCase : BaseItem<ReviewCase>
	{
		[DataMember]
		public int ReviewCaseId { get; set; }
		[DataMember]
		public int PartyId { get; set; }
		[DataMember]
		public int CaseId { get; set; }
		[DataMember]
		public int ReviewState { get; set; }
		[DataMember]
		public string CaseStyle { get; set; }
		[DataMember]
		public string CaseNumber { get; set; }
	}

	[Serializable]
	[CollectionDataContract]
	public class ReviewCases : BaseItemCollection<ReviewCase>
	{
	}
}

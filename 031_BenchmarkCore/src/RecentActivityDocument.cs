using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One line of the recent-activity document counts (a row of Web_GetDocumentCountRecentActivity): a document status and how many documents have it.
	/// </summary>
	[Serializable]
	[DataContract]
	public class RecentActivityDocument : Benchmark.Core.BaseItem<RecentActivityDocument>
	{
		[DataMember] public string Status { get; set; }
		[DataMember] public int DocumentCount { get; set; }
	}
}

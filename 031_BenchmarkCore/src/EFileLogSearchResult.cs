using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One e-file log entry found by an e-file log search (the EFileLog counterpart of WebLogSearchResult).
	/// </summary>
	[Serializable]
	[DataContract]
	public class EFileLogSearchResult : Benchmark.Core.BaseItem<EFileLogSearchResult>
	{
		[DataMember] public string Action { get; set; }
		[DataMember] public string ActionParameters { get; set; }
		[DataMember] public string ActionResult { get; set; }
		[DataMember] public string ApplicationPath { get; set; }
		[DataMember] public DateTime CreateDate { get; set; }
		[DataMember] public string DisplayName { get; set; }
		[DataMember] public string ErrorInfo { get; set; }
		[DataMember] public DateTime ModifyDate { get; set; }
		[DataMember] public int PartyId { get; set; }
		[DataMember] public string RawURL { get; set; }
		[DataMember] public string Results { get; set; }
		[DataMember] public int RowNumber { get; set; }
		[DataMember] public string SessionId { get; set; }
		/// <summary>
		/// Every row of one search carries the same total, the number of rows the search matched.
		/// </summary>
		[DataMember] public int TotalRowCount { get; set; }
		[DataMember] public string Url { get; set; }
		[DataMember] public string UrlReferrer { get; set; }
		[DataMember] public string UserAgent { get; set; }
		[DataMember] public string UserHostAddress { get; set; }
		[DataMember] public string UserHostName { get; set; }
		[DataMember] public string UserLogin { get; set; }
		[DataMember] public int EFileLogId { get; set; }
	}
}

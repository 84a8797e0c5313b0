using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One employment/activity record of a party (a row of Web_GetPartyActivities, table tblPartyEmployment).
	/// </summary>
	[Serializable]
	[DataContract]
	public class PartyEmployment : Benchmark.Core.BaseItem<PartyEmployment>
	{
		[DataMember] public int PartyEmploymentID { get; set; }
		[DataMember] public int PartyID { get; set; }
	}
}

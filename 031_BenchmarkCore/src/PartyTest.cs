using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One test record of a party (a row of Web_GetPartyTests, table tblPartyTest).
	/// </summary>
	[Serializable]
	[DataContract]
	public class PartyTest : Benchmark.Core.BaseItem<PartyTest>
	{
		[DataMember] public int PartyTestID { get; set; }
		[DataMember] public int PartyID { get; set; }
	}
}

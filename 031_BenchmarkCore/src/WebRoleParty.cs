using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One party that belongs to a web role.
	/// </summary>
	[Serializable]
	[DataContract]
	public class WebRoleParty : Benchmark.Core.BaseItem<WebRoleParty>
	{
		[DataMember] public int WebRolePartyID { get; set; }
		[DataMember] public int WebRoleID { get; set; }
		[DataMember] public int PartyID { get; set; }
		[DataMember] public string PartyDisplayName { get; set; }
	}
}

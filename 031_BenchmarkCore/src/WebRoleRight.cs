using System;
using System.Runtime.Serialization;
using Benchmark.Core.Enums;

namespace Benchmark.Core
{
	/// <summary>
	/// One right given to a web role, with its permission.
	/// </summary>
	[Serializable]
	[DataContract]
	public class WebRoleRight : Benchmark.Core.BaseItem<WebRoleRight>
	{
		[DataMember] public int WebRoleRightID { get; set; }
		[DataMember] public int WebRoleID { get; set; }
		[DataMember] public int WebRightID { get; set; }
		[DataMember] public WebPermission Permission { get; set; }
		[DataMember] public WebRight Right { get; set; }
	}
}

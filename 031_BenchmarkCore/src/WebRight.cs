using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One web right (a row of tblwebright).
	/// </summary>
	[Serializable]
	[DataContract]
	public class WebRight : Benchmark.Core.BaseItem<WebRight>
	{
		[DataMember] public int WebRightID { get; set; }
		[DataMember] public string RightName { get; set; }
		[DataMember] public string RightDescription { get; set; }
		[DataMember] public string RightCategory { get; set; }
	}
}

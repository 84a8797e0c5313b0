using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One lookup value (state, county, court room, appearance reason, preset, ...): a code and its description.
	/// </summary>
	[Serializable]
	[DataContract]
	public class Lookup : Benchmark.Core.BaseItem<Lookup>
	{
		[DataMember] public int LookupID { get; set; }
		[DataMember] public string Code { get; set; }
		[DataMember] public string Description { get; set; }
	}
}

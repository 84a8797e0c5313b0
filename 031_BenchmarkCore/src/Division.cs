using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One court division (a row of Web_GetAllDisvisions); the user's divisions bound searches by DivisionId and name.
	/// </summary>
	[Serializable]
	[DataContract]
	public class Division : Benchmark.Core.BaseItem<Division>
	{
		[DataMember] public int DivisionId { get; set; }
		[DataMember] public string DivisionCode { get; set; }
		[DataMember] public string DivisionName { get; set; }
	}
}

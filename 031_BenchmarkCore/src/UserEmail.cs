using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	/// <summary>
	/// One e-mail address of a party with its type (for example "PRIMARY").
	/// </summary>
	[Serializable]
	[DataContract]
	public class UserEmail : Benchmark.Core.BaseItem<UserEmail>
	{
		[DataMember] public string Email { get; set; }
		[DataMember] public string Type { get; set; }
	}
}

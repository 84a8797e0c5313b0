/*
 * Data contract item pairing a Color string with a PartyID, serialized alongside the inherited
 * BaseItem members.
 */
using System;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace Benchmark.Core
{
    [Serializable]
	[DataContract]
	public partial class CalendarColor : BaseItem<CalendarColor>
	{

		[DataMember]
		public string Color{ get; set; } 

		[DataMember]
		public int PartyID{ get; set; } 

	}
}

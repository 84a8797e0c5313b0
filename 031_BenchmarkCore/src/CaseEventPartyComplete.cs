/*
 * Data contract item pairing a CaseEventId with a Completed flag, together with the list type that
 * holds such items.
 */
using System;
using System.Runtime.Serialization;
using System.ComponentModel.DataAnnotations;

namespace Benchmark.Core
{
    [Serializable]
	[CollectionDataContract]
    public partial class CaseEventPartyCompleteList : BaseItemCollection<CaseEventPartyComplete>
    {

	}

    [Serializable]
	[DataContract]
    public partial class CaseEventPartyComplete : BaseItem<CaseEventPartyComplete>
    {

		[DataMember]
		public int CaseEventId{ get; set; } 

		[DataMember]
		public bool Completed{ get; set; } 
	}
}

/*
 * Describes one special court event: its type, day, start and end times, courtroom, and the judge
 * and two clerks given as integer IDs. No list type is declared for it.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
	[Serializable]
	[DataContract]
	public class SpecialEvent : BaseItem<SpecialEvent>
	{
        [DataMember]
        public int eventTypeId { get; set; }
        [DataMember]
        public DateTime date { get; set; }
        [DataMember]
        public DateTime startTime { get; set; }
        [DataMember]
        public int primaryClerk { get; set; }
        [DataMember]
        public string courtRoom { get; set; }
        [DataMember]
        public int judge { get; set; }
        [DataMember]
        public DateTime endTime { get; set; }
        [DataMember]
        public int secondaryClerk { get; set; }
    }
}

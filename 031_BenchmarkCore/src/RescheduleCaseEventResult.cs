/*
 * Records one rescheduled case event for a recipient, pairing the old event's judge, type, time
 * span and location with the new event's, as a data contract with a list type. Each side keeps its
 * start and end as non-nullable DateTime values, so an unset time reads as DateTime.MinValue.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class RescheduleCaseEventResult : BaseItem<RescheduleCaseEventResult>
    {
        [DataMember]
        public string Email { set; get; }
        [DataMember]
        public string Typee { set; get; }
        [DataMember]
        public string CaseNumber { set; get; }
        [DataMember]
        public string OldEventJudge { set; get; }
        [DataMember]
        public string OldEventType { set; get; }
        [DataMember]
        public DateTime OldEventStart { set; get; }
        [DataMember]
        public DateTime OldEventEnd { set; get; }
        [DataMember]
        public string OldEventLocation { set; get; }
        [DataMember]
        public string NewEventJudge { set; get; }
        [DataMember]
        public string NewEventType { set; get; }
        [DataMember]
        public DateTime NewEventStart { set; get; }
        [DataMember]
        public DateTime NewEventEnd { set; get; }
        [DataMember]
        public string NewEventLocation { set; get; }
    }

    [Serializable]
    [CollectionDataContract]
    public class RescheduleCaseEventResults : BaseItemCollection<RescheduleCaseEventResult>
    {
        /// <summary>
        /// Both constructors defer to the base collection, and the second fills the list from any
        /// sequence of results.
        /// </summary>
        public RescheduleCaseEventResults() : base() { }

        public RescheduleCaseEventResults(IEnumerable<RescheduleCaseEventResult> results) : base(results) { }
    }
}

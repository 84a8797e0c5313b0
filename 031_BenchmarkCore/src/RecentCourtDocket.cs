/*
 * Describes one recent docket entry for a case, with its event, its first defendant, and
 * permission and selection flags, plus a list type for sets of them.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class RecentCourtDocket : BaseItem<RecentCourtDocket>
    {
        [DataMember]
        public int CaseId { get; set; }
        [DataMember]
        public bool Complete { get; set; }
        [DataMember]
        public string CaseNumber { get; set; }
        [DataMember]
        public bool Disposed { get; set; }
        [DataMember]
        public int EventId { get; set; }
        [DataMember]
        public string EventTypeDescription { get; set; }
        [DataMember]
        public string FirstDefendant { get; set; }
        [DataMember]
        public int FirstDefendantId { get; set; }
        [DataMember]
        public bool Permission { get; set; }
        [DataMember]
        public bool IsSelected { get; set; }

        /// <summary>
        /// Without a DataMember attribute this property is left out of the data contract, so it
        /// does not travel with the serialized item.
        /// </summary>
        public EventCase RecentDocketEventCase { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(RecentCourtDocket))]
    public class RecentCourtDockets : BaseItemCollection<RecentCourtDocket>
    {
        public RecentCourtDockets() : base() { }

        /// <summary>
        /// Runs the parameterless base constructor and then adds the given dockets through
        /// AddRange.
        /// </summary>
        public RecentCourtDockets(IEnumerable<RecentCourtDocket> dockets) {
            AddRange(dockets);
        }
    }
}

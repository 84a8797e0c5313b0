/*
 * Defines a serializable query-list entry and its collection; the collection lazily builds a set
 * of the distinct group names found across its entries.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Core {
    [DataContract, Serializable]
    public class CaseList : BaseItem<CaseList> {
        [DataMember]
        public string Description { get; set; }
        [DataMember]
        public string LongDescription { get; set; }
        [DataMember]
        public string QueryGroup { get; set; }
        [DataMember]
        public int QueryId { get; set; }
    }

    [CollectionDataContract, Serializable]
    public class CaseLists : BaseItemCollection<CaseList> {

        private HashSet<string> _groups;
        public HashSet<string> Groups {
            get {
                // Built once, on the first read while the collection holds items. An empty
                // collection returns null, and entries added after the first build are not
                // reflected in the cached set.
                if (_groups == null && Count > 0) {
                    _groups = new HashSet<string>(this.Select(x => x.QueryGroup));
                }
                return _groups;
            }
            set { }
        }
    }
}

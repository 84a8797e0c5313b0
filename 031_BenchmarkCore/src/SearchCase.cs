/*
 * Summarises one case for search results: its ID, number, status, style, judge and the time it was
 * last opened, with a list type for a result set.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class SearchCase : BaseItem<SearchCase>
    {
        [DataMember]
        public int CaseId { get; set; }
        [DataMember]
        public string CaseNumber { get; set; }
        [DataMember]
        public string CaseStatus { get; set; }
        [DataMember]
        public string CaseStyle { get; set; }
        [DataMember]
        public string Judge { get; set; }
        [DataMember]
        public DateTime LastOpened { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class SearchCases : BaseItemCollection<SearchCase>
    { }
}

/*
 * Describes one report by its query, descriptions and group, and collects reports in a list that
 * can report the distinct groups it holds.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class Report : BaseItem<Report>
    {
        public string Description { get; set; }
        public string LongDescription { get; set; }
        public string QueryGroup { get; set; }
        public int QueryId { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class Reports : BaseItemCollection<Report>
    {
        private HashSet<string> _groups;

        /// <summary>
        /// A collection of all unique Query Groups this report set contains.
        /// </summary>
        public HashSet<string> Groups
        {
            // Built once, on the first read while the list has items, and reused afterwards. On an
            // empty list it returns null. Duplicate group names collapse into one entry.
            get
            {
                if (_groups == null && Count > 0)
                    _groups = new HashSet<string>((this.Select(x => x.QueryGroup)));
                return _groups;
            }
            set { }
        }
    }
}

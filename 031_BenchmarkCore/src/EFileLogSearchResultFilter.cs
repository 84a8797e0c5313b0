using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// One page of an e-file log search: the criteria, the entries found and the paging figures
    /// (the EFileLog counterpart of WebLogSearchResultFilter).
    /// </summary>
    [DataContract]
    [Serializable]
    [KnownType(typeof(EFileLogSearchResults))]
    [KnownType(typeof(EFileLogSearchFilter))]
    public class EFileLogSearchResultFilter
    {
        /// <summary>
        /// Created eagerly so Filter never gives null; callers change this instance in place.
        /// </summary>
        private EFileLogSearchFilter _filter = new EFileLogSearchFilter();
        private EFileLogSearchResults _logEntries = new EFileLogSearchResults();

        public EFileLogSearchFilter Filter
        {
            get { return _filter; }
        }

        [DataMember]
        public EFileLogSearchResults LogEntries
        {
            get { return _logEntries; }
            set { _logEntries = value; }
        }

        [DataMember]
        public int Page { get; set; }

        [DataMember]
        public int Pages { get; set; }

        [DataMember]
        public int PageSize { get; set; }

        [DataMember]
        public long SearchTimeMs { get; set; }

        /// <summary>
        /// SearchTimeMs in seconds, rounded to three places (1234 ms gives 1.234); assignments are
        /// ignored.
        /// </summary>
        [DataMember]
        public Decimal SearchTimeSec
        {
            get { return Decimal.Round(Convert.ToDecimal(SearchTimeMs) / 1000, 3); }
            set { }
        }

        [DataMember]
        public int TotalRows { get; set; }
    }
}

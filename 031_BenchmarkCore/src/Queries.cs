/*
 * Data holders for stored queries. Query carries a query's text, key, type, group, printer, report
 * path and a web-visibility flag, and Queries is its serializable collection. WebValidationItem
 * pairs a validation string with an expiration flag. Query is marked [DataContract] but none of
 * its properties has [DataMember], so DataContractSerializer writes none of them.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    public class WebValidationItem : BaseItem<WebValidationItem>
    {
        public string WebValidation { get; set; }

        public bool WebValidationExpiration { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    public class Queries : BaseItemCollection<Query>
    {
    }

    [Serializable]
    [DataContract]
    public class Query : BaseItem<Query>
    {
        public string AccessRightName { get; set; }

        public string Description { get; set; }

        public string Printer { get; set; }

        public string ProgramControl { get; set; }

        public string QueryGroup { get; set; }

        public int QueryId { get; set; }
        public string QueryKey { get; set; }
        public string QueryText { get; set; }
        public string QueryType { get; set; }
        public string ReportPath { get; set; }
        public bool ShowOnWeb { get; set; }
    }
}

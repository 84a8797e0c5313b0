/*
 * Holds replacement text for a details summary: section headers for party disposition and process
 * action, a party name, a disposition and its date, and a serializable collection of such entries.
 * Every member is a plain string, including DispositionDate, so no date parsing or formatting
 * happens here.
 */
using System;
// using Axis.Database; (declared nowhere in the suite)
// using Axis.Database.DataController; (declared nowhere in the suite)
// using Axis.Database.DataController.Sql; (declared nowhere in the suite)
using System.Runtime.Serialization;
namespace Benchmark.Core
{
    [Serializable, DataContract]
    public class DetailsSummaryTextReplacement : BaseItem<DetailsSummaryTextReplacement>
    {
        [DataMember]
        public string PartyDispositionSectionHeader
        {
            get;
            set;
        }

        [DataMember]
        public string PartyName
        {
            get;
            set;
        }

        [DataMember]
        public string Disposition
        {
            get;
            set;
        }

        [DataMember]
        public string DispositionDate
        {
            get;
            set;
        }

        [DataMember]
        public string ProcessActionSectionHeader
        {
            get;
            set;
        }
    }

    [Serializable, CollectionDataContract]
    public class DeatilsSummaryTextReplacements : BaseItemCollection<DetailsSummaryTextReplacement>
    {
        /// <summary>
        /// Starts empty through the base constructor.
        /// </summary>
        public DeatilsSummaryTextReplacements() : base() { }
    }
}

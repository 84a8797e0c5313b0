using System;
using System.Runtime.Serialization;
using System.Xml.Serialization;
namespace Benchmark.Core
{
    /// <summary>
    /// Recent cases
    /// </summary>
    [Serializable]
    [DataContract]
    public class RecentCase : BaseItem<RecentCase>
    {
        /// <summary>
        /// Gets or sets the case id.
        /// </summary>
        /// <value>The case id.</value>
        [DataMember]
        public int CaseId { get; set; }

        /// <summary>
        /// Gets or sets the case number.
        /// </summary>
        /// <value>The case number.</value>
        [DataMember]
        public string CaseNumber { get; set; }

        /// <summary>
        /// Gets or sets the case status.
        /// </summary>
        /// <value>The case status.</value>
        [DataMember]
        public string CaseStatus { get; set; }

        /// <summary>
        /// Gets or sets the case style.
        /// </summary>
        /// <value>The case style.</value>
        [DataMember]
        public string CaseStyle { get; set; }

        /// <summary>
        /// Gets or sets the judge.
        /// </summary>
        /// <value>The judge.</value>
        [DataMember]
        public string Judge { get; set; }

        /// <summary>
        /// Gets or sets the last opened.
        /// </summary>
        /// <value>The last opened.</value>
        [DataMember]
        public DateTime LastOpened { get; set; }
    }

    /// <summary>
    /// Recent Cases
    /// </summary>
    [Serializable]
    [CollectionDataContract]
    public class RecentCases : BaseItemCollection<RecentCase>
    {
    }
}

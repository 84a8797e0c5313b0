using System;
using System.Runtime.Serialization;
namespace Benchmark.Core
{
    /// <summary>
    /// Simple object used for html select data
    /// </summary>
    [Serializable]
    [DataContract]
    public class SearchSelect
    {
        /// <summary>
        /// Gets or sets the id.
        /// </summary>
        /// <value>The id.</value>
        [DataMember]
        public string id { get; set; }

        /// <summary>
        /// Gets or sets the text.
        /// </summary>
        /// <value>The text.</value>
        [DataMember]
        public string text { get; set; }
    }

    /// <summary>
    /// Simple object used for html typeahead data
    /// </summary>
    [Serializable]
    [DataContract]
    public class SearchDatum
    {
        /// <summary>
        /// Gets or sets the value.
        /// </summary>
        /// <value>The value.</value>
        [DataMember]
        public string value { get; set; }

        /// <summary>
        /// Gets or sets the tokens.
        /// </summary>
        /// <value>The tokens.</value>
        [DataMember]
        public string[] tokens { get; set; }

        /// <summary>
        /// Gets or sets the name.
        /// </summary>
        /// <value>The name.</value>
        [DataMember]
        public string name { get; set; }
    }
}

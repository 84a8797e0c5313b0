/*
 * Serializable subscription record with days, fee id, amount and a pipe-delimited description.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [DataContract]
    public class WebSubscription : BaseItem<WebSubscription>
    {
        [DataMember]
        public int WebSubscriptionID { get; set; }
        [DataMember]
        public int Days { get; set; }
        [DataMember]
        public string Digest { get; set; }
        [DataMember]
        public int FeeID { get; set; }
        [DataMember]
        public decimal Amount { get; set; }
        [DataMember]
        public string Description { get; set; }
        /// <summary>
        /// Split again on each read, so 'A|B' gives ['A','B']. The empty setter discards assigned
        /// values, so deserialization cannot change this property.
        /// </summary>
        [DataMember]
        public List<string> Descriptions { get { return this.Description == null ? null : this.Description.Split('|').ToList(); } set { } }
    }
}

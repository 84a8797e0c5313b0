/*
 * Serializable data-contract record that links a party id to a subscription purchase date and end
 * date.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [DataContract]
    public class WebPurchaseSubscription : BaseItem<WebSubscription>
    {
        [DataMember]
        public int WebPurchaseSubscriptionID { get; set; }
        [DataMember]
        public int PartyID { get; set; }
        [DataMember]
        public DateTime PurchaseDate { get; set; }
        [DataMember]
        public DateTime EndDate { get; set; }
    }
}

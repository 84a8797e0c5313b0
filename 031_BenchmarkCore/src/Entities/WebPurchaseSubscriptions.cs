/*
 * Serializable collection of WebPurchaseSubscription items, filled by AddRange when built from a
 * sequence.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [CollectionDataContract]
    public class WebPurchaseSubscriptions : BaseItemCollection<WebPurchaseSubscription>
    {
        public WebPurchaseSubscriptions() { }
        public WebPurchaseSubscriptions(IEnumerable<WebPurchaseSubscription> subscriptions)
        {
            this.AddRange(subscriptions);
        }
    }
}

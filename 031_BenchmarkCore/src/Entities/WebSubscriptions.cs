/*
 * Serializable collection of WebSubscription items, filled by AddRange when built from a sequence.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [CollectionDataContract]
    public class WebSubscriptions : BaseItemCollection<WebSubscription>
    {
        public WebSubscriptions() { }
        public WebSubscriptions(IEnumerable<WebSubscription> subscriptions)
        {
            this.AddRange(subscriptions);
        }
    }
}

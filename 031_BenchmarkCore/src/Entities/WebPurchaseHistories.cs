/*
 * Serializable collection of WebPurchaseHistory items. The sequence constructor copies items in
 * with AddRange.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Benchmark.Core.Entities
{
    [Serializable]
    [CollectionDataContract]
    public class WebPurchaseHistories : BaseItemCollection<WebPurchaseHistory>
    {
        public WebPurchaseHistories() { }

        public WebPurchaseHistories(IEnumerable<WebPurchaseHistory> histories)
        {
            this.AddRange(histories);
        }
    }
}

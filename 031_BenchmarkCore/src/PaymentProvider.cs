/*
 * Describes a payment provider by ID, name, type and endpoint as a data contract, with a list type
 * that registers the item as a known type for serialization.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PaymentProvider : BaseItem<PaymentProvider>
    {
        [DataMember]
        public int PaymentProviderID { get; set; }
        [DataMember]
        public string Name { get; set; }
        [DataMember]
        public string ProviderType { get; set; }
        [DataMember]
        public string Endpoint { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(PaymentProvider))]
    public class PaymentProviders : BaseItemCollection<PaymentProvider>
    { }
}

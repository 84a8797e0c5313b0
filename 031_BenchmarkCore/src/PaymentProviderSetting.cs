/*
 * Stores one named setting value for a payment provider, tied to it through PaymentProviderID,
 * with a list type for the full set. Values are kept as strings and nothing here converts them.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class PaymentProviderSetting : BaseItem<PaymentProviderSetting>
    {
        [DataMember]
        public int PaymentProviderSettingID { get; set; }
        [DataMember]
        public int PaymentProviderID { get; set; }
        [DataMember]
        public string SettingName { get; set; }
        [DataMember]
        public string SettingValue { get; set; }
    }

    [Serializable]
    [CollectionDataContract]
    [KnownType(typeof(PaymentProviderSetting))]
    public class PaymentProviderSettings : BaseItemCollection<PaymentProviderSetting>
    { }
}

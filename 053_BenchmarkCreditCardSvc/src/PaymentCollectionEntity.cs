using System.Collections.Generic;
using System.Runtime.Serialization;
using System.Xml.Serialization;

namespace BenchmarkCreditCardSvc
{
    /// <summary>
    /// Business entity class for Payment collection
    /// </summary>
    [DataContract]
    [XmlRoot(ElementName = "Payments")]
    public class PaymentCollectionEntity
    {
        /// <summary>
        /// Constructor for Payment collection class
        /// </summary>
        public PaymentCollectionEntity()
        {
            // XmlSerializer writes a root <Payments> element with one <Payment> element per item
            // and no wrapper element around them; DataContractSerializer ignores these Xml
            // attributes.
            Payments = new List<PaymentDetailEntity>();
        }

        /// <summary>
        /// Payment collection list.
        /// </summary>
        [DataMember]
        [XmlElement("Payment")]
        public List<PaymentDetailEntity> Payments { get; set; }

    }
}

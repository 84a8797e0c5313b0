using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace BenchmarkCreditCardSvc
{
    /// <summary>
    /// Business entity class for Payment Detail
    /// </summary>
    [DataContract]
    public class PaymentDetailEntity
    {
        /// <summary>
        /// Constructor for PaymentDetailEntity
        /// </summary>
        public PaymentDetailEntity()
        {
            // The serializer does not run this constructor on deserialization, so every string
            // here can still arrive as null.
            CaseNumber = string.Empty;
            CitationNumber = string.Empty;
            PaymentDate = DateTime.MinValue;
            DefendantName = string.Empty;
            PaymentAmount = 0;
            ReferenceNumber = string.Empty;
            PayerName = string.Empty;
            PayerAddress1 = string.Empty;
            PayerAddress2 = string.Empty;
            PayerCity = string.Empty;
            PayerState = string.Empty;
            PayerZip = string.Empty;
            CaseID = 0;
            // SchoolElected is nullable, but this sets it to 0, so an unset value reads as 0
            // rather than null unless the sender supplies null.
            SchoolElected = 0;
            ConvenienceFee = 0;
            // PaymentPlanID and NotificationID use 0 for "none"; nothing here sets a separate flag
            // for that.
            PaymentPlanID = 0;
            EmailAddress = string.Empty;
            HomePhoneNumber = string.Empty;
            MobilePhoneNumber = string.Empty;
            // Payments is not initialized and stays null; it lets a payment carry child payments
            // of the same type.
            NotificationID = 0;
        }

        /// <summary>
        /// Case number
        /// </summary>
        [DataMember]
        public string CaseNumber { get; set; }

        /// <summary>
        /// Citation number
        /// </summary>
        [DataMember]
        public string CitationNumber { get; set; }

        /// <summary>
        /// Payment date
        /// </summary>
        [DataMember]
        public DateTime PaymentDate { get; set; }

        /// <summary>
        /// Defendant name
        /// </summary>
        [DataMember]
        public string DefendantName { get; set; }

        /// <summary>
        /// Payment amount
        /// </summary>
        [DataMember]
        public decimal PaymentAmount { get; set; }

        /// <summary>
        /// Reference number
        /// </summary>
        [DataMember]
        public string ReferenceNumber { get; set; }

        /// <summary>
        /// Payer name
        /// </summary>
        [DataMember]
        public string PayerName { get; set; }

        /// <summary>
        /// Payer address 1
        /// </summary>
        [DataMember]
        public string PayerAddress1 { get; set; }

        /// <summary>
        /// Payer address 2
        /// </summary>
        [DataMember]
        public string PayerAddress2 { get; set; }

        /// <summary>
        /// Payer city
        /// </summary>
        [DataMember]
        public string PayerCity { get; set; }

        /// <summary>
        /// Payer state
        /// </summary>
        [DataMember]
        public string PayerState { get; set; }

        /// <summary>
        /// Payer zip
        /// </summary>
        [DataMember]
        public string PayerZip { get; set; }

        /// <summary>
        /// Case ID
        /// </summary>
        [DataMember]
        public int CaseID { get; set; }

        /// <summary>
        /// School elected
        /// </summary>
        [DataMember]
        public int? SchoolElected { get; set; }

        /// <summary>
        /// Convenience fee
        /// </summary>
        [DataMember]
        public decimal ConvenienceFee { get; set; }

        /// <summary>
        /// Identifier for payment plan
        /// </summary>
        [DataMember]
        public int PaymentPlanID { get; set; }

        /// <summary>
        /// Email address
        /// </summary>
        [DataMember]
        public string EmailAddress { get; set; }

        /// <summary>
        /// Home phone number
        /// </summary>
        [DataMember]
        public string HomePhoneNumber { get; set; }

        /// <summary>
        /// Mobile phone number
        /// </summary>
        [DataMember]
        public string MobilePhoneNumber { get; set; }

        /// <summary>
        /// Notification id
        /// </summary>
        [DataMember]
        public int NotificationID { get; set; }

        /// <summary>
        /// Payments list
        /// </summary>
        [DataMember]
        public List<PaymentDetailEntity> Payments { get; set; }
    } 
}

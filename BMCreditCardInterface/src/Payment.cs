// The payer's card or e-check data handed to a payment provider.
using System;

namespace BMCreditCardInterface
{
    /// <summary>
    /// PaySubmission.ToXML writes this class with XmlSerializer, which writes each public get/set
    /// property and needs the implicit parameterless constructor; a property added here also
    /// appears in that XML.
    /// </summary>
    [Serializable]
    public class Payment
    {
        public string FirstName { get; set; }
        public string LastName { get; set; }
        public string PaidName { get; set; }
        public string CardType { get; set; }
        public string CardNum { get; set; }
        /// <summary>
        /// Kept as text, as is ExpYear; nothing in this class checks their format or range.
        /// </summary>
        public string ExpMonth { get; set; }
        public string ExpYear { get; set; }
        public string CVVCode { get; set; }
        /// <summary>
        /// A double, like the CaseDetail.FineAmount values that GetTotal sums, so the two amounts
        /// are compared in binary floating point.
        /// </summary>
        public double PayAmount { get; set; }
        public string AddressStreet { get; set; }
        public string AddressCity { get; set; }
        public string AddressState { get; set; }
        public string AddressZip { get; set; }
        public string Email { get; set; }
        public string ReceiptNumber { get; set; }
        /// <summary>"CREDIT" or "ECHECK".</summary>
        public string PaymentType { get; set; }
        public string RoutingNumber { get; set; }
        public string AccountNumber { get; set; }
        public string CheckNumber { get; set; }
        public string CheckName { get; set; }
    }
}

/*
 * Carries the data for one pending payment; PioneerPaymentsApiClient posts it whole as the JSON
 * body of its create calls, and HcsApiClient.GetHcsPaymentRequest maps a subset of it into the HCS
 * gateway request.
 */
using System;

namespace PioneerPaymentsLib
{
    public class CreatePendingPaymentRequest
    {
        public string RequestID { get; set; }

        public string CaseNumber { get; set; }

        public string CitationNumber { get; set; }

        public DateTime? PaymentDate { get; set; }

        public string DefendantName { get; set; }

        /// <summary>
        /// Dollar amount; HcsApiClient sends it as line item 1 and adds it to any filing fee for
        /// the total, so 100.00 plus 25.50 gives "12550".
        /// </summary>
        public decimal PaymentAmount { get; set; }

        public string PaymentDescription { get; set; }

        public string PaymentDetail { get; set; }

        public string ReferenceNumber { get; set; }

        public string PayerFirstName { get; set; }

        public string PayerLastName { get; set; }

        public string PayerAddress1 { get; set; }

        public string PayerAddress2 { get; set; }

        public string PayerCity { get; set; }

        public string PayerState { get; set; }

        public string PayerZip { get; set; }

        public int? CaseID { get; set; }

        public int? SchoolElected { get; set; }

        public decimal? ConvenienceFee { get; set; }

        public int? PaymentPlanID { get; set; }

        public string EmailAddress { get; set; }

        public string HomePhoneNumber { get; set; }

        public string MobilePhoneNumber { get; set; }

        public int? NotificationID { get; set; }

        /// <summary>
        /// Null counts as zero; HCS gets a second line item only when this is above zero and UseEmv
        /// is false.
        /// </summary>
        public decimal? FilingFeeAmount { get; set; }

        public string FilingFeeDescription { get; set; }

        public string FilingFeeDetail { get; set; }

        /// <summary>
        /// Sent to HCS as Cdf1 through ToString, or as null when unset.
        /// </summary>
        public int? CashierPartyID { get; set; }

        public string RedirectUrl { get; set; }

        public int? PaymentTypeID { get; set; }

        public int? TransactionID { get; set; }
            
        /// <summary>
        /// Selects the EMV credentials in HcsApiClient instead of the entity-based ones.
        /// </summary>
        public bool UseEmv { get; set; }

        public string PaymentLocation { get; set; }

        public int[] CaseIds { get; set; }
        public string[] CaseNumbers { get; set; }
        public decimal[] PaymentAmounts { get; set; }
        public int EFileId { get; set; }
    }
}

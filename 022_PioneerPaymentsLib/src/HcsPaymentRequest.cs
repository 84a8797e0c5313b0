/*
 * Request body for the HCS GenerateTID call, serialized to JSON and filled by
 * HcsApiClient.GetHcsPaymentRequest; amounts are strings in implied-decimal form.
 */
namespace PioneerPaymentsLib
{
    public class HcsPaymentRequest
    {
        public string RequestID { get; set; }

        /// <summary>
        /// Set only for EMV requests, where EntityID and PartnerId1 stay unset.
        /// </summary>
        public string PartnerID { get; set; }

        public string EntityID { get; set; }


        public string Username { get; set; }

        public string Password { get; set; }

        public string RedirectURL { get; set; }

        public string ConfirmationPostURL { get; set; }

        /// <summary>
        /// Implied-decimal text with no separator, such as "12550" for 125.50; when both line items
        /// are present it equals line item 1 plus line item 2.
        /// </summary>
        public string TotalPaymentAmount { get; set; }

        public string CustomerFirstName { get; set; }

        public string CustomerLastName { get; set; }

        public string AddressLine1 { get; set; }

        public string AddressLine2 { get; set; }

        public string Statecode { get; set; }

        public string City { get; set; }

        public string Zipcode { get; set; }

        public string Country { get; set; }

        /// <summary>
        /// Partner credited with line item 1 in non-EMV requests; PartnerId2 pairs the same way
        /// with line item 2.
        /// </summary>
        public string PartnerId1 { get; set; }

        public string LineItem1Desc { get; set; }

        public string LineItem1Detail { get; set; }

        public string LineItem1Amount { get; set; }

        public string PartnerId2 { get; set; }

        public string LineItem2Desc { get; set; }

        public string LineItem2Detail { get; set; }

        public string LineItem2Amount { get; set; }

        public string PartnerName { get; set; }

        public string EchobackCustomData { get; set; }

        /// <summary>
        /// HcsApiClient fills only Cdf1, with the cashier party ID.
        /// </summary>
        public string Cdf1 { get; set; }

        public string Cdf2 { get; set; }

        public string Cdf3 { get; set; }

        public string Cdf4 { get; set; }

        public string Cdf5 { get; set; }

        public string Cdf6 { get; set; }

        public string Cdf7 { get; set; }

        public string Cdf8 { get; set; }

        public string Cdf9 { get; set; }

        public string Cdf10 { get; set; }

        public string Cdf11 { get; set; }

        public string Cdf12 { get; set; }

        public string Cdf13 { get; set; }

        public string Cdf14 { get; set; }

        public string Cdf15 { get; set; }


    }
}

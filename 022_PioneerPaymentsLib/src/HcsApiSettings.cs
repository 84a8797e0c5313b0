/*
 * Plain holder of the HCS connection values that HcsApiClient copies into read-only fields when it
 * is constructed; changing an instance afterwards does not affect an existing client.
 */
namespace PioneerPaymentsLib
{
    /// <summary>
    /// Settings for making calls against the HCS web service.
    /// </summary>
    internal class HcsApiSettings
    {
        internal string HcsGatewayUrl { get; set; }

        internal string HcsSwipeUrl { get; set; }

        internal string HcsWebUrl { get; set; }

        internal string HcsEntityId { get; set; }

        internal string HcsUsername { get; set; }

        internal string HcsPassword { get; set; }

        internal string HcsPaymentPartnerId { get; set; }

        internal string HcsFilingFeePartnerId { get; set; }

        internal string ConfirmationPostUrl { get; set; }

        /// <summary>
        /// Seconds; ApiBaseClient multiplies it by 1000 for RestSharp.
        /// </summary>
        internal int Timeout { get; set; }

        internal string EmvUsername { get; set; }

        internal string EmvPassword { get; set; }
    }
}

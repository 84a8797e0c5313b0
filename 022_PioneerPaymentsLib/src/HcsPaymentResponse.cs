/*
 * Reply to GenerateTID; HcsApiClient accepts it only when RequestID matches the one it sent.
 */
namespace PioneerPaymentsLib
{
    public class HcsPaymentResponse
    {
        public string RequestID { get; set; }

        public string TransactionID { get; set; }

        public string RequestStatus { get; set; }

        public string StatusMessage { get; set; }

        public string ProductUrl { get; set; }
    }
}

/*
 * Connection values for PioneerPaymentsApiClient; Timeout is in seconds.
 */
namespace PioneerPaymentsLib
{
    internal class PioneerPaymentsApiSettings
    {
        internal string Endpoint { get; set; }

        internal string ApiKey { get; set; }

        internal int Timeout { get; set; }
    }
}

/*
 * Token endpoint reply; GetApiToken reads only result, as the JWT.
 */
namespace PioneerPaymentsLib
{
    public class PioneerPaymentsApiToken
    {
        public string result { get; set; }
        public string exception { get; set; }
    }
}

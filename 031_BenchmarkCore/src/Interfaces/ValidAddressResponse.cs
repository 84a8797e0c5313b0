/*
 * Reports the outcome of an address check as a flag, a message and a remark.
 */
namespace Benchmark.Core.Interfaces
{
    public class ValidAddressResponse
    {
        public bool Valid { get; set; }
        public string Message { get; set; }
        public string Remark { get; set; }
    }
}

/*
 * Exposes one public static string field, License, which callers can read or reassign at run time.
 */
namespace Benchmark.Core.Constant
{
    public static class AbcPDF
    {
        public static string License = "YOUR_ABCPDF_LICENSE_KEY";
    }
}

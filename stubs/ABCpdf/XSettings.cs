// Stand-in for WebSupergoo.ABCpdf11.XSettings (ABCpdf is not served). The licence calls are accepted as written and
// unlock nothing: this stand-in has no licensed features.
namespace WebSupergoo.ABCpdf11
{
    public static class XSettings
    {
        /// <summary>The last key handed in; kept only so that a caller can see what it installed.</summary>
        public static string LicenseKey { get; private set; }

        public static bool InstallRedistributionLicense(string license)
        {
            LicenseKey = license;
            return false;
        }

        public static bool InstallLicense(string license)
        {
            LicenseKey = license;
            return false;
        }
    }
}

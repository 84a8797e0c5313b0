// Stand-in for the ABCpdf 9 API (WebSupergoo.ABCpdf9, not served) as FENRIZA.Utilities' ScreenScraper calls it. The
// licence call is accepted and unlocks nothing. There is no HTML engine here: AddImageHtml writes the page's text.
namespace WebSupergoo.ABCpdf9
{
    public static class XSettings
    {
        public static bool InstallRedistributionLicense(string license)
        {
            return WebSupergoo.ABCpdf11.XSettings.InstallRedistributionLicense(license);
        }
    }

    public class Doc : WebSupergoo.ABCpdf11.Doc
    {
        /// <summary>Adds the text of the HTML (tags dropped, line breaks kept) into Rect on the current page; returns the page id.</summary>
        public int AddImageHtml(string html)
        {
            return AddTextStyled(html);
        }
    }
}

using System;
using System.Web;
using System.IO;
using System.Net;
using System.Text;
using System.Reflection;
using WebSupergoo.ABCpdf9;

namespace FENRIZA.Utilities.Misc
{

    // ====================================================================================
    // This is to be used only for Dratarel.
    // ====================================================================================


    /// <summary>
    /// Use this method to convert anything on your site to a pdf.  Just use the
    /// query string of Page to input the file name.
    /// </summary>
    [Obsolete("This is to be used only for Dratarel.")]
    public class ScreenScraper : IHttpHandler
    {
        private const string cBenchMark = "BenchMark";
        private const string cDratarelExcise = "DratarelExcise";
        private const string cBenchDratarelExcise = "BenchDratarelExcise";

        private static bool IsThisServer(string host, string localAddr)
        {
            IPAddress local;
            if (!IPAddress.TryParse(localAddr ?? "", out local))
                return false;
            try
            {
                foreach (IPAddress a in Dns.GetHostAddresses(host))
                {
                    if (IPAddress.IsLoopback(a) || a.Equals(local))
                        return true;
                }
            }
            catch (Exception) { }
            return false;
        }

        private static string GetCallingAssemblyName()
        {
            // Despite its name, this method reads the code base of the assembly holding this
            // class. A path containing "dratarel" or "excise" in any case yields DratarelExcise. Anything
            // else, or an error, yields BenchMark. BenchDratarelExcise is never returned.
            string ret = cBenchMark;

            try
            {
                string cb = Assembly.GetExecutingAssembly().CodeBase ?? "";
                cb = cb.ToLower();
                if (cb.Contains("dratarel") | cb.Contains("excise"))
                {
                    ret = cDratarelExcise;
                }
            }
            catch { }

            ret = ret.Trim();
            if (ret == string.Empty)
                ret = cBenchMark;

            return ret;
        }

        /// <summary>
        /// Process the Code, mOwner calling assembly determines what is called.
        /// </summary>
        /// <param name="context"></param>
        public void ProcessRequest(HttpContext context)
        {
            // The encrypted "s" parameter is read first. A valid plain PageUrl read afterwards
            // replaces any address taken from it.
            string pageUrl = string.Empty;
            bool UsePdf = false;

            if (!string.IsNullOrEmpty(context.Request.QueryString["s"]))
            {
                // secure query string, take that first
                string cls = GetCallingAssemblyName();
                Shared.SecureQueryString sqs = new Shared.SecureQueryString();
                
                // Every value GetCallingAssemblyName can return leads to the same call, so sqs is
                // always built from "s".
                if (cls == cDratarelExcise || cls == cBenchDratarelExcise)
                {
                    sqs = new Shared.SecureQueryString(context.Request.QueryString["s"],
                    System.DateTime.Now);
                }
                
                if (cls == cBenchMark)
                {
                    sqs = new Shared.SecureQueryString(context.Request.QueryString["s"],
                    System.DateTime.Now);
                }
                
                if (!string.IsNullOrEmpty(sqs["PageUrl"]))
                    pageUrl = sqs["PageUrl"];

            }

            if (!string.IsNullOrEmpty(context.Request.QueryString["PageUrl"]))
            {
                // Only pages of this site may be converted.
                Uri siteUri = context.Request.Url;
                Uri requestedUri;
                // A relative PageUrl resolves against the current request. Only http or https on
                // this request's host, resolving to this server, and on the port the request
                // arrived on is kept. Anything else is ignored, and any address
                // from "s" stands.
                if (Uri.TryCreate(siteUri, context.Request.QueryString["PageUrl"], out requestedUri)
                    && (requestedUri.Scheme == Uri.UriSchemeHttp || requestedUri.Scheme == Uri.UriSchemeHttps)
                    && string.Equals(requestedUri.Host, siteUri.Host, StringComparison.OrdinalIgnoreCase)
                    && IsThisServer(requestedUri.Host, context.Request.ServerVariables["LOCAL_ADDR"])
                    && requestedUri.Port.ToString() == context.Request.ServerVariables["SERVER_PORT"])
                {
                    pageUrl = requestedUri.AbsoluteUri;
                }
            }

            // Any non-empty value, even "false", selects PDF output.
            if (!string.IsNullOrEmpty(context.Request.QueryString["UsePdf"]))
                UsePdf = true;

            // With no usable address, the handler writes a plain message and returns normally.
            if (pageUrl.Length == 0)
            {
                context.Response.Write("No URL was provided.  Screen scrape failed.");
                return;
            }

            if (pageUrl.Contains("?"))
                pageUrl += @"&ViewPrinterFriendly=True";
            else
                pageUrl += @"?ViewPrinterFriendly=True";

            // Get back the HTML using the WebClient class
            WebClient MyWebClient = new WebClient();
            // No credentials are set here, unlike GetHtmlSource, so the page is fetched
            // anonymously. The bytes are decoded as UTF-8.
            byte[] webdata = MyWebClient.DownloadData(pageUrl);
            string html = new UTF8Encoding().GetString(webdata);

            if (UsePdf)
            {
                MemoryStream theStream = new MemoryStream();
                XSettings.InstallRedistributionLicense("YOUR_ABCPDF_LICENSE_KEY");
                Doc theDoc = new Doc();
                // ABCpdf measures in points by default, so 18 on each side gives a quarter-inch
                // margin.
                theDoc.Rect.Inset(18, 18);
                theDoc.AddImageHtml(html);
                theDoc.Save(theStream);
                context.Response.ContentType = "application/pdf";
                context.Response.BinaryWrite(theStream.ToArray());
                theDoc.Dispose();
                theStream.Dispose();
            }
            else
            {
                // Write the results to the output stream.
                context.Response.Write(html);
            }
        }

        /// <summary>
        /// Implement the IsReusable property.
        /// </summary>
        public bool IsReusable
        {
            get
            {
                // One instance serves many requests, which holds because the class keeps no fields
                // besides constants.
                return true;
            }
        }
    }
}

/*
 * Tests the ScreenScraper handler against a real loopback web server. Scrape starts an
 * HttpListener that answers one request with a fixed HTML page, runs the handler through a
 * FakeWorkerRequest aimed at that port, and returns the written response along with the path the
 * server was asked for. The tests show that the handler adds ViewPrinterFriendly=True to the page
 * URL, can return the page as a PDF, and rejects a PageUrl on another host.
 */
using System;
using System.Net;
using System.Text;
using System.Threading.Tasks;
using System.Web;
using FENRIZA.Utilities.Misc;
using Xunit;

namespace FENRIZA.Utilities.Tests
{
#pragma warning disable 618
    public class ScreenScraperTests
    {
        // Serves one page on 127.0.0.1 and runs the handler as a request to that same site.
        private static FakeWorkerRequest Scrape(string query, out string askedFor)
        {
            // The free port is passed both to the page server and to the fake request, so this
            // server is the "same site" the handler fetches from.
            var listener = new TcpPortListener();
            using (var http = new HttpListener())
            {
                http.Prefixes.Add("http://127.0.0.1:" + listener.Port + "/");
                http.Start();
                string path = null;
                var serve = Task.Run(() =>
                {
                    // Serves one request and keeps its path and query for the assertion.
                    var ctx = http.GetContext();
                    path = ctx.Request.Url.PathAndQuery;
                    var body = Encoding.UTF8.GetBytes("<html><body>Docket for 2024-CF-1</body></html>");
                    ctx.Response.OutputStream.Write(body, 0, body.Length);
                    ctx.Response.Close();
                });

                var wr = new FakeWorkerRequest(query, port: listener.Port);
                var context = FakeWorkerRequest.Context(wr);
                new ScreenScraper().ProcessRequest(context);
                // Flush sends the buffered output to wr, where the tests read it through BodyText.
                context.Response.Flush();
                // The wait is bounded. If the handler never fetched the page, path stays null and
                // the test fails on askedFor instead of hanging.
                serve.Wait(10000);
                askedFor = path;
                return wr;
            }
        }

        [Fact]
        public void ProcessRequest_FetchesAPageOfThisSiteInPrinterFriendlyForm()
        {
            var wr = Scrape("PageUrl=" + HttpUtility.UrlEncode("/Docket.aspx?id=5"), out var askedFor);

            // The page already has a query, so the flag is joined with "&". In the next test,
            // "/Docket.aspx" has no query and gets "?".
            Assert.Equal("/Docket.aspx?id=5&ViewPrinterFriendly=True", askedFor);
            Assert.Contains("Docket for 2024-CF-1", wr.BodyText);
        }

        [Fact]
        public void ProcessRequest_UsePdfRendersThePageAsPdf()
        {
            var wr = Scrape("UsePdf=1&PageUrl=" + HttpUtility.UrlEncode("/Docket.aspx"), out var askedFor);

            Assert.Equal("/Docket.aspx?ViewPrinterFriendly=True", askedFor);
            Assert.StartsWith("application/pdf", wr.ResponseHeaders["Content-Type"]);
            Assert.StartsWith("%PDF", wr.BodyText);
        }

        [Fact]
        public void ProcessRequest_IgnoresAPageOfAnotherHost()
        {
            var wr = new FakeWorkerRequest("PageUrl=" + HttpUtility.UrlEncode("http://127.0.0.2/steal"));
            var context = FakeWorkerRequest.Context(wr);
            new ScreenScraper().ProcessRequest(context);
            context.Response.Flush();

            Assert.Equal("No URL was provided.  Screen scrape failed.", wr.BodyText);
        }

        /// <summary>Finds a free port on 127.0.0.1 for the page server.</summary>
        private sealed class TcpPortListener
        {
            public readonly int Port;

            public TcpPortListener()
            {
                // Binding port 0 lets the system pick a free port, and stopping at once frees it
                // for HttpListener.
                var l = new System.Net.Sockets.TcpListener(IPAddress.Loopback, 0);
                l.Start();
                Port = ((IPEndPoint)l.LocalEndpoint).Port;
                l.Stop();
            }
        }
    }
#pragma warning restore 618
}

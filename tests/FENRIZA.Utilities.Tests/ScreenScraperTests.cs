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
        [Fact]
        public void ProcessRequest_FetchesAPageOfThisSiteInPrinterFriendlyForm()
        {
            var listener = new TcpPortListener();
            using (var http = new HttpListener())
            {
                http.Prefixes.Add("http://127.0.0.1:" + listener.Port + "/");
                http.Start();
                string askedFor = null;
                var serve = Task.Run(() =>
                {
                    var ctx = http.GetContext();
                    askedFor = ctx.Request.Url.PathAndQuery;
                    var body = Encoding.UTF8.GetBytes("<html><body>Docket for 2024-CF-1</body></html>");
                    ctx.Response.OutputStream.Write(body, 0, body.Length);
                    ctx.Response.Close();
                });

                var wr = new FakeWorkerRequest("PageUrl=" + HttpUtility.UrlEncode("/Docket.aspx?id=5"), port: listener.Port);
                var context = FakeWorkerRequest.Context(wr);
                new ScreenScraper().ProcessRequest(context);
                context.Response.Flush();
                serve.Wait(10000);

                Assert.Equal("/Docket.aspx?id=5&ViewPrinterFriendly=True", askedFor);
                Assert.Contains("Docket for 2024-CF-1", wr.BodyText);
            }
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
                var l = new System.Net.Sockets.TcpListener(IPAddress.Loopback, 0);
                l.Start();
                Port = ((IPEndPoint)l.LocalEndpoint).Port;
                l.Stop();
            }
        }
    }
#pragma warning restore 618
}

/*
 * Checks Report.RunReport when settings turn the image web service on. It must send a SOAP
 * RunReport request to the configured endpoint and return the base64 document from the reply,
 * decoded to bytes. A one-shot HttpListener on a free loopback port serves that endpoint on a
 * background task, capturing the SOAPAction header and the request body while the report call runs
 * on the test thread. The query key sent comes from the query provider's GetQuery for the report
 * id.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using Benchmark.Core;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// Reports (Report.RunReport) are run by the court's image/report web service when the court's settings
    /// say so (WebUseImageWebService, ImageWebServiceEndPoint; here a service on 127.0.0.1 answering one call).
    /// </summary>
    public class ReportTests
    {
        [Fact]
        public void ReportOfAQueryIsRunByItsKeyAndFormatOnTheReportService()
        {
            // Binding to port 0 lets the OS choose a free port. The listener is stopped at once so
            // HttpListener can take that port.
            var l = new TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            string prefix = "http://127.0.0.1:" + port + "/Image/";
            var settingValues = new Dictionary<string, string> { { "WebUseImageWebService", "True" }, { "ImageWebServiceEndPoint", prefix + "wsImage.asmx" } };
            // The dictionary indexer throws KeyNotFoundException for any setting name not listed,
            // so reading any other setting fails the test.
            var store = new FakeProvider<ISettings>().Answer("GetSettingValue", a => settingValues[(string)a[0]]);
            var settings = new Settings(new ConnectionInfo(), new User(), new List<ISettings> { store.Provider }, new List<ILog>(), new List<ICourtType>(), null, new MemoryCache());
            // Report id 52 maps to query key "receipt", which must then appear in the request
            // body.
            var queries = new FakeProvider<IQuery>().Answer("GetQuery", a => new Benchmark.Core.Query { QueryKey = "receipt" });
            var report = new Report(new ConnectionInfo(), new User(), new List<IReport>(), new List<ISettings>(), new List<ILog>(), settings,
                new List<IQuery> { queries.Provider }, null, null);
            byte[] doc = Encoding.ASCII.GetBytes("{\\rtf1 receipt}");

            using (var http = new HttpListener())
            {
                http.Prefixes.Add(prefix);
                http.Start();
                string request = null, action = null;
                // GetContext blocks until the request arrives, so the listener is started first
                // and served on another thread while RunReport runs.
                var serve = Task.Run(() =>
                {
                    var ctx = http.GetContext();
                    action = ctx.Request.Headers["SOAPAction"];
                    request = new StreamReader(ctx.Request.InputStream).ReadToEnd();
                    // The reply wraps the base64 of doc in RunReportResult, so RunReport must
                    // decode it back to the same bytes.
                    var reply = Encoding.UTF8.GetBytes("<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"http://schemas.xmlsoap.org/soap/envelope/\"><soap:Body>" +
                        "<RunReportResponse xmlns=\"http://benchmark.cyvotra.com\"><RunReportResult>" + Convert.ToBase64String(doc) + "</RunReportResult></RunReportResponse></soap:Body></soap:Envelope>");
                    ctx.Response.ContentType = "text/xml; charset=utf-8";
                    ctx.Response.OutputStream.Write(reply, 0, reply.Length);
                    ctx.Response.Close();
                });

                byte[] result = report.RunReport(52, Report.ReportFormat.WordForWindows, new[] { "TransactionID|901" });

                // The wait, up to 10 seconds, makes sure action and request are assigned before
                // they are checked. On timeout Wait returns false rather than throwing.
                serve.Wait(10000);
                Assert.Equal(doc, result);
                Assert.Equal("\"http://benchmark.cyvotra.com/RunReport\"", action);
                Assert.Contains("<queryKey>receipt</queryKey>", request);
                Assert.Contains("<format>WordForWindows</format>", request);
                // Each report parameter is sent unchanged as one string element.
                Assert.Contains("<string>TransactionID|901</string>", request);
                Assert.Equal(new object[] { 52 }, queries.Calls[0].Value);
            }
        }
    }
}

/*
 * Tests that ZendadexWSDAO calls a SOAP service's GetNewCourtTickets action and maps the returned
 * ticket rows onto citations. SoapResponse wraps a DataSet, written as a schema followed by a
 * diffgram, in a SOAP envelope. An HttpListener on a free loopback port answers a single request
 * with that body and records the SOAPAction header. The settings point the reader's web service
 * URL at that listener. The test then checks the header, the mapped fields and the ndata_ file
 * left in the outbox.
 */
using System;
using System.Data;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading.Tasks;
using System.Xml;
using CitationDataReader;
using Xunit;

namespace CitationDataReaderZendadexWSDAO.Tests
{
    public class ZendadexWSDAOTests
    {
        /// <summary>
        /// Namespace used for the response elements and as the start of the expected SOAPAction.
        /// </summary>
        const string EciteNs = "http://crdl.ua.edu/Crdl/Move/WebServices/ECite";

        // the SOAP answer of GetNewCourtTickets: a DataSet (schema + diffgram) in GetNewCourtTicketsResult
        static string SoapResponse(DataSet tickets)
        {
            // Elements are nested as Envelope, Body, GetNewCourtTicketsResponse,
            // GetNewCourtTicketsResult.
            var sb = new StringBuilder();
            using (var w = XmlWriter.Create(sb, new XmlWriterSettings { OmitXmlDeclaration = true }))
            {
                w.WriteStartElement("soap", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/");
                w.WriteStartElement("soap", "Body", "http://schemas.xmlsoap.org/soap/envelope/");
                w.WriteStartElement("GetNewCourtTicketsResponse", EciteNs);
                w.WriteStartElement("GetNewCourtTicketsResult", EciteNs);
                tickets.WriteXmlSchema(w);
                tickets.WriteXml(w, XmlWriteMode.DiffGram);
                // The four end calls close the elements in reverse order: Result, Response, Body,
                // Envelope.
                w.WriteEndElement(); w.WriteEndElement(); w.WriteEndElement(); w.WriteEndElement();
            }
            // The writer omits the declaration, so a utf-8 declaration is added here in front of
            // the text.
            return "<?xml version=\"1.0\" encoding=\"utf-8\"?>" + sb;
        }

        [Fact]
        public void GetCitations_MapsTheTicketsOfTheECiteService()
        {
            var tickets = new DataSet("NewDataSet");
            var t = tickets.Tables.Add("Tickets");
            foreach (var col in new[] { "TicketNum", "TicketCounty", "FirstName", "LastName", "TagNum" }) t.Columns.Add(col);
            t.Rows.Add("ET-5501", "JEFFERSON", "LOU", "ISE", "AL123");
            // AcceptChanges marks the row as unchanged, so the diffgram does not flag it as an
            // inserted row.
            tickets.AcceptChanges();
            string body = SoapResponse(tickets);

            // Binding to port 0 makes the OS choose a free port. The port is read and the probe
            // stopped, so HttpListener can take that port.
            int port; var probe = new TcpListener(IPAddress.Loopback, 0); probe.Start(); port = ((IPEndPoint)probe.LocalEndpoint).Port; probe.Stop();
            var listener = new HttpListener();
            listener.Prefixes.Add("http://127.0.0.1:" + port + "/ECite/");
            listener.Start();
            string soapAction = null;
            // The task handles exactly one request, so one GetCitations call gets one answer.
            var server = Task.Run(() =>
            {
                var ctx = listener.GetContext();
                soapAction = ctx.Request.Headers["SOAPAction"];
                var bytes = Encoding.UTF8.GetBytes(body);
                ctx.Response.ContentType = "text/xml; charset=utf-8";
                // The length is set from the UTF-8 byte count of the body, not from its character
                // count.
                ctx.Response.ContentLength64 = bytes.Length;
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                ctx.Response.Close();
            });

            string outbox = Path.Combine(Path.GetTempPath(), "ecite-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(outbox);
            var settings = new TestSettings();
            // The URL falls under the listener's "/ECite/" prefix, so the request reaches it.
            settings.Values["1_WebServiceUrl"] = "http://127.0.0.1:" + port + "/ECite/DataService.asmx";
            settings.Values["1_WebServiceUserName"] = "court";
            settings.Values["1_WebServicePassword"] = "pw";
            settings.Values["1_WebServiceCourtGuid"] = Guid.NewGuid().ToString();
            // The outbox is given with a trailing "/".
            settings.Values["1_OutBox"] = outbox + "/";
            CitationServiceSettingSingleton.Init(new[] { "Citation Service", "Test", "COUNTY", "10000" }, settings);

            try
            {
                var citations = new CitationDataReaderZendadexWSDAO.ZendadexWSDAO { DAOPrefix = "1" }.GetCitations();
                // Waits up to 10 seconds for the server task, so soapAction has been written
                // before it is checked.
                server.Wait(10000);

                // The SOAPAction is the namespace plus "/GetNewCourtTickets", wrapped in double
                // quotes.
                Assert.Equal("\"" + EciteNs + "/GetNewCourtTickets\"", soapAction);
                var c = Assert.Single(citations);
                Assert.Equal("ET-5501", c.CitationNumber);
                Assert.Equal("JEFFERSON", c.ViolationCountyName);
                Assert.Equal("LOU", c.FirstName);
                // At least one file whose name starts with "ndata_" is in the outbox after the
                // read.
                Assert.Contains(Directory.GetFiles(outbox), f => Path.GetFileName(f).StartsWith("ndata_"));
            }
            finally
            {
                listener.Close();
                Directory.Delete(outbox, true);
            }
        }
    }
}

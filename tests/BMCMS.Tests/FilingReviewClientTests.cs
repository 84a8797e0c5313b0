/*
 * Drives the Filing Review client against a local HTTP listener that stands in for the portal.
 * Each test first sets the receipt the portal will answer. It then calls either
 * FilingReviewServiceAccess or a CustomClientChannel built from a copy of the shipped config, with
 * the endpoint address turned to this listener. Finally it checks the SOAP request and the
 * SOAPAction the portal received. The Portal and the config copy belong to one test instance and
 * are released in Dispose.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.ServiceModel;
using BMCMS.Common;
using BMCMS.DomainOnjects;
using CalleLio.Courts.Services;
using Niem.NiemCore.v20;
using Oasis.LegalXml.CourtFiling.v40.Docketing;
using Oasis.LegalXml.CourtFiling.v40.Ecf;
using Oasis.LegalXml.CourtFiling.v40.Message;
using Oasis.LegalXml.CourtFiling.v40.WebServiceMessagingProfile;
using Xunit;

namespace BMCMS.Tests
{
    /// <summary>
    /// The client of the portal's Filing Review MDE: CustomClientChannel reads the endpoint
    /// "CourtsFilingService" from configuration\RecordFilingTask.config (the shipped file, its address
    /// turned to a portal that the test hosts on 127.0.0.1).
    /// </summary>
    public class FilingReviewClientTests : IDisposable
    {
        /// <summary>
        /// The portal, on 127.0.0.1: it keeps the SOAP request it gets and answers with the receipt
        /// body it is given (ECF XML: the contract's operations carry the XmlSerializer format).
        /// </summary>
        private class Portal : IDisposable
        {
            private readonly HttpListener _listener = new HttpListener();
            public readonly string Address;
            /// <summary>
            /// This text is inserted inside the receipt element of every answer. Set it before the
            /// call, since the answer is built when the request arrives.
            /// </summary>
            public string Receipt = "";
            /// <summary>
            /// Request and SoapAction are written on the listener's callback thread and read by the
            /// test after the client has received its response.
            /// </summary>
            public string Request;
            public string SoapAction;

            public Portal()
            {
                // Binding port 0 makes the operating system pick a free port, which is read and
                // then released for the listener to use.
                var probe = new TcpListener(IPAddress.Loopback, 0);
                probe.Start();
                int port = ((IPEndPoint)probe.LocalEndpoint).Port;
                probe.Stop();
                Address = "http://127.0.0.1:" + port + "/FilingReviewMDE.svc";
                // HttpListener prefixes must end with a slash, and this one takes every path on
                // the port.
                _listener.Prefixes.Add("http://127.0.0.1:" + port + "/");
                _listener.Start();
                // Requests are taken one at a time, because Answer re-arms the listener after each
                // response.
                _listener.BeginGetContext(Answer, null);
            }

            private void Answer(IAsyncResult result)
            {
                HttpListenerContext context;
                // EndGetContext throws once Dispose has closed the listener, so the pending
                // callback ends quietly.
                try { context = _listener.EndGetContext(result); }
                catch (Exception) { return; }
                using (var reader = new StreamReader(context.Request.InputStream))
                    Request = reader.ReadToEnd();
                SoapAction = context.Request.Headers["SOAPAction"];
                // The envelope wraps Receipt in a MessageReceiptMessage element of the ECF
                // namespace, so an empty Receipt gives an empty receipt message.
                byte[] body = System.Text.Encoding.UTF8.GetBytes(
                    "<s:Envelope xmlns:s=\"http://schemas.xmlsoap.org/soap/envelope/\"><s:Body>" +
                    "<MessageReceiptMessage xmlns=\"urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:MessageReceiptMessage-4.0\">" +
                    Receipt + "</MessageReceiptMessage></s:Body></s:Envelope>");
                context.Response.ContentType = "text/xml; charset=utf-8";
                context.Response.OutputStream.Write(body, 0, body.Length);
                context.Response.Close();
                // Re-arming only after the response is closed means a second request waits until
                // the first answer is sent.
                _listener.BeginGetContext(Answer, null);
            }

            public void Dispose()
            {
                _listener.Close();
            }
        }

        /// <summary>
        /// {0} is the receipt ID the client is expected to return.
        /// </summary>
        private const string ReceiptId =
            "<nc:DocumentIdentification xmlns:nc=\"http://niem.gov/niem/niem-core/2.0\"><nc:IdentificationID>{0}</nc:IdentificationID></nc:DocumentIdentification>";

        /// <summary>
        /// {0} is the error code and {1} the error text.
        /// </summary>
        private const string ReceiptError =
            "<ecf:Error xmlns:ecf=\"urn:oasis:names:tc:legalxml-courtfiling:schema:xsd:CommonTypes-4.0\">" +
            "<ecf:ErrorCode>{0}</ecf:ErrorCode><ecf:ErrorText>{1}</ecf:ErrorText></ecf:Error>";

        private readonly Portal _portal = new Portal();
        /// <summary>
        /// A unique file name per instance keeps test instances from overwriting each other's
        /// config copy.
        /// </summary>
        private readonly string _configFile = Path.Combine(Path.GetTempPath(), "RecordFilingTask." + Guid.NewGuid().ToString("N") + ".config");

        public FilingReviewClientTests()
        {
            string shipped = File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "RecordFilingTask.config"));
            // If the shipped file's address changes, Replace finds nothing and the client calls
            // the shipped address instead of this portal.
            File.WriteAllText(_configFile, shipped.Replace("http://127.0.0.1:8096/FilingReviewMDE.svc", _portal.Address));
        }

        public void Dispose()
        {
            _portal.Dispose();
            File.Delete(_configFile);
        }

        private static RecordDocketingCallbackMessageType Docketed()
        {
            // A docketing callback for filing 5501 with status code F, the values the first test
            // looks for in the request.
            return new RecordDocketingCallbackMessageType
            {
                DocumentIdentification = new List<IdentificationType> { new IdentificationType("5501") },
                FilingStatus = new FilingStatusType { FilingStatusCode = "F", StatusDescriptionText = NiemStringHelper<TextType>.ToList("Filed") }
            };
        }

        [Fact]
        public void NotifyDocketingComplete_sends_the_callback_and_answers_the_portals_receipt_id()
        {
            _portal.Receipt = string.Format(ReceiptId, "R-77");

            string receipt = new FilingReviewServiceAccess().NotifyDocketingComplete(Docketed(), _configFile);

            Assert.Equal("R-77", receipt);
            // The SOAPAction header value is quoted, so the expected ending includes the closing
            // quote.
            Assert.EndsWith("/FilingReviewMDEPort/NotifyDocketingComplete\"", _portal.SoapAction);
            Assert.Contains(">F</", _portal.Request);
            Assert.Contains(">5501</", _portal.Request);
            // The absence of the DataContract namespace shows the message was written by
            // XmlSerializer.
            Assert.DoesNotContain("schemas.datacontract.org", _portal.Request);
        }

        [Fact]
        public void NotifyDocketingComplete_turns_a_receipt_error_into_an_exception()
        {
            _portal.Receipt = string.Format(ReceiptError, "-1", "Filing not found");

            var ex = Assert.Throws<Exception>(() => new FilingReviewServiceAccess().NotifyDocketingComplete(Docketed(), _configFile));

            // The receipt's ErrorText follows the "Service Error - " prefix, and the code -1 does
            // not appear in the message.
            Assert.Equal("Service Error - Filing not found", ex.Message);
        }

        [Fact]
        public void ReviewFiling_reaches_the_portal_through_the_custom_client_channel()
        {
            _portal.Receipt = string.Format(ReceiptId, "R-78");
            // The endpoint name selects the client entry in the config copy.
            var channel = new CustomClientChannel<IFilingReviewMDE>("CourtsFilingService", _configFile);
            try
            {
                ReviewFilingResponse response = channel.CreateChannel().ReviewFiling(new ReviewFilingRequest(new ReviewFilingRequestMessageType
                {
                    DocumentIdentification = new List<IdentificationType> { new IdentificationType("5503") }
                }));

                Assert.Equal("R-78", response.MessageReceiptMessage.DocumentIdentification[0].IdentificationID[0].Value);
                Assert.EndsWith("/FilingReviewMDEPort/ReviewFiling\"", _portal.SoapAction);
                Assert.Contains(">5503</", _portal.Request);
            }
            finally
            {
                // Abort is used rather than Close, so a faulted channel is torn down without
                // throwing and hiding an assertion's failure.
                channel.Abort();
            }
        }
    }
}

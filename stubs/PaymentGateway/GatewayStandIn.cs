// Stand-in for the outside card-payment gateways that the suite's payment providers call
// (SpeedPay old XML API and SpeedpayNext SOAP, selroVio PartnerWebSvcs SOAP, DalnoLia SOAP and REST,
// Pioneer Payments and HCS REST, the FENRIZA.CreditCharge gateway, CitePay). It is a plain
// HttpListener on 127.0.0.1 that answers every payment as declined, in each provider's own format,
// and every fee quote with a fee of 0. It keeps a log of the requests it got.
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Xml.Linq;

namespace PaymentGateway
{
    public sealed class GatewayStandIn : IDisposable
    {
        /// <summary>The text every declined answer carries.</summary>
        public const string DeclineMessage = "Payment declined by the gateway stand-in";

        private const string Soap11 = "http://schemas.xmlsoap.org/soap/envelope/";
        private const string Soap12 = "http://www.w3.org/2003/05/soap-envelope";

        private readonly HttpListener _listener = new HttpListener();
        private Thread _thread;

        /// <summary>One line per request: "METHOD /path kind".</summary>
        public ConcurrentQueue<string> Requests { get; } = new ConcurrentQueue<string>();

        public int Port { get; }

        /// <summary>True when the listener speaks HTTPS (for clients that demand transport security).</summary>
        public bool Https { get; }

        /// <summary>http(s)://127.0.0.1:port/ (with the trailing slash).</summary>
        public string BaseUrl => (Https ? "https" : "http") + "://127.0.0.1:" + Port + "/";

        /// <summary>
        /// The stand-in's own self-signed certificate for 127.0.0.1 (StandInCert/standin.cer); no
        /// client trusts it unless its caller says so.
        /// </summary>
        public static X509Certificate2 Certificate => new X509Certificate2(ReadResource("standin.cer"));

        public GatewayStandIn(int port, bool https = false)
        {
            Port = port;
            Https = https;
            _listener.Prefixes.Add(BaseUrl);
        }

        public GatewayStandIn Start()
        {
            if (Https) InstallCertificate();
            _listener.Start();
            _thread = new Thread(Loop) { IsBackground = true, Name = "PaymentGatewayStandIn" };
            _thread.Start();
            return this;
        }

        /// <summary>A free TCP port on 127.0.0.1, for tests that start their own stand-in.</summary>
        public static int FreePort()
        {
            var l = new System.Net.Sockets.TcpListener(IPAddress.Loopback, 0);
            l.Start();
            int port = ((IPEndPoint)l.LocalEndpoint).Port;
            l.Stop();
            return port;
        }

        /// <summary>
        /// Mono's HttpListener takes the certificate of an HTTPS port from
        /// ~/.config/.mono/httplistener/PORT.cer and PORT.pvk.
        /// </summary>
        private void InstallCertificate()
        {
            string dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "httplistener");
            Directory.CreateDirectory(dir);
            File.WriteAllBytes(Path.Combine(dir, Port + ".cer"), ReadResource("standin.cer"));
            File.WriteAllBytes(Path.Combine(dir, Port + ".pvk"), ReadResource("standin.pvk"));
        }

        private static byte[] ReadResource(string name)
        {
            using (Stream s = typeof(GatewayStandIn).Assembly.GetManifestResourceStream("PaymentGateway.StandInCert." + name))
            using (var ms = new MemoryStream())
            {
                s.CopyTo(ms);
                return ms.ToArray();
            }
        }

        private void Loop()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext ctx;
                try { ctx = _listener.GetContext(); }
                catch { return; }
                ThreadPool.QueueUserWorkItem(_ => Handle(ctx));
            }
        }

        private void Handle(HttpListenerContext ctx)
        {
            try
            {
                string body;
                using (var sr = new StreamReader(ctx.Request.InputStream, Encoding.UTF8))
                    body = sr.ReadToEnd();
                Reply reply = Answer(ctx.Request.HttpMethod, ctx.Request.Url, ctx.Request.ContentType, body);
                Requests.Enqueue(ctx.Request.HttpMethod + " " + ctx.Request.Url.AbsolutePath + " " + reply.Kind);
                byte[] bytes = Encoding.UTF8.GetBytes(reply.Body);
                ctx.Response.StatusCode = reply.Status;
                ctx.Response.ContentType = reply.ContentType;
                ctx.Response.ContentLength64 = bytes.Length;
                ctx.Response.OutputStream.Write(bytes, 0, bytes.Length);
                ctx.Response.OutputStream.Close();
            }
            catch
            {
                try { ctx.Response.Abort(); } catch { }
            }
        }

        private sealed class Reply
        {
            public int Status = 200;
            public string ContentType;
            public string Body;
            public string Kind;
        }

        private static Reply Xml(string kind, string body, string contentType = "text/xml; charset=utf-8", int status = 200)
            => new Reply { Kind = kind, Body = body, ContentType = contentType, Status = status };

        private static Reply Json(string kind, string body)
            => new Reply { Kind = kind, Body = body, ContentType = "application/json; charset=utf-8" };

        private Reply Answer(string method, Uri url, string contentType, string body)
        {
            string path = url.AbsolutePath;
            var query = System.Web.HttpUtility.ParseQueryString(url.Query);
            string trimmed = (body ?? string.Empty).TrimStart();

            // SOAP 1.1 / 1.2 services: the operation is the first element of the Body.
            if (trimmed.StartsWith("<") && (trimmed.Contains(Soap11) || trimmed.Contains(Soap12)))
                return SoapAnswer(trimmed);

            // SpeedPay's XML-over-GET API.
            if (query["COMMAND_NAME"] != null || query["PAYMENT_XML"] != null)
                return Xml("speedpay-old",
                    "<?xml version=\"1.0\"?><SPEEDPAY_RESPONSE><RESPONSECODE>DECLINED</RESPONSECODE>" +
                    "<ERRORTEXT>" + DeclineMessage + "</ERRORTEXT><PAYMENT_ID></PAYMENT_ID></SPEEDPAY_RESPONSE>");

            // FENRIZA.CreditCharge gateway.
            if (trimmed.StartsWith("<") && trimmed.Contains("<ChargeRequest"))
                return Xml("creditcharge",
                    "<ChargeResponse><Approved>false</Approved><ResponseCode>DECLINED</ResponseCode>" +
                    "<AuthorizationCode></AuthorizationCode><Message>" + DeclineMessage + "</Message></ChargeResponse>");

            // CitePay (stubs/CitePay).
            if (trimmed.StartsWith("<CitePayFeeRequest"))
                return Xml("citepay-fee", "<CitePayFee><Amount>0.00</Amount></CitePayFee>");
            if (trimmed.StartsWith("<CitePayPaymentRequest"))
                return Xml("citepay-payment", "<CitePayResponse><Approved>false</Approved><AuthorizationCode></AuthorizationCode><Message>" + DeclineMessage + "</Message></CitePayResponse>");

            string p = path.TrimEnd('/').ToLowerInvariant();


            // DalnoLia REST API: envelope { Item, Success, FailureInformation }.
            if (p.EndsWith("/payment/step3/servicefee"))
                return Json("dalnolia-fee", "{\"Item\":0.0,\"Success\":true,\"FailureInformation\":null}");
            if (p.EndsWith("/payment/capture"))
                return Json("dalnolia-capture", "{\"Item\":null,\"Success\":false,\"FailureInformation\":\"" + DeclineMessage + "\"}");

            // HCS gateway: the reply echoes the RequestID.
            if (p.EndsWith("/payment/v1/generatetid"))
                return Json("hcs-generatetid", "{\"RequestID\":" + JsonString(JsonField(body, "RequestID")) +
                    ",\"TransactionID\":null,\"RequestStatus\":\"Declined\",\"StatusMessage\":\"" + DeclineMessage + "\",\"ProductUrl\":null}");

            // Pioneer Payments REST API.
            if (p.EndsWith("/token"))
                return Json("pioneer-token", "{\"result\":\"stand-in-token\",\"exception\":null}");
            if (p.EndsWith("/api/createpayment") || p.EndsWith("/api/createmultiplepayment") || p.EndsWith("/api/createefilepayment"))
                return Json("pioneer-create", "{\"RequestId\":" + JsonString(JsonField(body, "RequestID")) +
                    ",\"PaymentId\":null,\"ReferenceNumber\":null,\"Success\":false,\"Message\":\"" + DeclineMessage + "\",\"SwipeUrl\":null,\"WebUrl\":null}");
            // Nothing is stored between calls, so any reference number, even one that was never
            // created, reports as declined with amount and fee 0.
            if (p.EndsWith("/api/paymentstatus") || p.EndsWith("/api/updatepaymentstatus"))
                return Json("pioneer-status", "{\"ReferenceNumber\":" + JsonString(query["ReferenceNumber"] ?? JsonField(body, "ReferenceNumber")) +
                    ",\"PaymentStatus\":\"declined\",\"ConfirmationNumber\":null,\"ConvenienceFee\":0,\"PaymentAmount\":0,\"Success\":false,\"Message\":\"" + DeclineMessage + "\"}");

            return new Reply { Kind = "unknown", Status = 404, ContentType = "text/plain", Body = "No such gateway call" };
        }

        private Reply SoapAnswer(string envelope)
        {
            XDocument doc = XDocument.Parse(envelope);
            XNamespace env = doc.Root.Name.Namespace;
            bool soap12 = env == Soap12;
            XElement op = doc.Root.Elements(env + "Body").Elements().FirstOrDefault();
            string name = op?.Name.LocalName ?? string.Empty;
            XNamespace ns = op?.Name.Namespace ?? XNamespace.None;
            string contentType = soap12 ? "application/soap+xml; charset=utf-8" : "text/xml; charset=utf-8";

            XElement result;
            switch (name)
            {
                // The request's parameters, including any amount, are never read: the quoted fee
                // is always 0.
                case "CalcConvenienceFee":
                case "CalcConvenienceFeeByAmount":
                    result = new XElement(ns + (name + "Response"), new XElement(ns + (name + "Result"), "0"));
                    break;
                case "PayCitations":
                case "PayCitationsSecure":
                case "MakePayment":
                    result = new XElement(ns + (name + "Response"),
                        new XElement(ns + (name + "Result"),
                            new XElement(ns + "AuthorizationMessage", DeclineMessage),
                            new XElement(ns + "AuthorizationSuccess", "false"),
                            new XElement(ns + "AuthorizationInvoice", "")));
                    break;
                case "InsertPayment":
                    result = new XElement(ns + "InsertPaymentResponse",
                        new XElement(ns + "InsertPaymentResult", "1"),
                        new XElement(ns + "spresult",
                            new XElement(ns + "referenceId", ""),
                            new XElement(ns + "responseCode", "1"),
                            new XElement(ns + "resultValue", "DECLINED"),
                            new XElement(ns + "errorText", DeclineMessage),
                            new XElement(ns + "paymentId", "")));
                    break;
                default:
                    // Any operation not listed above gets a SOAP Receiver or Server fault with
                    // status 500 that names the operation, rather than a payment reply.
                    string faultXml = soap12
                        ? "<soap:Fault><soap:Code><soap:Value>soap:Receiver</soap:Value></soap:Code><soap:Reason><soap:Text xml:lang=\"en\">The gateway stand-in does not offer " + name + "</soap:Text></soap:Reason></soap:Fault>"
                        : "<soap:Fault><faultcode>soap:Server</faultcode><faultstring>The gateway stand-in does not offer " + name + "</faultstring></soap:Fault>";
                    return Xml("soap-fault:" + name, "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"" + env.NamespaceName + "\"><soap:Body>" + faultXml + "</soap:Body></soap:Envelope>", contentType, 500);
            }
            var response = new XDocument(new XDeclaration("1.0", "utf-8", null),
                new XElement(env + "Envelope", new XAttribute(XNamespace.Xmlns + "soap", env.NamespaceName),
                    new XElement(env + "Body", result)));
            return Xml("soap:" + name, response.Declaration + response.ToString(SaveOptions.DisableFormatting), contentType);
        }

        /// <summary>The string value of a top-level "name": "value" pair in a JSON body, else null.</summary>
        private static string JsonField(string json, string name)
        {
            if (string.IsNullOrEmpty(json)) return null;
            Match m = Regex.Match(json, "\"" + Regex.Escape(name) + "\"\\s*:\\s*\"((?:[^\"\\\\]|\\\\.)*)\"", RegexOptions.IgnoreCase);
            return m.Success ? Regex.Unescape(m.Groups[1].Value) : null;
        }

        private static string JsonString(string value)
        {
            if (value == null) return "null";
            return "\"" + value.Replace("\\", "\\\\").Replace("\"", "\\\"") + "\"";
        }

        public void Dispose()
        {
            try { _listener.Stop(); _listener.Close(); } catch { }
            if (Https)
            {
                string dir = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), ".mono", "httplistener");
                try { File.Delete(Path.Combine(dir, Port + ".cer")); File.Delete(Path.Combine(dir, Port + ".pvk")); } catch { }
            }
        }
    }
}

// Stand-in for the county recorders' e-recording servers that the eRecord library (037) talks to through the
// proxies of 027: OnCore (svcErecord), OnCore PRIA 2.4.2 (CIISeRecord), Norrenia and Norrenia Aumentum
// (eRecordPRIA), NewVision (erecord_request/erecord_response), Landmark (WCF IERecordWCFService),
// PropertyInfo (WCF ServiceSoap) and Acclaim (WCF IeRecordService). Each is answered on its own path of one
// HttpListener on 127.0.0.1, in the SOAP 1.1 envelope its client sends and reads: a submission is stored under a
// new transaction number, and a retrieval of that number returns the package as recorded, with its endorsement
// (book 12, page 345, instrument 2024000123, recorded 2024-03-05 10:15 in Travis, TX, fees 26.00) and the
// submitted image.
using System;
using System.Collections.Concurrent;
using System.IO;
using System.Linq;
using System.Net;
using System.Security;
using System.Text;
using System.Text.RegularExpressions;
using System.Threading;
using System.Xml;

namespace RecorderServer
{
    public sealed class RecorderStandIn : IDisposable
    {
        public const string RecordedDate = "2024-03-05";
        public const string RecordedTime = "10:15:00";
        public const string County = "Travis";
        public const string State = "TX";
        public const string Instrument = "2024000123";
        public const string Book = "12";
        public const string Page = "345";
        public const string Fees = "26.00";
        public const string Receipt = "R-77";

        private const string SoapNs = "http://schemas.xmlsoap.org/soap/envelope/";

        private readonly HttpListener _listener = new HttpListener();
        private readonly Thread _thread;
        private int _nextId = 1000;

        /// <summary>What each recorder received, by recorder path and transaction number.</summary>
        public ConcurrentDictionary<string, string> Submissions { get; } = new ConcurrentDictionary<string, string>();

        public int Port { get; }

        public string BaseUrl => "http://127.0.0.1:" + Port + "/";

        public RecorderStandIn(int port)
        {
            Port = port;
            _listener.Prefixes.Add(BaseUrl);
            _listener.Start();
            _thread = new Thread(Serve) { IsBackground = true, Name = "RecorderStandIn" };
            _thread.Start();
        }

        public void Dispose()
        {
            try { _listener.Stop(); _listener.Close(); } catch (ObjectDisposedException) { }
        }

        private void Serve()
        {
            while (_listener.IsListening)
            {
                HttpListenerContext context;
                try { context = _listener.GetContext(); }
                catch (HttpListenerException) { return; }
                catch (ObjectDisposedException) { return; }
                catch (InvalidOperationException) { return; }
                ThreadPool.QueueUserWorkItem(_ => Answer(context));
            }
        }

        private void Answer(HttpListenerContext context)
        {
            string reply;
            int status = 200;
            try
            {
                string body;
                using (var reader = new StreamReader(context.Request.InputStream, Encoding.UTF8))
                    body = reader.ReadToEnd();
                var request = new XmlDocument();
                request.LoadXml(body);
                var operation = (XmlElement)request.GetElementsByTagName("Body", SoapNs)[0].FirstChild;
                while (operation == null || operation.NodeType != XmlNodeType.Element)
                    operation = (XmlElement)operation.NextSibling;
                string path = context.Request.Url.AbsolutePath.Trim('/').ToLowerInvariant();
                reply = Envelope(Dispatch(path, operation));
            }
            catch (Exception ex)
            {
                status = 500;
                reply = Envelope("<soap:Fault><faultcode>soap:Server</faultcode><faultstring>" + SecurityElement.Escape(ex.Message) + "</faultstring></soap:Fault>");
            }
            var bytes = new UTF8Encoding(false).GetBytes(reply);
            context.Response.StatusCode = status;
            context.Response.ContentType = "text/xml; charset=utf-8";
            context.Response.ContentLength64 = bytes.Length;
            context.Response.OutputStream.Write(bytes, 0, bytes.Length);
            context.Response.OutputStream.Close();
        }

        private string Dispatch(string path, XmlElement op)
        {
            switch (path + "/" + op.LocalName)
            {
                case "oncore/Submit_PRIA_Package": return OnCoreSubmit(op);
                case "oncore/Get_PRIA_Package": return OnCoreGet(op);
                case "oncore242/ErecordPRIA24": return OnCore242(op);
                case "norrenia/SubmitFile":
                case "aumentum/SubmitFile": return NorreniaSubmit(path, op);
                case "norrenia/GetStatus":
                case "aumentum/GetStatus": return NorreniaStatus(path, op);
                case "norrenia/GetReturnFile":
                case "aumentum/GetReturnFile": return NorreniaReturnFile(path, op);
                case "newvision/request/erecord_request": return NewVisionRequest(op);
                case "newvision/response/erecord_response": return NewVisionResponse(op);
                case "landmark/SubmitPackage_1_2": return LandmarkSubmit(op);
                case "landmark/GetRecordingStatus": return LandmarkStatus(op);
                case "landmark/Retrieve_PRIA_Package": return LandmarkRetrieve(op);
                case "propertyinfo/SubmitRequest": return PropertyInfo(op);
                case "acclaim/SubmitPriaPackage": return AcclaimSubmit(op);
                case "acclaim/GetPriaPackage": return AcclaimGet(op);
                default: throw new InvalidOperationException("No recorder answers " + path + "/" + op.LocalName);
            }
        }

        // ---------- helpers ----------

        private static string Envelope(string body) =>
            "<?xml version=\"1.0\" encoding=\"utf-8\"?><soap:Envelope xmlns:soap=\"" + SoapNs +
            "\" xmlns:xsi=\"http://www.w3.org/2001/XMLSchema-instance\" xmlns:xsd=\"http://www.w3.org/2001/XMLSchema\"><soap:Body>" +
            body + "</soap:Body></soap:Envelope>";

        private static XmlElement Param(XmlElement op, string name) =>
            op.ChildNodes.OfType<XmlElement>().FirstOrDefault(e => e.LocalName == name)
            ?? op.GetElementsByTagName("*").OfType<XmlElement>().FirstOrDefault(e => e.LocalName == name);

        private static string Text(XmlElement op, string name) => Param(op, name)?.InnerText ?? string.Empty;

        private static string X(string s) => SecurityElement.Escape(s ?? string.Empty);

        private string NewId() => Interlocked.Increment(ref _nextId).ToString();

        private string Stored(string recorder, string id)
        {
            string value;
            return Submissions.TryGetValue(recorder + "/" + id, out value) ? value : null;
        }

        /// <summary>The first base64 image found in a submitted package (a DOCUMENT or EMBEDDED_DOCUMENT).</summary>
        private static string FirstImage(string xml)
        {
            // Only the first image found is returned, however many documents the package holds.
            // The regex needs at least 8 base64 characters, so a shorter or empty DOCUMENT gives
            // an empty image.
            var m = Regex.Match(xml ?? string.Empty, "<(?:\\w+:)?(?:DOCUMENT|EMBEDDED_DOCUMENT)(?:\\s[^>]*)?>([A-Za-z0-9+/=\\s]{8,})</");
            return m.Success ? m.Groups[1].Value.Trim() : string.Empty;
        }

        /// <summary>The submitted PRIA 1.2 DOCUMENT_RECORDATION with a RECORDING_ENDORSEMENT added to each PRIA_DOCUMENT.</summary>
        private static string RecordedPria12(string submitted)
        {
            var doc = new XmlDocument();
            doc.LoadXml(submitted);
            return EndorsePria12(doc).OuterXml;
        }

        /// <summary>Adds a RECORDING_ENDORSEMENT to each PRIA_DOCUMENT of the document's DOCUMENT_RECORDATION, and returns that.</summary>
        private static XmlElement EndorsePria12(XmlDocument doc)
        {
            // Unlike a county recorder, nothing in the package is examined. Every PRIA_DOCUMENT in
            // every package gets the same fixed instrument number, book, page and fees. If the
            // package has no DOCUMENT_RECORDATION, First throws, and Answer turns that into a SOAP
            // fault with status 500.
            var recordation = doc.GetElementsByTagName("*").OfType<XmlElement>().First(e => e.LocalName == "DOCUMENT_RECORDATION");
            foreach (var priaDocument in recordation.ChildNodes.OfType<XmlElement>().Where(e => e.LocalName == "PRIA_DOCUMENT").ToList())
            {
                string ns = priaDocument.NamespaceURI;
                var endorsement = doc.CreateElement("RECORDING_ENDORSEMENT", ns);
                endorsement.SetAttribute("_NumberOfPages", "1");
                endorsement.SetAttribute("_RecordedDate", RecordedDate);
                endorsement.SetAttribute("_RecordedTime", RecordedTime);
                endorsement.SetAttribute("_RecordedCounty", County);
                endorsement.SetAttribute("_RecordedState", State);
                endorsement.SetAttribute("_Number", Instrument);
                endorsement.SetAttribute("_VolumeType", "OR");
                endorsement.SetAttribute("_Volume", Book);
                var page = doc.CreateElement("_VOLUME_PAGE", ns);
                page.SetAttribute("_Number", Page);
                endorsement.AppendChild(page);
                var fees = doc.CreateElement("_FEES", ns);
                fees.SetAttribute("_TotalAmount", Fees);
                endorsement.AppendChild(fees);
                priaDocument.AppendChild(endorsement);
            }
            return recordation;
        }

        // ---------- OnCore (svcErecord, http://aptitudesolutions.com) ----------

        /// <summary>
        /// A submission is queued (AwaitingValidation) and echoed back, or, when the client does not set DoNotWait, recorded
        /// at once: the ONCORE_ERECORD it sent comes back with its documents endorsed and the clerk's transaction, receipt
        /// and fees on its TRANSACTION_INFO.
        /// </summary>
        private string OnCoreSubmit(XmlElement op)
        {
            string id = NewId();
            var package = Param(op, "PriaPackage");
            Submissions["oncore/" + id] = package.InnerXml;
            // A package is recorded at once only when DoNotWait is the exact text "false". Any
            // other value, including a missing element, leaves it AwaitingValidation in this
            // reply.
            bool recorded = Text(op, "DoNotWait") == "false";
            return "<Submit_PRIA_PackageResponse xmlns=\"http://aptitudesolutions.com\"><Submit_PRIA_PackageResult>true</Submit_PRIA_PackageResult>" +
                   "<PriaPackage>" + (recorded ? OnCoreRecorded(package.InnerXml, id) : package.InnerXml) + "</PriaPackage><ClerksTransactionNumber>" + id + "</ClerksTransactionNumber>" +
                   "<DigitallySigned>false</DigitallySigned><TransactionStatus>" + (recorded ? "Recorded" : "AwaitingValidation") + "</TransactionStatus><Errors /></Submit_PRIA_PackageResponse>";
        }

        /// <summary>The submitted ONCORE_ERECORD as recorded: its DOCUMENT_RECORDATION endorsed, the clerk's fields set on its TRANSACTION_INFO.</summary>
        private static string OnCoreRecorded(string submitted, string id)
        {
            var doc = new XmlDocument();
            doc.LoadXml(submitted);
            EndorsePria12(doc);
            foreach (var info in doc.GetElementsByTagName("*").OfType<XmlElement>().Where(e => e.LocalName == "TRANSACTION_INFO").ToList())
            {
                info.SetAttribute("_ClerksTransactionID", id);
                info.SetAttribute("_ClerksReceiptNumber", Receipt);
                info.SetAttribute("_TotalFees", Fees);
            }
            return doc.DocumentElement.OuterXml;
        }

        private string OnCoreGet(XmlElement op)
        {
            string id = Text(op, "ClerksTransactionNumber");
            string submitted = Stored("oncore", id);
            string start = "<Get_PRIA_PackageResponse xmlns=\"http://aptitudesolutions.com\"><Get_PRIA_PackageResult>" + (submitted != null ? "true" : "false") + "</Get_PRIA_PackageResult>";
            if (submitted == null)
                return start + "<DigitallySigned>false</DigitallySigned><TransactionStatus>NotFound</TransactionStatus><Errors>Unknown transaction " + X(id) + "</Errors></Get_PRIA_PackageResponse>";
            // Any stored transaction comes back Recorded and marked DigitallySigned true, although
            // nothing is signed, and a retrieval never shows a pending or rejected state.
            string recorded = "<ONCORE_ERECORD xmlns=\"http://aptitudesolutions.com\">" + RecordedPria12(submitted) +
                              "<PAYMENT xmlns=\"eRecord\" PaymentType=\"ESCROW\" />" +
                              "<TRANSACTION_INFO xmlns=\"eRecord\" _ClerksTransactionID=\"" + id + "\" _ClerksReceiptNumber=\"" + Receipt + "\" _TotalFees=\"" + Fees + "\" /></ONCORE_ERECORD>";
            return start + "<PriaPackage>" + recorded + "</PriaPackage><DigitallySigned>true</DigitallySigned><TransactionStatus>Recorded</TransactionStatus><Errors /></Get_PRIA_PackageResponse>";
        }

        // ---------- OnCore PRIA 2.4.2 (CIISeRecord, http://tempuri.org/) ----------

        private string OnCore242(XmlElement op)
        {
            string xml = Text(op, "xml");
            string result;
            if (xml.Contains("StatusUpdate"))
            {
                // The transaction number is the first _Value attribute anywhere in the status
                // request. If there is none, the number is empty, no stored entry matches, and the
                // reply is the rejection.
                string id = Regex.Match(xml, "_Value=\"([^\"]*)\"").Groups[1].Value;
                string submitted = Stored("oncore242", id);
                result = submitted == null
                    ? "<RESPONSE_GROUP><RESPONSE><STATUS _Condition=\"RejectedDuringValidation\" _Description=\"Unknown transaction\" /></RESPONSE></RESPONSE_GROUP>"
                    : "<RESPONSE_GROUP PRIAVersionIdentifier=\"2.4.2\"><RESPONSE><STATUS _Condition=\"RecordedAndStamped\" _Description=\"Recorded\" /><RESPONSE_DATA><PRIA_RESPONSE><PACKAGE><PRIA_DOCUMENT>" +
                      "<RECORDING_ENDORSEMENT _PagesCount=\"1\" _RecordedDateTime=\"" + RecordedDate + "T" + RecordedTime + "\" _RecordedCounty=\"" + County + "\" _RecordedState=\"" + State +
                      "\" _InstrumentNumberIdentifier=\"" + Instrument + "\" _VolumeTypeOtherDescription=\"OR\" _Volume=\"" + Book + "\"><VOLUME_PAGE _NumberIdentifier=\"" + Page + "\" /></RECORDING_ENDORSEMENT>" +
                      "<EMBEDDED_FILE MIMEType=\"image/tiff\" EmbeddedFileName=\"" + Instrument + ".tif\"><DOCUMENT>" + FirstImage(submitted) + "</DOCUMENT></EMBEDDED_FILE>" +
                      "</PRIA_DOCUMENT></PACKAGE></PRIA_RESPONSE></RESPONSE_DATA></RESPONSE></RESPONSE_GROUP>";
            }
            else
            {
                string id = NewId();
                Submissions["oncore242/" + id] = xml;
                result = "<RESPONSE_GROUP PRIAVersionIdentifier=\"2.4.2\"><RESPONSE><STATUS _Condition=\"QueuedForValidation\" _Description=\"Received\" />" +
                         "<PRIA_RESPONSE><RECORDING_TRANSACTION_IDENTIFIER _Type=\"Recorder\" _Value=\"" + id + "\" /></PRIA_RESPONSE></RESPONSE></RESPONSE_GROUP>";
            }
            return "<ErecordPRIA24Response xmlns=\"http://tempuri.org/\"><ErecordPRIA24Result>" + X(result) + "</ErecordPRIA24Result></ErecordPRIA24Response>";
        }

        // ---------- Norrenia and Norrenia Aumentum (eRecordPRIA, http://www.hartic.com/eRecording) ----------

        private string NorreniaSubmit(string recorder, XmlElement op)
        {
            string id = NewId();
            // The client sends the batch base64-encoded inside the base64Binary element.
            string sent = Encoding.ASCII.GetString(Convert.FromBase64String(Text(op, "baXMLData")));
            // The batch is accepted whether it was base64-encoded once or twice. If the
            // once-decoded text does not start with "<", it is decoded a second time.
            string batch = sent.TrimStart().StartsWith("<") ? sent : Encoding.ASCII.GetString(Convert.FromBase64String(sent));
            Submissions[recorder + "/" + id] = batch;
            return "<SubmitFileResponse xmlns=\"http://www.hartic.com/eRecording\"><SubmitFileResult>SUBMITTED:" + id + "</SubmitFileResult></SubmitFileResponse>";
        }

        private string NorreniaStatus(string recorder, XmlElement op)
        {
            string id = Text(op, "TransportID");
            // A transport is Complete as soon as it is stored, with no processing delay.
            string status = Stored(recorder, id) == null ? id + ":N - Not found" : id + ":C - Complete";
            return "<GetStatusResponse xmlns=\"http://www.hartic.com/eRecording\"><GetStatusResult>" + status + "</GetStatusResult></GetStatusResponse>";
        }

        private string NorreniaReturnFile(string recorder, XmlElement op)
        {
            string id = Text(op, "TransportID");
            var doc = new XmlDocument();
            // For an unknown TransportID, Stored gives null and LoadXml throws, so the caller gets
            // a SOAP fault with status 500 instead of a return file.
            doc.LoadXml(Stored(recorder, id));
            foreach (var batchDocument in doc.GetElementsByTagName("*").OfType<XmlElement>().Where(e => e.LocalName == "DOCUMENT" && e.ParentNode.LocalName == "BatchDocs").ToList())
            {
                string ns = batchDocument.NamespaceURI;
                var recorded = doc.CreateElement("RECORDED_DOCUMENT", ns);
                recorded.SetAttribute("_Type", "Other");
                recorded.SetAttribute("_BookType", "Other");
                recorded.SetAttribute("_BookNumber", Book);
                recorded.SetAttribute("_PageNumber", Page);
                recorded.SetAttribute("_InstrumentNumber", Instrument);
                batchDocument.AppendChild(recorded);
                var endorsement = doc.CreateElement("RECORDING_ENDORSEMENT", ns);
                endorsement.SetAttribute("_NumberOfPages", "1");
                endorsement.SetAttribute("_RecordedDate", RecordedDate);
                endorsement.SetAttribute("_RecordedCounty", County);
                endorsement.SetAttribute("_RecordedState", State);
                batchDocument.AppendChild(endorsement);
                var status = doc.CreateElement("DocStatus", ns);
                // Norrenia reports a registered document as ACCEPTED; Aumentum as RECORDED.
                status.InnerText = recorder == "aumentum" ? "RECORDED" : "ACCEPTED";
                batchDocument.AppendChild(status);
            }
            string file = Convert.ToBase64String(Encoding.ASCII.GetBytes(doc.OuterXml));
            return "<GetReturnFileResponse xmlns=\"http://www.hartic.com/eRecording\"><GetReturnFileResult>" + file + "</GetReturnFileResult></GetReturnFileResponse>";
        }

        // ---------- NewVision (http://newvisionsystems.com/erecording_2_1) ----------

        private static string PacketId(string header) => Regex.Match(header ?? string.Empty, "<PACKET_ID>([^<]*)</PACKET_ID>").Groups[1].Value;

        private string NewVisionRequest(XmlElement op)
        {
            string id = PacketId(Text(op, "input_header"));
            // The package is keyed by the client's own PACKET_ID, with no new number. Sending the
            // same packet again replaces the stored package, and a header without PACKET_ID stores
            // it under an empty id.
            Submissions["newvision/" + id] = Param(op, "input_xml").InnerXml;
            return "<erecord_requestResponse xmlns=\"http://newvisionsystems.com/erecording_2_1\"><erecord_requestResult>Accepted</erecord_requestResult></erecord_requestResponse>";
        }

        private string NewVisionResponse(XmlElement op)
        {
            string id = PacketId(Text(op, "input_xml"));
            string submitted = Stored("newvision", id);
            string result = submitted == null
                ? "<?xml version=\"1.0\" encoding=\"utf-8\"?><RESPONSE_GROUP xmlns=\"http://www.pria.us\"><RESPONSE><STATUS _Code=\"R\">Unknown packet</STATUS></RESPONSE></RESPONSE_GROUP>"
                : "<?xml version=\"1.0\" encoding=\"utf-8\"?><RESPONSE_GROUP xmlns=\"http://www.pria.us\"><RESPONSE><STATUS _Code=\"P\" _Description=\"Processed\" /><PRIA_RESPONSE>" +
                  "<PAYMENT _PaymentType=\"ACH\" PaymentReferenceIdentifier=\"" + Receipt + "\" /><PRIA_DOCUMENT>" +
                  "<RECORDING_ENDORSEMENT _NumberOfPages=\"1\" _RecordedDate=\"" + RecordedDate + "\" _RecordedTime=\"" + RecordedTime + "\" _Number=\"" + Instrument + "\" _Volume=\"" + Book + "\">" +
                  "<_VOLUME_PAGE _Number=\"" + Page + "\" /><_FEES _TotalAmount=\"" + Fees + "\" /></RECORDING_ENDORSEMENT>" +
                  "<EMBEDDED_FILE _MIMEType=\"image/tiff\"><DOCUMENT>" + FirstImage(submitted) + "</DOCUMENT></EMBEDDED_FILE></PRIA_DOCUMENT></PRIA_RESPONSE></RESPONSE></RESPONSE_GROUP>";
            return "<erecord_responseResponse xmlns=\"http://newvisionsystems.com/erecording_2_1\"><erecord_responseResult>" + X(result) + "</erecord_responseResult></erecord_responseResponse>";
        }

        // ---------- Landmark (WCF IERecordWCFService, http://tempuri.org/) ----------

        private string LandmarkSubmit(XmlElement op)
        {
            string given = Text(op, "transactionNumber");
            // The client's transaction number is kept unless it is empty or "0". Resubmitting
            // under the same number overwrites the earlier package.
            string id = string.IsNullOrEmpty(given) || given == "0" ? NewId() : given;
            Submissions["landmark/" + id] = Text(op, "priaPackage");
            return "<SubmitPackage_1_2Response xmlns=\"http://tempuri.org/\"><SubmitPackage_1_2Result>" + id + "</SubmitPackage_1_2Result></SubmitPackage_1_2Response>";
        }

        private string LandmarkStatus(XmlElement op)
        {
            // A stored package is POSTED at once. An unknown number reads PENDING rather than
            // giving an error.
            string status = Stored("landmark", Text(op, "transactionNumber")) == null ? "PENDING" : "POSTED";
            return "<GetRecordingStatusResponse xmlns=\"http://tempuri.org/\"><GetRecordingStatusResult>" + status + "</GetRecordingStatusResult></GetRecordingStatusResponse>";
        }

        private string LandmarkRetrieve(XmlElement op)
        {
            string id = Text(op, "transactionNumber");
            string submitted = Stored("landmark", id);
            string result = submitted == null ? "Error"
                : "<Landmark_ERecord xmlns=\"http://recording-vendor.example\">" + RecordedPria12(submitted) +
                  "<TRANSACTION_INFO xmlns=\"eRecord\" _ClerksTransactionID=\"" + id + "\" _ClerksReceiptNumber=\"" + Receipt + "\" _TotalFees=\"" + Fees + "\" />" +
                  "<PAYMENT xmlns=\"eRecord\" PaymentType=\"ESCROW\" /></Landmark_ERecord>";
            return "<Retrieve_PRIA_PackageResponse xmlns=\"http://tempuri.org/\"><Retrieve_PRIA_PackageResult>" + X(result) + "</Retrieve_PRIA_PackageResult></Retrieve_PRIA_PackageResponse>";
        }

        // ---------- PropertyInfo (WCF ServiceSoap, http://tempuri.org/) ----------

        private string PropertyInfo(XmlElement op)
        {
            string request = Text(op, "request");
            // The first TRANSACTION_IDENTIFIER's _Value from the client keys both submissions and
            // status requests. No number is issued here, and a request without one uses the empty
            // id.
            string id = Regex.Match(request, "<TRANSACTION_IDENTIFIER[^>]*_Value=\"([^\"]*)\"").Groups[1].Value;
            string result;
            if (request.Contains("StatusRequest"))
            {
                string submitted = Stored("propertyinfo", id);
                result = submitted == null
                    ? "<RESPONSE_GROUP xmlns=\"http://www.pria.us/response\"><RESPONSE><PRIA_RESPONSE><STATUS _Code=\"200\" _Description=\"Unexpected error: unknown transaction\" /></PRIA_RESPONSE></RESPONSE></RESPONSE_GROUP>"
                    : "<RESPONSE_GROUP xmlns=\"http://www.pria.us/response\"><RESPONSE><PRIA_RESPONSE><STATUS _Code=\"5\" _Description=\"Recorded\" />" +
                      "<PRIA_DOCUMENT xmlns=\"http://www.pria.us/PRIA_DOCUMENT\"><RECORDING_ENDORSEMENT _InstrumentNumber=\"" + Instrument + "\" _NumberOfPages=\"1\" _RecordedDate=\"" + RecordedDate +
                      "\" _RecordedTime=\"" + RecordedTime + "\"><_FEES _TotalAmount=\"" + Fees + "\" /></RECORDING_ENDORSEMENT>" +
                      "<EMBEDDED_FILE _EncodingType=\"Base64\"><DOCUMENT xmlns=\"\">" + FirstImage(submitted) + "</DOCUMENT></EMBEDDED_FILE></PRIA_DOCUMENT></PRIA_RESPONSE></RESPONSE></RESPONSE_GROUP>";
            }
            else
            {
                // Any request whose text lacks "StatusRequest" counts as a submission and is
                // accepted without any check.
                Submissions["propertyinfo/" + id] = request;
                result = "<RESPONSE_GROUP xmlns=\"http://www.pria.us/response\"><RESPONSE><PRIA_RESPONSE><STATUS _Code=\"1\" _Condition=\"Success\" _Description=\"Received\" /></PRIA_RESPONSE></RESPONSE></RESPONSE_GROUP>";
            }
            return "<SubmitRequestResponse xmlns=\"http://tempuri.org/\"><SubmitRequestResult>" + X(result) + "</SubmitRequestResult></SubmitRequestResponse>";
        }

        // ---------- Acclaim (WCF IeRecordService, http://schemas.aptitudesolutions.com/2010/08/eRecord) ----------

        private const string AcclaimNs = "http://schemas.aptitudesolutions.com/2010/08/eRecord";

        private string AcclaimSubmit(XmlElement op)
        {
            string id = NewId();
            Submissions["acclaim/" + id] = Text(op, "PriaPackage");
            string package = "<RESPONSE_GROUP PRIAVersionIdentifier=\"2.4.2\"><RESPONSE><STATUS _Condition=\"QueuedForValidation\" _Description=\"Received\" /><RESPONSE_DATA><PRIA_RESPONSE>" +
                             "<RECORDING_TRANSACTION_IDENTIFIER _Type=\"PackageID\" _Value=\"" + id + "\" /></PRIA_RESPONSE></RESPONSE_DATA></RESPONSE></RESPONSE_GROUP>";
            return "<SubmitPriaPackageResponse xmlns=\"" + AcclaimNs + "\"><SubmitPriaPackageResult xmlns:i=\"http://www.w3.org/2001/XMLSchema-instance\"><PriaPackage>" +
                   X(package) + "</PriaPackage></SubmitPriaPackageResult></SubmitPriaPackageResponse>";
        }

        private string AcclaimGet(XmlElement op)
        {
            string id = Text(op, "TransactionId");
            string submitted = Stored("acclaim", id);
            // Every known transaction is Recorded on its first retrieval, with the same fixed
            // endorsement and the package's first image.
            string package = submitted == null
                ? "<RESPONSE_GROUP><RESPONSE><STATUS _Condition=\"NotFound\" _Description=\"Unknown transaction\"><RECORDING_ERROR _Type=\"Other\" _Description=\"Unknown transaction " + X(id) + "\" /></STATUS></RESPONSE></RESPONSE_GROUP>"
                : "<RESPONSE_GROUP PRIAVersionIdentifier=\"2.4.2\"><RESPONSE><STATUS _Condition=\"Recorded\" _Description=\"Recorded\" /><RESPONSE_DATA><PRIA_RESPONSE>" +
                  "<RECORDING_TRANSACTION_IDENTIFIER _Type=\"PackageID\" _Value=\"" + id + "\" /><PACKAGE><PRIA_DOCUMENT>" +
                  "<RECORDING_ENDORSEMENT _PagesCount=\"1\" _RecordedDateTime=\"" + RecordedDate + "T" + RecordedTime + "\" _RecordedCounty=\"" + County + "\" _RecordedState=\"" + State +
                  "\" _InstrumentNumberIdentifier=\"" + Instrument + "\" _VolumeType=\"Book\" _Volume=\"" + Book + "\"><VOLUME_PAGE _NumberIdentifier=\"" + Page + "\" /></RECORDING_ENDORSEMENT>" +
                  "<EMBEDDED_FILE MIMEType=\"image/tiff\" EmbeddedFileName=\"" + Instrument + ".tif\"><DOCUMENT>" + FirstImage(submitted) + "</DOCUMENT></EMBEDDED_FILE>" +
                  "</PRIA_DOCUMENT></PACKAGE></PRIA_RESPONSE></RESPONSE_DATA></RESPONSE></RESPONSE_GROUP>";
            return "<GetPriaPackageResponse xmlns=\"" + AcclaimNs + "\"><GetPriaPackageResult xmlns:i=\"http://www.w3.org/2001/XMLSchema-instance\"><PriaPackage>" +
                   X(package) + "</PriaPackage></GetPriaPackageResult></GetPriaPackageResponse>";
        }
    }
}

/*
 * Stands in for the web server under an HttpContext. On the request side, it answers System.Web's
 * queries from a fixed path, verb and addresses plus the query and headers given to the
 * constructor. On the response side, it records each status, header and body chunk the runtime
 * sends. A test builds one, wraps it with Context, runs a handler and flushes, then reads Status,
 * ResponseHeaders and BodyBytes. Nothing is sent anywhere, so flushing and ending the request do
 * nothing.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Web;

namespace FENRIZA.Utilities.Tests
{
    /// <summary>
    /// An in-memory HttpWorkerRequest: it hands a query string and request headers to an
    /// HttpContext and keeps the status, headers and body that the handler sends back.
    /// </summary>
    internal sealed class FakeWorkerRequest : HttpWorkerRequest
    {
        private readonly string query;
        private readonly Dictionary<string, string> requestHeaders;
        private readonly int port;
        /// <summary>
        /// Collects every body chunk in the order sent, whether it came from memory or from a file.
        /// </summary>
        public readonly MemoryStream Body = new MemoryStream();
        /// <summary>
        /// Header names are case-insensitive here, so a test can read Content-Type whatever casing
        /// the runtime used.
        /// </summary>
        public readonly Dictionary<string, string> ResponseHeaders = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        /// <summary>
        /// Stays 200 unless the runtime sends another status.
        /// </summary>
        public int Status = 200;

        static FakeWorkerRequest()
        {
            // With a current request, System.Web maps paths against the application's folder and
            // virtual path, which a test host does not set: the test output folder stands in.
            AppDomain.CurrentDomain.SetData(".appPath", AppDomain.CurrentDomain.BaseDirectory);
            AppDomain.CurrentDomain.SetData(".appVPath", "/");
        }

        public FakeWorkerRequest(string query, Dictionary<string, string> headers = null, int port = 80)
        {
            this.query = query;
            this.port = port;
            requestHeaders = headers ?? new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
            // A Host header is filled in when the caller gives none, so the request URL has a host
            // and port. A caller-supplied dictionary keeps its own comparer for lookups.
            if (!requestHeaders.ContainsKey("Host")) requestHeaders["Host"] = "127.0.0.1:" + port;
        }

        /// <summary>A context for the request, made the current one as the web host does.</summary>
        public static HttpContext Context(FakeWorkerRequest wr)
        {
            var context = new HttpContext(wr);
            HttpContext.Current = context;
            return context;
        }

        /// <summary>
        /// Each read copies the stream contents into a new array.
        /// </summary>
        public byte[] BodyBytes { get { return Body.ToArray(); } }
        public string BodyText { get { return Encoding.UTF8.GetString(Body.ToArray()); } }

        public override string GetUriPath() { return "/handler.ashx"; }
        public override string GetQueryString() { return query; }
        public override string GetRawUrl() { return "/handler.ashx?" + query; }
        public override string GetHttpVerbName() { return "GET"; }
        public override string GetHttpVersion() { return "HTTP/1.0"; }
        public override string GetRemoteAddress() { return "127.0.0.1"; }
        public override int GetRemotePort() { return 40000; }
        public override string GetLocalAddress() { return "127.0.0.1"; }
        public override int GetLocalPort() { return port; }
        public override string GetServerName() { return "127.0.0.1"; }
        public override string GetAppPath() { return "/"; }
        public override string GetFilePath() { return "/handler.ashx"; }
        public override string GetAppPathTranslated() { return AppDomain.CurrentDomain.BaseDirectory; }
        /// <summary>
        /// Leading ~ and / are stripped before combining, so ~/files/a.pdf maps to files/a.pdf
        /// under the base directory, and null maps to the base directory itself.
        /// </summary>
        public override string MapPath(string virtualPath) { return Path.Combine(AppDomain.CurrentDomain.BaseDirectory, (virtualPath ?? "").TrimStart('~', '/')); }

        public override string GetKnownRequestHeader(int index)
        {
            string value;
            // The index is turned into its standard header name, which is then looked up with the
            // dictionary's comparer.
            return requestHeaders.TryGetValue(GetKnownRequestHeaderName(index), out value) ? value : null;
        }

        public override string GetUnknownRequestHeader(string name)
        {
            string value;
            return requestHeaders.TryGetValue(name, out value) ? value : null;
        }

        public override string[][] GetUnknownRequestHeaders()
        {
            var list = new List<string[]>();
            foreach (var h in requestHeaders)
            {
                // A negative index means the name is not a known header. Known headers are left
                // out here because GetKnownRequestHeader already serves them, so none is reported
                // twice.
                if (GetKnownRequestHeaderIndex(h.Key) < 0) list.Add(new[] { h.Key, h.Value });
            }
            return list.ToArray();
        }

        public override void SendStatus(int statusCode, string statusDescription) { Status = statusCode; }
        public override void SendKnownResponseHeader(int index, string value) { ResponseHeaders[GetKnownResponseHeaderName(index)] = value; }
        public override void SendUnknownResponseHeader(string name, string value) { ResponseHeaders[name] = value; }
        public override void SendResponseFromMemory(byte[] data, int length) { Body.Write(data, 0, length); }
        public override void SendResponseFromFile(string filename, long offset, long length)
        {
            // Opens the file on each call and copies length bytes from offset into the body, which
            // is how a byte range read from disk reaches the test.
            using (var fs = File.OpenRead(filename)) { fs.Seek(offset, SeekOrigin.Begin); var b = new byte[length]; fs.Read(b, 0, (int)length); Body.Write(b, 0, b.Length); }
        }
        /// <summary>
        /// Sending from a handle is not supported, so a handler that takes this path makes the test
        /// throw.
        /// </summary>
        public override void SendResponseFromFile(IntPtr handle, long offset, long length) { throw new NotSupportedException(); }
        public override void FlushResponse(bool finalFlush) { }
        public override void EndOfRequest() { }
    }
}

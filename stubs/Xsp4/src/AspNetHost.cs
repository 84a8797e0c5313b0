// Stand-in for xsp4 (see Program.cs): the part that lives in the ASP.NET application's domain.
using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using System.Web;
using System.Web.Hosting;

namespace Xsp4Host
{
    /// <summary>Runs one request through System.Web's HttpRuntime and returns the response.</summary>
    public sealed class AspNetHost : MarshalByRefObject
    {
        public override object InitializeLifetimeService()
        {
            return null;
        }

        public void ProcessRequest(string verb, string path, string query, string remoteAddress, int remotePort, string localAddress, int localPort,
            string[] headers, byte[] body, out int status, out string statusText, out string[] responseHeaders, out byte[] responseBody)
        {
            var worker = new WorkerRequest(verb, path, query, remoteAddress, remotePort, localAddress, localPort, headers, body);
            HttpRuntime.ProcessRequest(worker);
            worker.Completed.WaitOne();
            status = worker.Status;
            statusText = worker.StatusText;
            responseHeaders = worker.ResponseHeaders.ToArray();
            responseBody = worker.ResponseBody.ToArray();
        }

        private sealed class WorkerRequest : HttpWorkerRequest
        {
            private readonly string _verb;
            private readonly string _path;
            private readonly string _query;
            private readonly string _remoteAddress;
            private readonly int _remotePort;
            private readonly string _localAddress;
            private readonly int _localPort;
            private readonly byte[] _body;
            private string[] _split;
            private readonly string[] _knownHeaders = new string[RequestHeaderMaximum];
            private readonly List<string[]> _unknownHeaders = new List<string[]>();

            public readonly ManualResetEvent Completed = new ManualResetEvent(false);
            public readonly List<string> ResponseHeaders = new List<string>();
            public readonly MemoryStream ResponseBody = new MemoryStream();
            public int Status = 200;
            public string StatusText = "OK";

            public WorkerRequest(string verb, string path, string query, string remoteAddress, int remotePort, string localAddress, int localPort, string[] headers, byte[] body)
            {
                _verb = verb;
                _path = path;
                _query = query ?? string.Empty;
                _remoteAddress = remoteAddress;
                _remotePort = remotePort;
                _localAddress = localAddress;
                _localPort = localPort;
                _body = body ?? new byte[0];
                for (int i = 0; i + 1 < headers.Length; i += 2)
                {
                    int index = GetKnownRequestHeaderIndex(headers[i]);
                    if (index >= 0)
                        _knownHeaders[index] = headers[i + 1];
                    else
                        _unknownHeaders.Add(new[] { headers[i], headers[i + 1] });
                }
            }

            public override string GetUriPath() { return _path; }
            public override string GetQueryString() { return _query; }
            public override string GetRawUrl() { return _query.Length == 0 ? _path : _path + "?" + _query; }
            public override string GetHttpVerbName() { return _verb; }
            /// <summary>
            /// Every request reports HTTP/1.1 whatever version the client sent, where xsp4 reports
            /// the version from the request line.
            /// </summary>
            public override string GetHttpVersion() { return "HTTP/1.1"; }
            public override string GetRemoteAddress() { return _remoteAddress; }
            public override int GetRemotePort() { return _remotePort; }
            public override string GetLocalAddress() { return _localAddress; }
            public override int GetLocalPort() { return _localPort; }
            public override string GetServerName() { return _localAddress; }
            public override string GetAppPath() { return HttpRuntime.AppDomainAppVirtualPath; }
            public override string GetAppPathTranslated() { return HttpRuntime.AppDomainAppPath; }
            public override string GetFilePath() { return SplitPath()[0]; }
            public override string GetFilePathTranslated() { return MapPath(GetFilePath()); }
            public override string GetPathInfo() { return SplitPath()[1]; }

            /// <summary>
            /// The path up to the first segment that is a file of the application (e.g. /Services/X.svc), and the
            /// rest as path info (/DownloadDocument), as xsp4 splits them; a path with no such file has no path info.
            /// </summary>
            private string[] SplitPath()
            {
                if (_split == null)
                {
                    _split = new[] { _path, string.Empty };
                    for (int slash = _path.IndexOf('/', 1); slash > 0; slash = _path.IndexOf('/', slash + 1))
                    {
                        string prefix = _path.Substring(0, slash);
                        if (File.Exists(MapPath(prefix)))
                        {
                            _split = new[] { prefix, _path.Substring(slash) };
                            break;
                        }
                    }
                }
                return _split;
            }

            public override string MapPath(string virtualPath)
            {
                string appPath = HttpRuntime.AppDomainAppVirtualPath ?? "/";
                string relative = virtualPath ?? string.Empty;
                if (relative.StartsWith(appPath, StringComparison.OrdinalIgnoreCase))
                    relative = relative.Substring(appPath.Length);
                relative = relative.TrimStart('/').Replace('/', Path.DirectorySeparatorChar);
                return Path.Combine(HttpRuntime.AppDomainAppPath, relative);
            }

            public override string GetKnownRequestHeader(int index) { return _knownHeaders[index]; }

            public override string[][] GetUnknownRequestHeaders() { return _unknownHeaders.ToArray(); }

            public override string GetUnknownRequestHeader(string name)
            {
                foreach (string[] header in _unknownHeaders)
                {
                    if (string.Equals(header[0], name, StringComparison.OrdinalIgnoreCase))
                        return header[1];
                }
                return null;
            }

            public override byte[] GetPreloadedEntityBody() { return _body; }
            public override int GetPreloadedEntityBodyLength() { return _body.Length; }
            public override int GetTotalEntityBodyLength() { return _body.Length; }
            public override bool IsEntireEntityBodyIsPreloaded() { return true; }
            public override int ReadEntityBody(byte[] buffer, int size) { return 0; }

            public override void SendStatus(int statusCode, string statusDescription)
            {
                Status = statusCode;
                StatusText = statusDescription;
            }

            public override void SendKnownResponseHeader(int index, string value)
            {
                ResponseHeaders.Add(GetKnownResponseHeaderName(index));
                ResponseHeaders.Add(value);
            }

            public override void SendUnknownResponseHeader(string name, string value)
            {
                ResponseHeaders.Add(name);
                ResponseHeaders.Add(value);
            }

            public override void SendResponseFromMemory(byte[] data, int length)
            {
                ResponseBody.Write(data, 0, length);
            }

            public override void SendResponseFromFile(string filename, long offset, long length)
            {
                using (var file = File.OpenRead(filename))
                {
                    file.Seek(offset, SeekOrigin.Begin);
                    var buffer = new byte[length < 0 ? file.Length - offset : length];
                    int read = file.Read(buffer, 0, buffer.Length);
                    ResponseBody.Write(buffer, 0, read);
                }
            }

            public override void SendResponseFromFile(IntPtr handle, long offset, long length)
            {
                // A response that System.Web sends from a file handle fails here with
                // NotSupportedException, where xsp4 writes the file out; a response sent by file
                // name goes through the overload above.
                throw new NotSupportedException("Responses from file handles are not served.");
            }

            /// <summary>
            /// Flushing does nothing: the whole response stays in ResponseBody until EndOfRequest
            /// or CloseConnection sets Completed and ProcessRequest copies it out, whereas xsp4
            /// writes to the connection as it flushes.
            /// </summary>
            public override void FlushResponse(bool finalFlush) { }

            public override void EndOfRequest()
            {
                Completed.Set();
            }

            /// <summary>
            /// HttpRuntime ends a request that fails before the application runs it (e.g. when Application_Start
            /// throws) by sending its error page and closing the connection, without EndOfRequest: that also ends it.
            /// </summary>
            public override void CloseConnection()
            {
                Completed.Set();
            }
        }
    }
}

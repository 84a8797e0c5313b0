// Stand-in for xsp4, the Mono ASP.NET web server, which cannot start under the Mono 6.8 of this
// machine (its Server class needs Mono.Security.Protocol.Tls types that Mono 6.8 removed). It
// serves one ASP.NET application (a folder with Web.config, bin/ and its pages, .svc files and
// handlers) over HTTP on a local port, the way xsp4 does: an HttpListener takes each request and
// hands it to System.Web's HttpRuntime in the application's own domain.
//
// Usage: mono Xsp4Host.exe --root <application folder> [--port 8080] [--address 127.0.0.1] [--nonstop]
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Net;
using System.Reflection;
using System.Threading;
using System.Web.Hosting;

namespace Xsp4Host
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            string root = Directory.GetCurrentDirectory();
            int port = 8080;
            string address = "127.0.0.1";
            bool nonstop = false;
            for (int i = 0; i < args.Length; i++)
            {
                string arg = args[i];
                string value = null;
                int eq = arg.IndexOf('=');
                if (eq > 0)
                {
                    value = arg.Substring(eq + 1);
                    arg = arg.Substring(0, eq);
                }
                else if (i + 1 < args.Length && !args[i + 1].StartsWith("--", StringComparison.Ordinal))
                {
                    value = args[i + 1];
                }

                switch (arg)
                {
                    case "--root": root = value; if (eq < 0) i++; break;
                    case "--port": port = int.Parse(value, CultureInfo.InvariantCulture); if (eq < 0) i++; break;
                    case "--address": address = value; if (eq < 0) i++; break;
                    case "--nonstop": nonstop = true; break;
                    // Any option besides these four stops the program with exit code 1, including
                    // ones xsp4 accepts such as --applications or --verbose.
                    default:
                        Console.Error.WriteLine("Unknown option " + args[i]);
                        return 1;
                }
            }

            root = Path.GetFullPath(root);
            if (!Directory.Exists(root))
            {
                Console.Error.WriteLine("No application folder " + root);
                return 1;
            }

            // The host type is created inside the application's domain, which loads assemblies
            // from the application's bin folder: this assembly goes there.
            string bin = Path.Combine(root, "bin");
            Directory.CreateDirectory(bin);
            string self = Assembly.GetExecutingAssembly().Location;
            string copy = Path.Combine(bin, Path.GetFileName(self));
            if (!File.Exists(copy) || File.GetLastWriteTimeUtc(copy) < File.GetLastWriteTimeUtc(self))
                File.Copy(self, copy, true);

            _root = root;
            CreateHost();

            var listener = new HttpListener();
            string prefix = string.Format(CultureInfo.InvariantCulture, "http://{0}:{1}/", address, port);
            listener.Prefixes.Add(prefix);
            listener.Start();
            Console.WriteLine("Listening on address: " + address);
            Console.WriteLine("Root directory: " + root);
            Console.WriteLine("Listening on port: " + port);

            var stop = new ManualResetEvent(false);
            var acceptThread = new Thread(() =>
            {
                while (listener.IsListening)
                {
                    HttpListenerContext context;
                    try
                    {
                        context = listener.GetContext();
                    }
                    catch (HttpListenerException)
                    {
                        break;
                    }
                    catch (ObjectDisposedException)
                    {
                        break;
                    }
                    ThreadPool.QueueUserWorkItem(_ => Serve(context));
                }
            }) { IsBackground = true };
            acceptThread.Start();

            if (nonstop)
            {
                stop.WaitOne();
            }
            else
            {
                Console.WriteLine("Hit Return to stop the server.");
                Console.ReadLine();
            }
            listener.Stop();
            return 0;
        }

        private static string _root;
        private static AspNetHost _host;
        private static readonly object HostLock = new object();

        /// <summary>
        /// The application's domain, made anew after ASP.NET unloads it (a changed Web.config or bin/), as xsp4 does.
        /// </summary>
        private static AspNetHost CreateHost(AspNetHost unloaded = null)
        {
            lock (HostLock)
            {
                if (_host == null || _host == unloaded)
                    _host = (AspNetHost)ApplicationHost.CreateApplicationHost(typeof(AspNetHost), "/", _root);
                return _host;
            }
        }

        private static void Serve(HttpListenerContext context)
        {
            try
            {
                HttpListenerRequest request = context.Request;
                byte[] body;
                using (var buffer = new MemoryStream())
                {
                    request.InputStream.CopyTo(buffer);
                    body = buffer.ToArray();
                }

                var headers = new List<string>();
                foreach (string name in request.Headers.AllKeys)
                {
                    headers.Add(name);
                    headers.Add(request.Headers[name]);
                }

                int status;
                string statusText;
                string[] responseHeaders;
                byte[] responseBody;
                AspNetHost unloaded = null;
                for (int attempt = 0; ; attempt++)
                {
                    AspNetHost host = CreateHost(unloaded);
                    try
                    {
                        host.ProcessRequest(request.HttpMethod, request.Url.AbsolutePath, request.Url.Query.TrimStart('?'),
                            request.RemoteEndPoint.Address.ToString(), request.RemoteEndPoint.Port,
                            request.LocalEndPoint.Address.ToString(), request.LocalEndPoint.Port,
                            headers.ToArray(), body, out status, out statusText, out responseHeaders, out responseBody);
                        break;
                    }
                    catch (AppDomainUnloadedException) when (attempt == 0)
                    {
                        // The application restarted: the request goes once more, to its new domain.
                        unloaded = host;
                    }
                }

                HttpListenerResponse response = context.Response;
                response.StatusCode = status;
                if (!string.IsNullOrEmpty(statusText))
                    response.StatusDescription = statusText;
                for (int i = 0; i + 1 < responseHeaders.Length; i += 2)
                {
                    string name = responseHeaders[i];
                    if (string.Equals(name, "Content-Length", StringComparison.OrdinalIgnoreCase)
                        || string.Equals(name, "Transfer-Encoding", StringComparison.OrdinalIgnoreCase)
                        || string.Equals(name, "Connection", StringComparison.OrdinalIgnoreCase)
                        || string.Equals(name, "Server", StringComparison.OrdinalIgnoreCase))
                        continue;
                    if (string.Equals(name, "Content-Type", StringComparison.OrdinalIgnoreCase))
                        response.ContentType = responseHeaders[i + 1];
                    else
                        response.AddHeader(name, responseHeaders[i + 1]);
                }
                response.ContentLength64 = responseBody.Length;
                response.OutputStream.Write(responseBody, 0, responseBody.Length);
                response.OutputStream.Close();
            }
            catch (Exception ex)
            {
                Console.Error.WriteLine(ex);
                try
                {
                    context.Response.StatusCode = 500;
                    context.Response.Close();
                }
                catch (Exception)
                {
                }
            }
        }
    }
}

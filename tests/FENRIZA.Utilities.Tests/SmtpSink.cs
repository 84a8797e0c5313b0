/*
 * Runs a single-session SMTP server for tests. The constructor binds a loopback port and starts a
 * background thread that accepts one client, answers each command by its prefix, and collects the
 * lines between DATA and the lone ".". Data waits up to 10 seconds for that session to end, so a
 * test reads it after the send has returned.
 */
using System;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace FENRIZA.Utilities.Tests
{
    /// <summary>
    /// A one-message SMTP listener on 127.0.0.1 for the mail tests: it answers the usual commands
    /// and keeps the DATA text it received.
    /// </summary>
    internal sealed class SmtpSink : IDisposable
    {
        /// <summary>
        /// Port 0 lets the system choose a free port, which is read back through Port.
        /// </summary>
        private readonly TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
        private readonly Thread thread;
        private readonly StringBuilder data = new StringBuilder();
        /// <summary>
        /// This is set in the finally block of Serve, so Data stops waiting whether the session
        /// ended with QUIT, with the client closing, or with an error.
        /// </summary>
        private readonly ManualResetEvent done = new ManualResetEvent(false);

        public SmtpSink()
        {
            listener.Start();
            thread = new Thread(Serve) { IsBackground = true };
            thread.Start();
        }

        public int Port { get { return ((IPEndPoint)listener.LocalEndpoint).Port; } }

        public string Data
        {
            // After 10 seconds this returns whatever has been gathered so far.
            get { done.WaitOne(10000); return data.ToString(); }
        }

        private void Serve()
        {
            try
            {
                using (var client = listener.AcceptTcpClient())
                using (var stream = client.GetStream())
                {
                    var reader = new StreamReader(stream, Encoding.ASCII);
                    // SMTP lines end in CRLF, and AutoFlush sends each reply at once so the client
                    // is not left waiting for it.
                    var writer = new StreamWriter(stream, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true };
                    writer.WriteLine("220 localhost ready");
                    string line;
                    while ((line = reader.ReadLine()) != null)
                    {
                        var cmd = line.ToUpperInvariant();
                        if (cmd.StartsWith("EHLO") || cmd.StartsWith("HELO")) writer.WriteLine("250 localhost");
                        else if (cmd.StartsWith("DATA"))
                        {
                            writer.WriteLine("354 go ahead");
                            while ((line = reader.ReadLine()) != null && line != ".") data.AppendLine(line);
                            writer.WriteLine("250 queued");
                        }
                        else if (cmd.StartsWith("QUIT")) { writer.WriteLine("221 bye"); break; }
                        else writer.WriteLine("250 ok");
                    }
                }
            }
            catch (Exception) { }
            finally { done.Set(); }
        }

        public void Dispose()
        {
            // Stopping the listener makes a pending accept throw, which Serve catches before it
            // sets done.
            listener.Stop();
        }
    }
}

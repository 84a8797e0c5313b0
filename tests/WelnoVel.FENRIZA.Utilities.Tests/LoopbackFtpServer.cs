/*
 * Runs a minimal FTP server on an ephemeral loopback port, serving an in-memory map of file names
 * to bytes. The constructor starts the control listener and a background thread. That thread
 * accepts one control connection at a time and runs Session on it until the client sends QUIT or
 * disconnects. Session answers each command with a fixed reply code. PASV opens a fresh data
 * listener, which the following NLST or RETR consumes once through Transfer. Dispose stops the
 * control listener, which ends the accept loop.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace WelnoVel.FENRIZA.Utilities.Tests
{
    /// <summary>
    /// A small FTP server on 127.0.0.1 over an in-memory folder (USER, PASS, TYPE, PASV, NLST, RETR, DELE, QUIT),
    /// enough for the readers' FTP client to list, download and delete files.
    /// </summary>
    public sealed class LoopbackFtpServer : IDisposable
    {
        /// <summary>
        /// Keys are bare file names: RETR and DELE strip the path, so "/inbox/cit1.xml" is looked
        /// up as "cit1.xml".
        /// </summary>
        public readonly Dictionary<string, byte[]> Files = new Dictionary<string, byte[]>();
        /// <summary>
        /// The server thread appends to this under a lock on the list itself.
        /// </summary>
        public readonly List<string> Commands = new List<string>();
        /// <summary>
        /// Port 0 lets the operating system choose a free port; Url reads the chosen port back
        /// after Start.
        /// </summary>
        readonly TcpListener listener = new TcpListener(IPAddress.Loopback, 0);
        readonly Thread thread;

        public LoopbackFtpServer()
        {
            listener.Start();
            // A background thread does not keep the test process alive while it is blocked in an
            // accept.
            thread = new Thread(Serve) { IsBackground = true };
            thread.Start();
        }

        public string Url { get { return "ftp://127.0.0.1:" + ((IPEndPoint)listener.LocalEndpoint).Port; } }

        void Serve()
        {
            try
            {
                while (true)
                {
                    // Sessions are handled strictly one after another: the next connection is
                    // accepted only after Session returns and the client is disposed.
                    using (var client = listener.AcceptTcpClient())
                        Session(client);
                }
            }
            catch (SocketException) { }
            catch (ObjectDisposedException) { }
        }

        void Session(TcpClient client)
        {
            var stream = client.GetStream();
            var reader = new StreamReader(stream, Encoding.ASCII);
            // FTP replies end in CRLF, and AutoFlush sends each reply at once instead of leaving
            // it buffered.
            var writer = new StreamWriter(stream, Encoding.ASCII) { AutoFlush = true, NewLine = "\r\n" };
            TcpListener data = null;
            writer.WriteLine("220 ready");
            string line;
            while ((line = reader.ReadLine()) != null)
            {
                lock (Commands) Commands.Add(line);
                string cmd = line.Split(' ')[0].ToUpperInvariant();
                // The argument is everything after the first space, so "RETR /inbox/cit1.xml"
                // gives "/inbox/cit1.xml", while a bare "PWD" gives "".
                string arg = line.Length > cmd.Length ? line.Substring(cmd.Length + 1) : "";
                // The trailing slash is trimmed before taking the last segment, so "/inbox/" gives
                // "inbox" and "/inbox/cit1.xml" gives "cit1.xml".
                string name = Path.GetFileName(arg.TrimEnd('/'));
                switch (cmd)
                {
                    case "USER": writer.WriteLine("331 password"); break;
                    case "PASS": writer.WriteLine("230 logged in"); break;
                    case "TYPE": writer.WriteLine("200 type set"); break;
                    case "OPTS": writer.WriteLine("200 ok"); break;
                    case "PWD": writer.WriteLine("257 \"/\""); break;
                    case "CWD": writer.WriteLine("250 ok"); break;
                    case "PASV":
                        data = new TcpListener(IPAddress.Loopback, 0);
                        data.Start();
                        int port = ((IPEndPoint)data.LocalEndpoint).Port;
                        // The port is split into high and low bytes; for example, 50000 becomes
                        // 195,80, since 195 * 256 + 80 = 50000.
                        writer.WriteLine("227 Entering Passive Mode (127,0,0,1," + (port / 256) + "," + (port % 256) + ")");
                        break;
                    case "NLST":
                        // The argument is ignored, and every stored name is listed, each followed
                        // by CRLF.
                        Transfer(writer, data, Encoding.ASCII.GetBytes(string.Join("\r\n", Files.Keys) + "\r\n"));
                        break;
                    case "RETR":
                        if (!Files.ContainsKey(name)) { writer.WriteLine("550 not found"); break; }
                        Transfer(writer, data, Files[name]);
                        break;
                    case "DELE":
                        writer.WriteLine(Files.Remove(name) ? "250 deleted" : "550 not found");
                        break;
                    // Returning ends the session; Serve then disposes the client and waits for the
                    // next connection.
                    case "QUIT": writer.WriteLine("221 bye"); return;
                    default: writer.WriteLine("502 not implemented"); break;
                }
            }
        }

        static void Transfer(StreamWriter writer, TcpListener data, byte[] bytes)
        {
            // The 150 reply precedes the accept, and 226 is sent only after the data socket is
            // closed, so the end of the data comes before the completion reply.
            writer.WriteLine("150 opening data connection");
            using (var dataClient = data.AcceptTcpClient())
            {
                dataClient.GetStream().Write(bytes, 0, bytes.Length);
            }
            // Each passive listener serves a single transfer, so the client needs a new PASV
            // before the next one.
            data.Stop();
            writer.WriteLine("226 transfer complete");
        }

        /// <summary>
        /// Only the control listener is stopped; the Serve thread leaves through its caught
        /// exception.
        /// </summary>
        public void Dispose() { listener.Stop(); }
    }
}

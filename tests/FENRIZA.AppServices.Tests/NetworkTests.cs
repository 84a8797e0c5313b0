/*
 * Runs the library's HTTP and SMTP clients against one-shot responders on loopback. Each responder
 * runs in a Task that reads the raw protocol lines and returns what it received. Each test waits
 * for its Task with a ten-second limit, then asserts on both what the client returned and what the
 * responder captured, and stops its listener in a finally block. ReadLine and WriteLine are shared
 * helpers for the CRLF line framing.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Net.Mail;
using System.Net.Sockets;
using System.Text;
using System.Threading;
using System.Threading.Tasks;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    /// <summary>
    /// HTTP and SMTP against small responders on 127.0.0.1.
    /// </summary>
    public class NetworkTests
    {
        /// <summary>
        /// Reads one byte at a time up to LF and drops CR, so no bytes after the line are consumed.
        /// At end of stream it returns what it has, which is "" if nothing was read. For example,
        /// "EHLO x\r\n" gives "EHLO x".
        /// </summary>
        private static string ReadLine(Stream stream)
        {
            StringBuilder line = new StringBuilder();
            int b;
            while ((b = stream.ReadByte()) >= 0)
            {
                if (b == '\n') break;
                if (b != '\r') line.Append((char)b);
            }
            return line.ToString();
        }

        private static void WriteLine(Stream stream, string line)
        {
            byte[] bytes = Encoding.ASCII.GetBytes(line + "\r\n");
            stream.Write(bytes, 0, bytes.Length);
        }

        [Fact]
        public void Http_Get_goes_through_the_proxy_of_the_settings()
        {
            // App.config: UseProxy=true, ProxyUrl=http://127.0.0.1:18924/
            TcpListener proxy = new TcpListener(IPAddress.Loopback, 18924);
            proxy.Start();
            try
            {
                // The listener is already started, so the client's connection queues even if this
                // Task has not reached the accept yet; it answers a single request.
                Task<string> served = Task.Run(() =>
                {
                    using (TcpClient client = proxy.AcceptTcpClient())
                    using (NetworkStream stream = client.GetStream())
                    {
                        // A request sent to a proxy carries the absolute URI in its request line,
                        // which is what the test asserts.
                        string requestLine = ReadLine(stream);
                        // Headers are skipped up to the blank line; a GET has no body to read.
                        while (ReadLine(stream).Length > 0) { }
                        // Echoing the request line lets the test tell that the page came from this
                        // responder.
                        byte[] body = Encoding.UTF8.GetBytes("proxied: " + requestLine);
                        WriteLine(stream, "HTTP/1.1 200 OK");
                        WriteLine(stream, "Content-Type: text/plain");
                        // Content-Length and Connection: close tell the client where the body
                        // ends.
                        WriteLine(stream, "Content-Length: " + body.Length);
                        WriteLine(stream, "Connection: close");
                        WriteLine(stream, "");
                        stream.Write(body, 0, body.Length);
                        return requestLine;
                    }
                });

                // the host is only named to the proxy, never looked up
                string page = FENRIZA.AppServices.Http.Get.Read(new Uri("http://records.court.example/status?case=42"));

                // The bounded wait makes a missing connection fail the test instead of hanging it.
                Assert.True(served.Wait(10000));
                Assert.Equal("GET http://records.court.example/status?case=42 HTTP/1.1", served.Result);
                Assert.Equal("proxied: " + served.Result, page);
            }
            finally
            {
                proxy.Stop();
            }
        }

        [Fact]
        public void Email_is_sent_over_smtp_with_its_attachment()
        {
            // Port 0 takes a free port, which is passed to the mail call as a string.
            TcpListener server = new TcpListener(IPAddress.Loopback, 0);
            server.Start();
            int port = ((IPEndPoint)server.LocalEndpoint).Port;
            string attachment = Path.Combine(Path.GetTempPath(), "notice-" + Guid.NewGuid().ToString("N") + ".txt");
            File.WriteAllText(attachment, "hearing notice");
            try
            {
                Task<List<string>> served = Task.Run(() =>
                {
                    List<string> received = new List<string>();
                    using (TcpClient client = server.AcceptTcpClient())
                    using (NetworkStream stream = client.GetStream())
                    {
                        // The greeting goes first because an SMTP client waits for 220 before
                        // sending EHLO.
                        WriteLine(stream, "220 localhost SMTP test");
                        while (true)
                        {
                            string command = ReadLine(stream);
                            received.Add(command);
                            string verb = command.Split(' ')[0].ToUpperInvariant();
                            if (verb == "EHLO" || verb == "HELO") WriteLine(stream, "250 localhost");
                            else if (verb == "DATA")
                            {
                                WriteLine(stream, "354 end with <CRLF>.<CRLF>");
                                string line;
                                // Everything up to the lone "." is message data, headers included,
                                // which is where the Subject and Reply-To asserts find their text.
                                while ((line = ReadLine(stream)) != ".")
                                    received.Add(line);
                                WriteLine(stream, "250 queued");
                            }
                            else if (verb == "QUIT") { WriteLine(stream, "221 bye"); break; }
                            else if (verb == "") break;
                            else WriteLine(stream, "250 ok");
                        }
                    }
                    // The loop ends on QUIT or on an empty line, and an empty line is also what
                    // ReadLine returns once the client closes.
                    return received;
                });

                FENRIZA.AppServices.Email.Send.Message("127.0.0.1", port.ToString(), null, null, null,
                    "clerk@court.example", "attorney@law.example", "Hearing set", "The hearing is set for Monday.",
                    new[] { attachment }, false, "docket@court.example");

                Assert.True(served.Wait(10000));
                string all = string.Join("\n", served.Result);
                Assert.Contains("MAIL FROM:<clerk@court.example>", all);
                Assert.Contains("RCPT TO:<attorney@law.example>", all);
                Assert.Contains("Subject: Hearing set", all);
                Assert.Contains("Reply-To: docket@court.example", all);
                // The attachment's file name shows up in the message data, in the headers of its
                // MIME part.
                Assert.Contains(Path.GetFileName(attachment), all);
            }
            finally
            {
                server.Stop();
                // The attachment is deleted after the listener stops, whether or not the test
                // passed.
                File.Delete(attachment);
            }
        }
    }
}

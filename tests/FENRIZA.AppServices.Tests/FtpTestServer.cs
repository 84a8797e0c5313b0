/*
 * Runs a minimal FTP server on a loopback port chosen by the OS, keeping files and directories in
 * memory so tests can seed them and then inspect what a client did. The constructor starts
 * listening and starts a background thread that accepts one connection at a time and runs a
 * session on it until the client quits or disconnects. Each session parses command lines, rejects
 * most verbs until login, and resolves paths against its own working directory. Data transfers go
 * over a passive listener that PASV opens and the next transfer closes after one accept. Dispose
 * stops the main listener, which ends the accept loop.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace FENRIZA.AppServices.Tests
{
    /// <summary>
    /// An in-memory FTP server on 127.0.0.1 for the FTPWrap tests: one client at a time, passive
    /// mode, the commands an FTP client needs for listing and moving files.
    /// </summary>
    internal sealed class FtpTestServer : IDisposable
    {
        /// <summary>
        /// Port 0 lets the OS pick a free port, which Port reads back once the listener has
        /// started.
        /// </summary>
        private readonly TcpListener _listener = new TcpListener(IPAddress.Loopback, 0);
        private readonly Thread _thread;
        /// <summary>
        /// Keys are absolute paths in the form Full produces, such as "/in/a.txt"; a file needs no
        /// matching entry in Directories.
        /// </summary>
        public readonly Dictionary<string, byte[]> Files = new Dictionary<string, byte[]>();
        /// <summary>
        /// The root exists from the start; within a session only MKD adds entries, and CWD accepts
        /// only a path listed here.
        /// </summary>
        public readonly HashSet<string> Directories = new HashSet<string> { "/" };
        /// <summary>
        /// Every raw command line from every session, in arrival order; each add takes the list's
        /// lock.
        /// </summary>
        public readonly List<string> Commands = new List<string>();
        public readonly string User, Password;

        public FtpTestServer(string user, string password)
        {
            User = user;
            Password = password;
            // Starting before the thread makes Port valid as soon as the constructor returns, and
            // lets connections queue before the first accept.
            _listener.Start();
            _thread = new Thread(Serve) { IsBackground = true };
            _thread.Start();
        }

        public int Port { get { return ((IPEndPoint)_listener.LocalEndpoint).Port; } }

        /// <summary>
        /// Clients are served one after another, so a second client waits in the backlog until the
        /// current session returns. Once Dispose stops the listener, the blocked accept throws one
        /// of the two caught exceptions and the thread ends quietly.
        /// </summary>
        private void Serve()
        {
            try
            {
                while (true)
                {
                    using (TcpClient client = _listener.AcceptTcpClient())
                        Session(client.GetStream());
                }
            }
            catch (SocketException) { }
            catch (ObjectDisposedException) { }
        }

        /// <summary>
        /// Turns a path into an absolute one with no empty, "." or ".." segments, and ".." at the
        /// root stays at the root. For example, cwd "/in" and "../out/./a.txt" give
        /// "/in/../out/./a.txt", whose parts become [in], then [], then [out, a.txt], so the result
        /// is "/out/a.txt".
        /// </summary>
        private static string Full(string cwd, string path)
        {
            if (string.IsNullOrEmpty(path)) return cwd;
            string full = path.StartsWith("/") ? path : cwd.TrimEnd('/') + "/" + path;
            List<string> parts = new List<string>();
            foreach (string part in full.Split('/'))
            {
                if (part == "" || part == ".") continue;
                if (part == "..") { if (parts.Count > 0) parts.RemoveAt(parts.Count - 1); }
                else parts.Add(part);
            }
            // When no parts are left the result is "/".
            return "/" + string.Join("/", parts);
        }

        private void Session(NetworkStream control)
        {
            StreamReader reader = new StreamReader(control, Encoding.ASCII);
            Action<string> reply = line => { byte[] b = Encoding.ASCII.GetBytes(line + "\r\n"); control.Write(b, 0, b.Length); };
            string cwd = "/", user = null, renameFrom = null;
            bool loggedIn = false;
            TcpListener passive = null;
            // Waits for the client to connect to the listener from the latest PASV, then stops and
            // clears that listener, so each PASV serves a single transfer.
            Func<Socket> accept = () => { Socket s = passive.AcceptSocket(); passive.Stop(); passive = null; return s; };

            reply("220 test server");
            string line;
            // ReadLine returns null when the client closes without QUIT, which ends the session so
            // Serve can accept the next client.
            while ((line = reader.ReadLine()) != null)
            {
                lock (Commands) Commands.Add(line);
                int space = line.IndexOf(' ');
                // Only the verb is upper-cased. The argument keeps its case and everything after
                // the first space, including any further spaces.
                string verb = (space < 0 ? line : line.Substring(0, space)).ToUpperInvariant();
                string arg = space < 0 ? "" : line.Substring(space + 1);
                // Before login only these four verbs go through; any other verb gets 530 and the
                // session goes on reading.
                if (!loggedIn && verb != "USER" && verb != "PASS" && verb != "QUIT" && verb != "FEAT")
                {
                    reply("530 Not logged in");
                    continue;
                }
                // Computed for every verb; with an empty argument it is the current directory.
                string path = Full(cwd, arg);
                switch (verb)
                {
                    case "USER": user = arg; reply("331 Password required"); break;
                    case "PASS":
                        // Compares against the name from the last USER, so a wrong PASS also drops
                        // an earlier successful login.
                        loggedIn = user == User && arg == Password;
                        reply(loggedIn ? "230 Logged in" : "530 Login incorrect");
                        break;
                    // A multi-line reply: "211-" opens it, the feature lines are indented, and
                    // "211 " closes it.
                    case "FEAT": reply("211-Features:"); reply(" SIZE"); reply("211 End"); break;
                    case "SYST": reply("215 UNIX Type: L8"); break;
                    case "PWD": reply("257 \"" + cwd + "\""); break;
                    case "CWD":
                        if (Directories.Contains(path)) { cwd = path; reply("250 OK"); }
                        else reply("550 No such directory");
                        break;
                    case "TYPE": reply("200 Type set"); break;
                    case "NOOP": reply("200 OK"); break;
                    case "PASV":
                        passive = new TcpListener(IPAddress.Loopback, 0);
                        passive.Start();
                        int p = ((IPEndPoint)passive.LocalEndpoint).Port;
                        // The port goes out as its high and low bytes, so port 50000 is sent as
                        // 195,80 (195 × 256 + 80).
                        reply(string.Format("227 Entering Passive Mode (127,0,0,1,{0},{1})", p / 256, p % 256));
                        break;
                    case "SIZE":
                        if (Files.ContainsKey(path)) reply("213 " + Files[path].Length);
                        else reply("550 No such file");
                        break;
                    case "LIST":
                    case "NLST":
                    {
                        // An argument starting with "-", as with ls options, is treated as no
                        // path, which lists the current directory.
                        string dir = Full(cwd, arg.StartsWith("-") ? "" : arg);
                        StringBuilder listing = new StringBuilder();
                        // Keeps immediate subdirectories only, because the last slash must sit
                        // exactly at the end of dir. For "/", the trimmed prefix is "", so "/in"
                        // qualifies with its slash at index 0 while "/in/done" does not.
                        foreach (string d in Directories.Where(d => d != dir && d.StartsWith(dir.TrimEnd('/') + "/") && d.LastIndexOf('/') == dir.TrimEnd('/').Length))
                            listing.Append(verb == "NLST" ? d : "drwxr-xr-x 1 court court 0 Jan 02 10:00 " + d.Substring(d.LastIndexOf('/') + 1)).Append("\r\n");
                        // Keeps files whose part before the last slash equals dir without its
                        // trailing slash; for the root, "/a.txt" has the parent "", which matches.
                        foreach (var f in Files.Where(f => f.Key.Substring(0, f.Key.LastIndexOf('/')) == dir.TrimEnd('/')))
                            listing.Append(verb == "NLST" ? f.Key : "-rw-r--r-- 1 court court " + f.Value.Length + " Jan 02 10:00 " + f.Key.Substring(f.Key.LastIndexOf('/') + 1)).Append("\r\n");
                        reply("150 Listing");
                        // Disposing the socket closes the data connection before 226 is sent, so
                        // the client has seen the end of the data when the transfer is reported
                        // done.
                        using (Socket data = accept()) data.Send(Encoding.ASCII.GetBytes(listing.ToString()));
                        reply("226 Done");
                        break;
                    }
                    case "RETR":
                        if (!Files.ContainsKey(path)) { reply("550 No such file"); break; }
                        reply("150 Sending");
                        using (Socket data = accept()) data.Send(Files[path]);
                        reply("226 Done");
                        break;
                    case "STOR":
                    {
                        reply("150 Receiving");
                        MemoryStream received = new MemoryStream();
                        using (Socket data = accept())
                        using (NetworkStream ns = new NetworkStream(data)) ns.CopyTo(received);
                        Files[path] = received.ToArray();
                        reply("226 Stored");
                        break;
                    }
                    case "DELE":
                        // A missing file gets 550 rather than an exception.
                        reply(Files.Remove(path) ? "250 Deleted" : "550 No such file");
                        break;
                    case "MKD":
                        // Adds the path even if it already exists or its parent is missing, and
                        // replies 257 either way.
                        Directories.Add(path);
                        reply("257 \"" + path + "\" created");
                        break;
                    case "RNFR":
                        renameFrom = path;
                        reply(Files.ContainsKey(path) ? "350 Ready" : "550 No such file");
                        break;
                    case "RNTO":
                        // Moves the bytes to the new key and drops the source recorded by RNFR;
                        // the target directory is not checked.
                        Files[path] = Files[renameFrom];
                        Files.Remove(renameFrom);
                        reply("250 Renamed");
                        break;
                    // Returning ends the session, and Serve's using closes the client.
                    case "QUIT": reply("221 Bye"); return;
                    default: reply("502 Not implemented"); break;
                }
            }
        }

        public void Dispose()
        {
            // Stopping the listener unblocks Serve's accept, but a client it has already accepted
            // is not closed by this.
            _listener.Stop();
        }
    }
}

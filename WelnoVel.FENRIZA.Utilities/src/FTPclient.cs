using System;
using System.Collections.Generic;
using System.IO;
using System.Net;
using System.Text;

namespace WelnoVel.FENRIZA.Utilities
{
    /// <summary>
    /// FTP helper of the suite, used by the citation service's readers (050 and the vendor DAO parts):
    /// lists a remote folder, downloads a file as text, as a stream or to a local file, and deletes it.
    /// Remote paths are taken relative to the server address given to the constructor (e.g. "ftp://127.0.0.1:2121").
    /// </summary>
    public class FTPclient
    {
        private readonly string _hostname;
        private readonly string _username;
        private readonly string _password;

        public FTPclient(string hostname, string username, string password)
        {
            _hostname = hostname;
            _username = username;
            _password = password;
            UsePassive = true;
        }

        /// <summary>Passive data connections (the default).</summary>
        public bool UsePassive { get; set; }

        public string Hostname { get { return _hostname; } }

        /// <summary>Names of the files in the remote folder (no folder part).</summary>
        public List<string> ListDirectory(string directory)
        {
            var request = GetRequest(GetFullPath(directory));
            request.Method = WebRequestMethods.Ftp.ListDirectory;
            var result = new List<string>();
            using (var response = (FtpWebResponse)request.GetResponse())
            using (var reader = new StreamReader(response.GetResponseStream()))
            {
                string line;
                while ((line = reader.ReadLine()) != null)
                {
                    line = line.Trim();
                    if (line.Length == 0 || line == "." || line == "..")
                        continue;
                    // some servers answer NLST with the folder in front of each name
                    int slash = line.LastIndexOf('/');
                    result.Add(slash >= 0 ? line.Substring(slash + 1) : line);
                }
            }
            return result;
        }

        /// <summary>The remote file's content as text.</summary>
        public string DownloadToMemory(string sourceFilename)
        {
            using (var ms = DownloadToMemoryStream(sourceFilename))
            using (var reader = new StreamReader(ms, Encoding.UTF8, true))
            {
                return reader.ReadToEnd();
            }
        }

        /// <summary>The remote file's bytes, positioned at the start.</summary>
        public MemoryStream DownloadToMemoryStream(string sourceFilename)
        {
            var request = GetRequest(GetFullPath(sourceFilename));
            request.Method = WebRequestMethods.Ftp.DownloadFile;
            request.UseBinary = true;
            var ms = new MemoryStream();
            using (var response = (FtpWebResponse)request.GetResponse())
            using (var stream = response.GetResponseStream())
            {
                stream.CopyTo(ms);
            }
            ms.Position = 0;
            return ms;
        }

        /// <summary>Downloads the remote file to a local file; false when the local file exists and may not be overwritten.</summary>
        public bool Download(string sourceFilename, string localFilename, bool permitOverwrite)
        {
            if (File.Exists(localFilename) && !permitOverwrite)
                return false;
            using (var ms = DownloadToMemoryStream(sourceFilename))
            using (var fs = new FileStream(localFilename, FileMode.Create, FileAccess.Write))
            {
                ms.CopyTo(fs);
            }
            return true;
        }

        /// <summary>Deletes the remote file; true when the server confirms it.</summary>
        public bool FtpDelete(string filename)
        {
            var request = GetRequest(GetFullPath(filename));
            request.Method = WebRequestMethods.Ftp.DeleteFile;
            using (var response = (FtpWebResponse)request.GetResponse())
            {
                return response.StatusCode == FtpStatusCode.FileActionOK;
            }
        }

        private FtpWebRequest GetRequest(string uri)
        {
            var request = (FtpWebRequest)WebRequest.Create(uri);
            request.Credentials = new NetworkCredential(_username, _password);
            request.UsePassive = UsePassive;
            request.KeepAlive = false;
            return request;
        }

        private string GetFullPath(string path)
        {
            path = (path ?? string.Empty).Replace('\\', '/');
            string host = _hostname ?? string.Empty;
            if (!host.StartsWith("ftp://", StringComparison.OrdinalIgnoreCase))
                host = "ftp://" + host;
            if (path.StartsWith("ftp://", StringComparison.OrdinalIgnoreCase))
                return path;
            return host.TrimEnd('/') + "/" + path.TrimStart('/');
        }
    }
}

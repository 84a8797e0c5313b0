// Part of the WinSCP stand-in (not WinSCP code): the two transports behind Session. FTP/FTPS through FluentFTP,
// SFTP through SSH.NET, with WinSCP's host-key and certificate fingerprint checks.
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Security;
using System.Security.Cryptography;
using System.Text;
using FluentFTP;
using Renci.SshNet;

namespace WinSCP
{
    /// <summary>
    /// Session reaches the server only through this contract, and only after Connect succeeds. The
    /// host-key and certificate checks run inside Connect through the client callbacks below, so a
    /// fingerprint mismatch shows up as a failed connection, which Session.Open wraps in
    /// SessionRemoteException.
    /// </summary>
    internal interface IRemote : IDisposable
    {
        void Connect();
        List<RemoteFileInfo> List(string path);
        bool Exists(string path);
        bool IsDirectory(string path);
        long Length(string path);
        void Download(string remotePath, string localPath, bool ascii);
        void Upload(string localPath, string remotePath, bool ascii, bool resume);
        void DeleteFile(string path);
        void DeleteDirectory(string path);
        void Rename(string sourcePath, string targetPath);
        void MakeDirectory(string path);
    }

    internal static class Fingerprint
    {
        private static IEnumerable<string> Entries(string fingerprints)
        {
            return (fingerprints ?? "").Split(new[] { ';' }, StringSplitOptions.RemoveEmptyEntries)
                .Select(f => f.Trim()).Where(f => f.Length > 0);
        }

        internal static string Hex(byte[] digest)
        {
            return string.Join(":", digest.Select(b => b.ToString("x2")));
        }

        /// <summary>SSH host key: each entry is "[type bits] fingerprint", fingerprint as MD5 hex or SHA-256 Base64.</summary>
        internal static bool MatchesHostKey(string fingerprints, byte[] hostKey)
        {
            string md5, sha256;
            using (MD5 m = MD5.Create()) md5 = Hex(m.ComputeHash(hostKey));
            using (SHA256 s = SHA256.Create()) sha256 = Convert.ToBase64String(s.ComputeHash(hostKey)).TrimEnd('=');
            foreach (string entry in Entries(fingerprints))
            {
                string value = entry.Split(' ').Last();
                if (string.Equals(value, md5, StringComparison.OrdinalIgnoreCase)
                    || string.Equals(value.TrimEnd('='), sha256, StringComparison.Ordinal))
                    return true;
            }
            return false;
        }

        /// <summary>TLS certificate: each entry is the SHA-1 or SHA-256 digest as hex, colons optional.</summary>
        internal static bool MatchesCertificate(string fingerprints, byte[] rawCertificate)
        {
            string sha1, sha256;
            using (SHA1 s1 = SHA1.Create()) sha1 = Hex(s1.ComputeHash(rawCertificate)).Replace(":", "");
            using (SHA256 s2 = SHA256.Create()) sha256 = Hex(s2.ComputeHash(rawCertificate)).Replace(":", "");
            foreach (string entry in Entries(fingerprints))
            {
                string value = entry.Replace(":", "").Replace("-", "").Replace(" ", "");
                if (string.Equals(value, sha1, StringComparison.OrdinalIgnoreCase)
                    || string.Equals(value, sha256, StringComparison.OrdinalIgnoreCase))
                    return true;
            }
            return false;
        }
    }

    internal sealed class FtpRemote : IRemote
    {
        private readonly SessionOptions _options;
        private readonly FtpClient _client;

        internal FtpRemote(SessionOptions options)
        {
            _options = options;
            string user = string.IsNullOrEmpty(options.UserName) ? "anonymous" : options.UserName;
            _client = new FtpClient(options.HostName, user, options.Password ?? "", options.EffectivePort);
            _client.Config.EncryptionMode = options.FtpSecure == FtpSecure.Implicit ? FtpEncryptionMode.Implicit
                : options.FtpSecure == FtpSecure.Explicit ? FtpEncryptionMode.Explicit : FtpEncryptionMode.None;
            _client.Config.DataConnectionType = options.FtpMode == FtpMode.Passive ? FtpDataConnectionType.PASV : FtpDataConnectionType.PORT;
            int timeout = (int)options.Timeout.TotalMilliseconds;
            _client.Config.ConnectTimeout = timeout;
            _client.Config.ReadTimeout = timeout;
            _client.Config.DataConnectionConnectTimeout = timeout;
            _client.Config.DataConnectionReadTimeout = timeout;
            _client.ValidateCertificate += (control, e) =>
            {
                e.Accept = string.IsNullOrEmpty(_options.TlsHostCertificateFingerprint)
                    ? e.PolicyErrors == SslPolicyErrors.None
                    : Fingerprint.MatchesCertificate(_options.TlsHostCertificateFingerprint, e.Certificate.GetRawCertData());
            };
        }

        public void Connect() { _client.Connect(); }

        public List<RemoteFileInfo> List(string path)
        {
            return _client.GetListing(path)
                .Where(i => i.Name != "." && i.Name != "..")
                .Select(i => new RemoteFileInfo(i.Name, i.Type == FtpObjectType.Directory))
                .ToList();
        }

        public bool Exists(string path) { return _client.FileExists(path) || _client.DirectoryExists(path); }
        public bool IsDirectory(string path) { return _client.DirectoryExists(path); }
        public long Length(string path) { return _client.GetFileSize(path); }

        public void Download(string remotePath, string localPath, bool ascii)
        {
            _client.Config.DownloadDataType = ascii ? FtpDataType.ASCII : FtpDataType.Binary;
            if (_client.DownloadFile(localPath, remotePath, FtpLocalExists.Overwrite) != FtpStatus.Success)
                throw new IOException("Download of " + remotePath + " failed.");
        }

        public void Upload(string localPath, string remotePath, bool ascii, bool resume)
        {
            _client.Config.UploadDataType = ascii ? FtpDataType.ASCII : FtpDataType.Binary;
            FtpRemoteExists exists = resume ? FtpRemoteExists.Resume : FtpRemoteExists.Overwrite;
            if (_client.UploadFile(localPath, remotePath, exists) != FtpStatus.Success)
                throw new IOException("Upload of " + localPath + " failed.");
        }

        public void DeleteFile(string path) { _client.DeleteFile(path); }
        public void DeleteDirectory(string path) { _client.DeleteDirectory(path); }
        public void Rename(string sourcePath, string targetPath) { _client.Rename(sourcePath, targetPath); }
        public void MakeDirectory(string path) { _client.CreateDirectory(path, false); }
        public void Dispose() { _client.Dispose(); }
    }

    internal sealed class SftpRemote : IRemote
    {
        private readonly SftpClient _client;

        internal SftpRemote(SessionOptions options)
        {
            ConnectionInfo info = new ConnectionInfo(options.HostName, options.EffectivePort, options.UserName ?? "",
                new PasswordAuthenticationMethod(options.UserName ?? "", options.Password ?? ""));
            info.Timeout = options.Timeout;
            _client = new SftpClient(info);
            string fingerprints = options.SshHostKeyFingerprint;
            _client.HostKeyReceived += (sender, e) => e.CanTrust = Fingerprint.MatchesHostKey(fingerprints, e.HostKey);
        }

        public void Connect() { _client.Connect(); }

        public List<RemoteFileInfo> List(string path)
        {
            return _client.ListDirectory(path)
                .Where(f => f.Name != "." && f.Name != "..")
                .Select(f => new RemoteFileInfo(f.Name, f.IsDirectory))
                .ToList();
        }

        public bool Exists(string path) { return _client.Exists(path); }
        public bool IsDirectory(string path) { return _client.Exists(path) && _client.Get(path).IsDirectory; }
        public long Length(string path) { return _client.Get(path).Length; }

        public void Download(string remotePath, string localPath, bool ascii)
        {
            using (FileStream local = File.Create(localPath))
                _client.DownloadFile(remotePath, local);
            if (ascii)
            {
                // text mode: the remote's LF line ends become this machine's
                string text = File.ReadAllText(localPath).Replace("\r\n", "\n");
                File.WriteAllText(localPath, text.Replace("\n", Environment.NewLine));
            }
        }

        public void Upload(string localPath, string remotePath, bool ascii, bool resume)
        {
            byte[] data = File.ReadAllBytes(localPath);
            if (ascii)
                data = Encoding.UTF8.GetBytes(File.ReadAllText(localPath).Replace("\r\n", "\n"));
            // a resumable upload goes to a .filepart file first, renamed over the target when complete
            string sending = resume ? remotePath + ".filepart" : remotePath;
            using (MemoryStream stream = new MemoryStream(data))
                _client.UploadFile(stream, sending, true);
            if (resume)
            {
                if (_client.Exists(remotePath))
                    _client.DeleteFile(remotePath);
                _client.RenameFile(sending, remotePath);
            }
        }

        public void DeleteFile(string path) { _client.DeleteFile(path); }

        public void DeleteDirectory(string path)
        {
            foreach (var entry in _client.ListDirectory(path).Where(f => f.Name != "." && f.Name != ".."))
            {
                if (entry.IsDirectory)
                    DeleteDirectory(entry.FullName);
                else
                    _client.DeleteFile(entry.FullName);
            }
            _client.DeleteDirectory(path);
        }

        public void Rename(string sourcePath, string targetPath) { _client.RenameFile(sourcePath, targetPath); }
        public void MakeDirectory(string path) { _client.CreateDirectory(path); }
        public void Dispose() { _client.Dispose(); }
    }
}

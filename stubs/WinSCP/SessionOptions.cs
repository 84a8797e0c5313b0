// Stand-in for WinSCP's SessionOptions and its enums (WinSCP .NET assembly), written from the callers in
// 024_FENRIZAAppServices (FTP/FTPWrap.cs) and 050_CitationDataReader (FTP/FTPWrap.cs). Only the members they call.
using System;
using System.Collections.Generic;

namespace WinSCP
{
    public enum Protocol
    {
        Sftp,
        Ftp
    }

    public enum FtpMode
    {
        Passive,
        Active
    }

    public enum FtpSecure
    {
        None,
        Implicit,
        Explicit
    }

    /// <summary>Where and how a Session connects.</summary>
    public sealed class SessionOptions
    {
        public Protocol Protocol { get; set; }
        public string HostName { get; set; }
        /// <summary>0 means the protocol's default port (22 for SFTP, 21 for FTP, 990 for implicit FTPS).</summary>
        public int PortNumber { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }
        /// <summary>One or more fingerprints, separated by ';': "type bits fingerprint" where fingerprint is the
        /// MD5 digest as colon-separated hex or the SHA-256 digest in Base64. Required for SFTP.</summary>
        public string SshHostKeyFingerprint { get; set; }
        /// <summary>SHA-1 or SHA-256 digest of the server's TLS certificate as colon-separated hex (';' between
        /// several). When null, only a certificate that the system trusts is accepted.</summary>
        public string TlsHostCertificateFingerprint { get; set; }
        public FtpMode FtpMode { get; set; }
        public FtpSecure FtpSecure { get; set; }

        internal readonly Dictionary<string, string> RawSettings = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        /// <summary>Session settings given by name. The stand-in knows "Timeout" (seconds); Session.Open refuses
        /// any other name.</summary>
        public void AddRawSettings(string setting, string value)
        {
            if (string.IsNullOrEmpty(setting))
                throw new ArgumentNullException(nameof(setting));
            RawSettings[setting] = value;
        }

        internal int EffectivePort
        {
            get
            {
                if (PortNumber > 0)
                    return PortNumber;
                if (Protocol == Protocol.Sftp)
                    return 22;
                return FtpSecure == FtpSecure.Implicit ? 990 : 21;
            }
        }

        internal TimeSpan Timeout
        {
            get
            {
                string value;
                int seconds;
                if (RawSettings.TryGetValue("Timeout", out value) && int.TryParse(value, out seconds) && seconds > 0)
                    return TimeSpan.FromSeconds(seconds);
                return TimeSpan.FromSeconds(15);
            }
        }

        internal void Validate()
        {
            if (string.IsNullOrEmpty(HostName))
                throw new ArgumentException("SessionOptions.HostName is not set.");
            if (Protocol == Protocol.Sftp && string.IsNullOrEmpty(SshHostKeyFingerprint))
                throw new ArgumentException("SessionOptions.SshHostKeyFingerprint has to be set for SFTP.");
            if (Protocol == Protocol.Sftp && FtpSecure != FtpSecure.None)
                throw new ArgumentException("SessionOptions.FtpSecure applies only to FTP.");
            foreach (string name in RawSettings.Keys)
            {
                if (!string.Equals(name, "Timeout", StringComparison.OrdinalIgnoreCase))
                    throw new NotSupportedException("Raw session setting \"" + name + "\" is not supported by the WinSCP stand-in.");
            }
        }
    }
}

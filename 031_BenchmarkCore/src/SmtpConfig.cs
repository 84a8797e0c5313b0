/*
 * Holds SMTP connection settings as a data contract: host, port, user credentials, domain and a
 * TLS flag. Port stays a string, so callers must parse it.
 */
using System;
using System.Runtime.Serialization;

namespace Benchmark.Core
{
    [Serializable]
    [DataContract]
    public class SmtpConfig
    {
        [DataMember]
        public string Host { get; set; }
        [DataMember]
        public string Port { get; set; }
        [DataMember]
        public string User { get; set; }
        [DataMember]
        public string Password { get; set; }
        [DataMember]
        public string Domain { get; set; }
        [DataMember]
        public bool UseTLS { get; set; }
    }
}

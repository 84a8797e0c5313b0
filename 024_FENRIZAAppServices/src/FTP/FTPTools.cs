using System;
using System.Collections.Generic;
using System.Configuration.Provider;

using WinSCP;
using Newtonsoft.Json;

namespace FENRIZA.AppServices.FTP
{
    public class FTPFile
    {
        public string FileNameandPath { get; set; }
        public string FileName { get; set; }
        public string Data { get; set;  }
        public Byte[] Bytes { get; set; }
    }

    /// <summary>
    /// Connection settings.
    /// </summary>
    public class FTPSettings
    {
        /// <summary>
        /// The base Url for connecting to an FTP.
        /// </summary>
        public string HostURL { get; set; }

        /// <summary>
        /// The account name.
        /// </summary>
        public string UserName { get; set; }

        /// <summary>
        /// The account password.
        /// </summary>
        public string Password { get; set; }

        /// <summary>
        /// The SSH key.
        /// </summary>
        public string SSHHostKey { get; set; }

        /// <summary>
        /// Indicates if the secure Uri scheme for FTPS (FTP over SSL) is to be used on the connection.
        /// </summary>
        public bool Secure { get; set; }

        /// <summary>
        /// Indicates if the passive file transfer mode is to be set on the FTP connection.
        /// </summary>
        public bool Passive { get; set; }

        /// <summary>
        /// Indicates what type of FTP secure communication to enable: Implicit or Explict.
        /// </summary>
        public string FtpSecureType { get; set; }

        /// <summary>
        /// The file path to the SSL certificate.
        /// </summary>
        public string FtpCertificate { get; set; }

        /// <summary>
        /// An Int32 specifying the port to communicate with on an FTP server.
        /// </summary>
        public int PortNumber { get; set; }

        /// <summary>
        /// A value when sent as True indicates you wish to use timestamps to prevent overwriting existing data
        /// </summary>
        public bool DisableTransferResume { get; set; }

        /// <summary>
        /// A string that will allow us to filter the results of a directory listing
        /// </summary>
        public string FileFilter { get; set; }

        /// <summary>
        /// Advanced configuration values.
        /// </summary>
        public FTPAdvancedConfig AdvancedConfig { get; set; }

        /// <summary>
        /// A null or empty ftpSecureType is stored as "None". advancedConfig is JSON text, parsed
        /// by GetAdvancedConfig at creation time, so bad JSON fails here rather than on connect.
        /// </summary>
        public static FTPSettings Create(string hostURL, string userName, string password, string sshKey, bool secure, bool passive, string ftpSecureType, string ftpCertificate, int portNumber = 0, bool disableTransferResume = false, string advancedConfig = null, string fileFilter = "")
        {
            return new FTPSettings()
            {
                HostURL = hostURL,
                UserName = userName,
                Password = password,
                SSHHostKey = sshKey,
                Secure = secure,
                Passive = passive,
                FtpSecureType = string.IsNullOrEmpty(ftpSecureType) ? "None" : ftpSecureType,
                FtpCertificate = ftpCertificate,
                PortNumber = portNumber,
                DisableTransferResume = disableTransferResume,
                AdvancedConfig = GetAdvancedConfig(advancedConfig),
                FileFilter = fileFilter
            };
        }

        /// <summary>
        /// Blank or null text gives a config whose two dictionaries are null, not empty. The JSON
        /// text "null" returns null, and malformed JSON throws from Json.NET.
        /// </summary>
        public static FTPAdvancedConfig GetAdvancedConfig(string jsonText)
        {
            FTPAdvancedConfig adConfig = new FTPAdvancedConfig();

            if (!string.IsNullOrWhiteSpace(jsonText))
            {
                adConfig = JsonConvert.DeserializeObject<FTPAdvancedConfig>(jsonText);
            }

            return adConfig;
        }
    }

    /// <summary>
    /// Json.NET matches the property names RawSettings and RawConfig without regard to case. For
    /// example, {"RawConfig":{"key":"value"}} leaves RawSettings null.
    /// </summary>
    public class FTPAdvancedConfig
    {
        /// <summary>
        /// Dictionary of key / value pairs where the key is the optional settings name and the value is the Winscp option enum name
        /// </summary>
        public Dictionary<string, string> RawSettings { get; set; }

        /// <summary>
        /// Dictionary of key / value pairs where the key is the optional WinSCP configuration directive and the value is the directive's value
        /// </summary>
        public Dictionary<string, string> RawConfig { get; set; }
    }
}

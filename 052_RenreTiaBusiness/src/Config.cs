/*
 * Exposes the RenreTia settings used for file transfer and XML output as named properties. Each
 * property calls Settings.AsString with the connection string given to the constructor. Every read
 * opens a fresh settings store, so a property returns whatever is stored at that moment, and
 * reading it repeatedly repeats the lookup. All values are strings, including flag-like ones such
 * as FTPUsePassive and FTPSecure.
 */
namespace RenreTia.Business
{
    class Config
    {
        /// <summary>
        /// Used on every property read; a null connection only fails when the first property is
        /// read, not in the constructor.
        /// </summary>
        private RenreTia.Core.ConnectionInfo _connection;

        public Config(RenreTia.Core.ConnectionInfo connection)
        {
            _connection = connection;
        }

        public string Namespace
        {
            get
            {
                // The default here is an empty string, so callers must handle an empty Namespace.
                return Settings.AsString(_connection.ConnectionString, "Namespace", "");
            }
        }

        public string RootNodeName
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "RootNodeName", "RENRETIA_INTERFACE");
            }
        }

        public string FTPAddress
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "FTPAddress", "ftp.vendorfiles.example");
            }
        }

        public string UploadPath
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "UploadPath", "RenreTia/IN");
            }
        }

        public string DownloadPath
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "DownloadPath", "RenreTia/OUT");
            }
        }

        public string FTPUserName
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "FTPUserName", "ftpuser");
            }
        }

        public string FTPPassword
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "FTPPassword", "<FTP_PASSWORD>");
            }
        }

        public string XMLFilePath
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "XMLFilePath", "");
            }
        }

        /// <summary>
        /// Returned as text rather than through Settings.AsBoolean, so callers compare or parse the
        /// string themselves.
        /// </summary>
        public string FTPUsePassive
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "FTPUsePassive", "True");
            }
        }

        public string FTPCertificate
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "FTPCertificate", "");
            }
        }

        public string FTPSecureType
        {
            get
            {
                // The fallback is the text "None", not an empty string.
                return Settings.AsString(_connection.ConnectionString, "FTPSecureType", "None");
            }
        }

        public string FTPSSHKey
        {
            get
            {
                return Settings.AsString(_connection.ConnectionString, "FTPSSHKey", "");
            }
        }

        public string FTPSecure
        {
            get
            {
                // Read separately from FTPSecureType, under its own setting name and with its own
                // "False" default.
                return Settings.AsString(_connection.ConnectionString, "FTPSecure", "False");
            }
        }
    }
}

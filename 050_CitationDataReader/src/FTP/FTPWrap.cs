/*
 * Wraps WinSCP sessions for FTP or SFTP work. Each public operation builds options from an
 * FTPSettings through GetSessionOptions, opens its own Session, does one job and disposes it, so
 * no connection is shared between calls. Download lists a directory, filters names, reads every
 * matching file into memory through one reused temp file, and can then keep only files whose text
 * ends with a marker.
 */
using System;
using System.Collections.Generic;
using System.IO;
using WinSCP;

namespace CitationDataReader.FTP
{
    public static class FTPWrap
    {
        /// <summary>
        /// Returns the text of regular files in path that pass the filters. An empty matchPrefix,
        /// matchSuffix or checkEOF turns that filter off, and name matches ignore case.
        /// </summary>
        public static List<FTPFile> Download(FTPSettings settings, string path, string matchPrefix = "",
            string checkEOF = "", string matchSuffix = "")
        {
            var filesData = new List<FTPFile>();
            var sessionOptions = GetSessionOptions(settings);

            using (var session = new Session())
            {
                // Connect
                session.Open(sessionOptions);

                if (string.IsNullOrEmpty(path))
                {
                    path = "/";
                }
                // Enumerate files
                var directoryInfo = session.ListDirectory(path);

                var files = new List<FTPFile>();
                foreach (RemoteFileInfo fileInfo in directoryInfo.Files)
                {
                    // Names shorter than three characters are skipped, which also drops the "."
                    // and ".." entries that a listing can contain.
                    if (fileInfo.Name.Length < 3) continue;

                    if (matchPrefix != string.Empty && !fileInfo.Name.ToLower().StartsWith(matchPrefix.ToLower())) continue;
                    if (matchSuffix != string.Empty && !fileInfo.Name.ToLower().EndsWith(matchSuffix.ToLower())) continue;

                    // Directories that pass the name filters are still left out.
                    if (!fileInfo.IsDirectory)
                        files.Add(new FTPFile { FileNameandPath = path + "/" + fileInfo.Name, FileName = fileInfo.Name });
                }
                var transferOptions = new TransferOptions();
                transferOptions.TransferMode = TransferMode.Binary;
                var temp = Path.GetTempFileName();
                foreach (var file in files)
                {
                    // GetTempFileName creates the file and the previous pass leaves one behind, so
                    // it is removed before each download to give the transfer a clear target.
                    File.Delete(temp);
                    var transferResult = session
                        .GetFiles(file.FileNameandPath, temp, false, transferOptions);

                    // Throw on any error
                    transferResult.Check();

                    // With binary mode the bytes arrive unchanged, and ReadAllText decodes them
                    // into text held in memory.
                    file.Data = File.ReadAllText(temp);
                }

                // A null marker becomes empty, which keeps every file. For example, the marker
                // "END" keeps a file whose content is "rows\r\nend\r\n", because both sides are
                // trimmed and lowercased before they are compared.
                checkEOF = (checkEOF ?? "").Trim();
                foreach (var file in files)
                {
                    if (checkEOF != "")
                    {
                        var data = (file.Data ?? "").Trim().ToLower();
                        if (!data.EndsWith(checkEOF.ToLower()))
                            continue;
                    }
                    filesData.Add(file);
                }

                File.Delete(temp);
            }
            return filesData;
        }

        /// <summary>
        /// Removes one remote file. Because of the FileExists check, a missing path does nothing.
        /// </summary>
        public static void Delete(FTPSettings settings, string file)
        {
            var sessionOptions = GetSessionOptions(settings);

            using (var session = new Session())
            {
                // Connect
                session.Open(sessionOptions);
                if (session.FileExists(file))
                {
                    session.RemoveFiles(file);
                }
            }
        }

        public static void Upload(FTPSettings settings, string sourceFile, string destFile)
        {
            var sessionOptions = GetSessionOptions(settings);

            using (var session = new Session())
            {
                // Connect
                session.Open(sessionOptions);

                // Upload files
                var transferOptions = new TransferOptions();
                // ASCII mode may convert line endings, unlike the binary mode that Download uses.
                transferOptions.TransferMode = TransferMode.Ascii;

                var transferResult = session.PutFiles(sourceFile, destFile, false, transferOptions);

                // Throw on any error
                transferResult.Check();

                // Print results
                foreach (var trans in transferResult.Transfers)
                {
                    Console.WriteLine("Upload of {0} succeeded", trans.FileName);
                }
            }
        }

        public static void MoveFile(FTPSettings settings, string sourcePath, string destPath)
        {
            var sessionOptions = GetSessionOptions(settings);

            using (var session = new Session())
            {
                // Connect
                session.Open(sessionOptions);

                session.MoveFile(sourcePath, destPath);
            }
        }

        /// <summary>
        /// Secure selects SFTP with the SSH host key, and otherwise plain FTP is used. An empty
        /// certificate fingerprint is passed as null. FtpSecureType must name an FtpSecure member
        /// such as "None", or Enum.Parse throws.
        /// </summary>
        public static SessionOptions GetSessionOptions(FTPSettings settings)
        {
            var sessionOptions = new SessionOptions
            {
                Protocol = settings.Secure ? Protocol.Sftp : Protocol.Ftp,
                HostName = settings.HostURL,
                UserName = settings.UserName,
                Password = settings.Password,
                SshHostKeyFingerprint = settings.Secure ? settings.SSHHostKey : null,
                TlsHostCertificateFingerprint = string.IsNullOrEmpty(settings.FtpCertificate) ? null : settings.FtpCertificate,
                FtpMode = settings.Passive ? FtpMode.Passive : FtpMode.Active,
                FtpSecure = (FtpSecure)Enum.Parse(typeof(FtpSecure), settings.FtpSecureType),
            };
            return sessionOptions;
        }
    }

    public class FTPSettings
    {
        /// <summary>
        /// An empty ftpSecureType is defaulted to "None" so that GetSessionOptions can parse it.
        /// </summary>
        public static FTPSettings Create(string hostURL, string userName, string password, string sshKey, bool secure,
            bool passive, string ftpSecureType, string ftpCertificate)
        {
            return new FTPSettings
            {
                HostURL = hostURL,
                UserName = userName,
                Password = password,
                SSHHostKey = sshKey,
                Secure = secure,
                Passive = passive,
                FtpSecureType = string.IsNullOrEmpty(ftpSecureType) ? "None" : ftpSecureType,
                FtpCertificate = ftpCertificate
            };
        }

        public string HostURL { get; set; }
        public string UserName { get; set; }
        public string Password { get; set; }
        public string SSHHostKey { get; set; }
        public bool Secure { get; set; }
        public bool Passive { get; set; }
        public string FtpSecureType { get; set; }

        public string FtpCertificate { get; set; }
    }

    /// <summary>
    /// Holds one file that Download found: its remote path, its bare name and, after the transfer,
    /// its text.
    /// </summary>
    public class FTPFile
    {
        public string FileNameandPath { get; set; }
        public string FileName { get; set; }
        public string Data { get; set; }
    }

}

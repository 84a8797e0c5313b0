/*
 * Wraps WinSCP sessions for FTP and SFTP work driven by an FTPSettings object. Each public call
 * builds options from the settings, opens a fresh Session, performs one operation and disposes the
 * session at the end of a using block, so nothing stays open between calls. Downloads pass through
 * a temporary local file, which is deleted before each transfer and read back into an FTPFile as
 * text or bytes. Listing and bulk download filter remote names by prefix, suffix or trailing
 * content before returning them.
 */
using System;
using System.Collections.Generic;
using WinSCP;
using System.IO;

namespace FENRIZA.AppServices.FTP
{
    public static class FTPWrap
    {
        /// <summary>
        /// Secure selects SFTP and passes the SSH host key; otherwise plain FTP is used with no
        /// key. FtpSecureType must name a FtpSecure member exactly, or Enum.Parse throws. A TLS
        /// fingerprint is set only when one is given.
        /// </summary>
        public static SessionOptions GetSessionOptions(FTPSettings settings)
        {
            SessionOptions options = new SessionOptions
            {
                Protocol = settings.Secure ? Protocol.Sftp : Protocol.Ftp,
                HostName = settings.HostURL,
                UserName = settings.UserName,
                Password = settings.Password,
                SshHostKeyFingerprint = settings.Secure ? settings.SSHHostKey : null,
                TlsHostCertificateFingerprint = !string.IsNullOrEmpty(settings.FtpCertificate) ? settings.FtpCertificate : null,
                FtpMode = settings.Passive ? FtpMode.Passive : FtpMode.Active,
                FtpSecure = (FtpSecure)System.Enum.Parse(typeof(FtpSecure), settings.FtpSecureType),
                PortNumber = settings.PortNumber
            };

            // The null-conditional chain allows AdvancedConfig or its dictionary to be null. Each
            // entry is passed to WinSCP unchanged.
            if (settings.AdvancedConfig?.RawSettings?.Count > 0)
            {
                foreach (var setting in settings.AdvancedConfig.RawSettings.Keys)
                {
                    options.AddRawSettings(setting, settings.AdvancedConfig.RawSettings[setting]);
                }
            }

            return options;
        }

        /// <summary>
        /// Raw configuration is applied to the Session itself, before OpenNewSession calls Open.
        /// </summary>
        private static Session GetSession(FTPSettings settings)
        {
            Session session = new Session();

            if (settings.AdvancedConfig?.RawConfig?.Count > 0)
            {
                foreach (var setting in settings.AdvancedConfig.RawConfig.Keys)
                {
                    session.AddRawConfiguration(setting, settings.AdvancedConfig.RawConfig[setting]);
                }
            }

            return session;
        }

        private static Session OpenNewSession(FTPSettings settings)
        {
            Session session = GetSession(settings);
            session.Open(GetSessionOptions(settings));
            return session;
        }

        /// <summary>
        /// FileFilter must not be null. Each comma-separated filter is matched, case-sensitively
        /// and untrimmed, against the start or end of the name. With filters "a,.csv", "a.csv"
        /// matches both and is added twice. An empty filter string returns every entry except "..".
        /// </summary>
        public static List<string> ListDirectory(FTPSettings settings, string path)
        {
            List<string> retval = new List<string>();

            using (Session session = OpenNewSession(settings))
            {
                foreach (RemoteFileInfo fileInfo in session.ListDirectory(path).Files)
                {
                    if (fileInfo.Name != "..")
                    {
                        if (settings.FileFilter.Length > 0)
                        {
                            string[] filters = settings.FileFilter.Split(new char[] { ',' });

                            for (int i = 0; i < filters.Length; i++)
                            {
                                if (fileInfo.Name.StartsWith(filters[i]) || fileInfo.Name.EndsWith(filters[i]))
                                {
                                    retval.Add(fileInfo.Name);
                                }
                            }
                        }
                        else
                        {
                            retval.Add(fileInfo.Name);
                        }
                    }
                }
            }

            return retval;
        }

        public static FTPFile DownloadFile(FTPSettings settings, string file, bool useBytes = false)
        {
            FTPFile retvalfile = null;

            using (Session session = OpenNewSession(settings))
            {
                TransferOptions transferOptions = new TransferOptions { TransferMode = TransferMode.Binary };
                // GetTempFileName creates an empty file; it is deleted so the download can be
                // written to that path.
                string filepath = Path.GetTempFileName();
                File.Delete(filepath);
                session.GetFiles(file, filepath, false, transferOptions).Check();

                retvalfile = new FTPFile();

                // useBytes keeps the raw content. Otherwise the file is read as text, with
                // File.ReadAllText choosing the encoding from any byte-order mark and defaulting
                // to UTF-8.
                if (useBytes)
                {
                    retvalfile.Bytes = File.ReadAllBytes(filepath);
                }
                else
                {
                    retvalfile.Data = File.ReadAllText(filepath);
                }
                
                File.Delete(filepath);
            }

            return retvalfile;
        }

        public static List<FTPFile> Download(FTPSettings settings,
                                    string path,
                                    string matchPrefix = "",
                                    string checkEOF = "",
                                    string matchSuffix = "")
        {
            List<FTPFile> retval = new List<FTPFile>();

            using (Session session = OpenNewSession(settings))
            {             
                #region read files
                // A null or empty path means the root; file paths are then built as path + "/" +
                // name.
                if (string.IsNullOrEmpty(path))
                {
                    path = "/";
                }

                RemoteDirectoryInfo directoryInfo = session.ListDirectory(path);

                List<FTPFile> lstFiles = new List<FTPFile>();
                foreach (RemoteFileInfo fileInfo in directoryInfo.Files)
                {
                    // Names shorter than three characters, including "." and "..", are skipped, as
                    // are directories. The prefix and suffix checks ignore case.
                    if (fileInfo.Name.Length >= 3)
                    {
                        if (matchPrefix != string.Empty && !fileInfo.Name.ToLower().StartsWith(matchPrefix.ToLower())) continue;

                        if (matchSuffix != string.Empty && !fileInfo.Name.ToLower().EndsWith(matchSuffix.ToLower())) continue;

                        if (fileInfo.IsDirectory)
                            continue;
                        else
                        {
                            FTPFile ftpFile = new FTPFile();

                            ftpFile.FileNameandPath = path + "/" + fileInfo.Name;
                            ftpFile.FileName = fileInfo.Name;
                            lstFiles.Add(ftpFile);
                        }
                    }
                }
                #endregion           
           
                TransferOptions transferOptions = new TransferOptions();
                transferOptions.TransferMode = TransferMode.Binary;
                // One temporary path is reused for every file; it is deleted before each transfer
                // and once more at the end.
                string filepath = Path.GetTempFileName();

                // Every matching file is downloaded before the checkEOF filtering, so files later
                // dropped have still been transferred.
                foreach (FTPFile ftpFile in lstFiles)
                {
                    File.Delete(filepath); //winscp requirement
                    session.GetFiles(ftpFile.FileNameandPath, filepath, false, transferOptions).Check();
                    ftpFile.Data = File.ReadAllText(filepath);
                }

                // Example: checkEOF " EOF " becomes "EOF". A file whose content ends in "eof"
                // followed by a line break is kept, because the content is trimmed and both sides
                // are lowered.
                checkEOF = (checkEOF ?? "").Trim();

                foreach (FTPFile ftpfile in lstFiles)
                {
                    if (checkEOF != "")
                    {
                        if (!(ftpfile.Data ?? "").Trim().ToLower().EndsWith(checkEOF.ToLower()))
                        {
                            continue;
                        }
                        else
                        {
                            retval.Add(ftpfile);
                        }
                    }
                    else
                    {
                        retval.Add(ftpfile);
                    }
                }

                File.Delete(filepath);
            }

            return retval;
        }

        public static void Delete(FTPSettings settings, string file)
        {
            using (Session session = OpenNewSession(settings))
            {
                // Checking first makes deleting a missing file a no-op rather than an error.
                if (session.FileExists(file))
                {
                    session.RemoveFiles(file);
                }
            }
        }

        public static bool FileExists(FTPSettings settings, string file)
        {
            bool retval = false;

            using (Session session = OpenNewSession(settings))
            {
                retval = session.FileExists(file);
            }

            return retval;
        }

        public static void MoveFile(FTPSettings settings, string sourcePath, string destPath)
        {
            using (Session session = OpenNewSession(settings))
                session.MoveFile(sourcePath, destPath);
        }

        public static void CheckToCreateDirectory(FTPSettings settings, string remotePath)
        {
            // Only one trailing slash is removed, so "/in/archive/" becomes "/in/archive".
            if (remotePath.EndsWith("/"))
                remotePath = remotePath.Substring(0, remotePath.Length - 1); //chop off last '/'

            using (Session session = OpenNewSession(settings))
            {
                if (!session.FileExists(remotePath))
                {
                    session.CreateDirectory(remotePath);
                }
            }
        }

        public static void Upload(FTPSettings settings, string sourceFile, string destFile, bool overwriteDestination = true)
        {
            using (Session session = OpenNewSession(settings))
            {

                TransferOptions transferOptions = new TransferOptions();
                transferOptions.TransferMode = TransferMode.Binary;
                // With DisableTransferResume set, resume support is turned off for this upload.
                if (settings.DisableTransferResume)
                {
                    transferOptions.ResumeSupport.State = TransferResumeSupportState.Off;
                }

                //create folders, if needed
                int lastSlash = destFile.LastIndexOf('/');
                // Only the immediate parent folder is checked and created. Example:
                // "/out/batch/a.txt" has its last slash at index 10, giving "/out/batch". A file
                // directly under the root (slash at 0) or with no slash (-1) skips this step.
                if (lastSlash > 0 && lastSlash < destFile.Length)
                {
                    string folderpath = destFile.Substring(0, lastSlash);
                    folderpath = folderpath.TrimEnd(new char[] { '/' });
                    if (!session.FileExists(folderpath))
                    {
                        session.CreateDirectory(folderpath);
                    }
                }

                // The single | evaluates FileExists on every call. The upload runs when the
                // destination is missing or overwriteDestination is true.
                if (!session.FileExists(destFile) | overwriteDestination)
                {
                    TransferOperationResult transferResult = session.PutFiles(sourceFile, destFile, false, transferOptions);
                    // Check throws if any transfer failed, so the success lines below are printed
                    // only when every transfer succeeded.
                    transferResult.Check();

                    // Print results
                    foreach (TransferEventArgs transfer in transferResult.Transfers)
                    {
                        Console.WriteLine("Upload of {0} succeeded", transfer.FileName);
                    }
                }
            }
        }
    }
}

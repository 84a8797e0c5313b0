// Stand-in for WinSCP's Session (WinSCP .NET assembly), written from the callers in 024_FENRIZAAppServices and
// 050_CitationDataReader. Only the members they call. WinSCP drives winscp.exe; this stand-in does the same jobs
// in-process: FTP/FTPS through FluentFTP, SFTP through SSH.NET (Remote.cs).
using System;
using System.Collections.Generic;
using System.IO;

namespace WinSCP
{
    public sealed class Session : IDisposable
    {
        private readonly Dictionary<string, string> _rawConfiguration = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
        private IRemote _remote;

        /// <summary>WinSCP application configuration given by name. The stand-in has no such configuration:
        /// Open refuses a session that was given any.</summary>
        public void AddRawConfiguration(string setting, string value)
        {
            if (_remote != null)
                throw new InvalidOperationException("Raw configuration cannot be added after the session was opened.");
            if (string.IsNullOrEmpty(setting))
                throw new ArgumentNullException(nameof(setting));
            _rawConfiguration[setting] = value;
        }

        public void Open(SessionOptions sessionOptions)
        {
            if (sessionOptions == null)
                throw new ArgumentNullException(nameof(sessionOptions));
            if (_remote != null)
                throw new InvalidOperationException("Session is already opened.");
            foreach (string name in _rawConfiguration.Keys)
                throw new NotSupportedException("Raw configuration \"" + name + "\" is not supported by the WinSCP stand-in.");
            sessionOptions.Validate();

            IRemote remote = sessionOptions.Protocol == Protocol.Sftp
                ? new SftpRemote(sessionOptions)
                : new FtpRemote(sessionOptions);
            try
            {
                remote.Connect();
            }
            catch (Exception ex)
            {
                remote.Dispose();
                throw new SessionRemoteException("Connection to " + sessionOptions.HostName + " failed: " + ex.Message, ex);
            }
            _remote = remote;
        }

        private IRemote Remote
        {
            get
            {
                if (_remote == null)
                    throw new InvalidOperationException("Session is not opened.");
                return _remote;
            }
        }

        public RemoteDirectoryInfo ListDirectory(string path)
        {
            return new RemoteDirectoryInfo(Remote.List(path).AsReadOnly());
        }

        public bool FileExists(string path)
        {
            return Remote.Exists(path);
        }

        /// <summary>Downloads one remote file. A local path that ends with a separator or names an existing
        /// folder takes the remote file name. Failures are collected in the result (see Check).</summary>
        public TransferOperationResult GetFiles(string remotePath, string localPath, bool remove = false, TransferOptions options = null)
        {
            IRemote remote = Remote;
            options = options ?? new TransferOptions();
            TransferOperationResult result = new TransferOperationResult();
            string target = localPath;
            if (localPath.EndsWith("/") || localPath.EndsWith("\\") || Directory.Exists(localPath))
                target = Path.Combine(localPath, RemoteName(remotePath));
            try
            {
                if (!remote.Exists(remotePath) || remote.IsDirectory(remotePath))
                    throw new FileNotFoundException("Remote file " + remotePath + " does not exist.");
                // a resumable download goes to a .filepart file first, renamed when complete
                bool partial = options.ResumeSupport.State != TransferResumeSupportState.Off
                    && (options.ResumeSupport.State == TransferResumeSupportState.On || remote.Length(remotePath) >= TransferResumeSupport.SmartThreshold);
                string receiving = partial ? target + ".filepart" : target;
                remote.Download(remotePath, receiving, options.TransferMode == TransferMode.Ascii);
                if (partial)
                {
                    if (File.Exists(target))
                        File.Delete(target);
                    File.Move(receiving, target);
                }
                if (remove)
                    remote.DeleteFile(remotePath);
                result.AddTransfer(new TransferEventArgs(remotePath, target));
            }
            catch (Exception ex)
            {
                result.AddFailure(ex);
            }
            return result;
        }

        /// <summary>Uploads one local file. A remote path that ends with '/' takes the local file name.
        /// Failures are collected in the result (see Check).</summary>
        public TransferOperationResult PutFiles(string localPath, string remotePath, bool remove = false, TransferOptions options = null)
        {
            IRemote remote = Remote;
            options = options ?? new TransferOptions();
            TransferOperationResult result = new TransferOperationResult();
            string target = remotePath.EndsWith("/") ? remotePath + Path.GetFileName(localPath) : remotePath;
            try
            {
                if (!File.Exists(localPath))
                    throw new FileNotFoundException("File or folder " + localPath + " does not exist.", localPath);
                remote.Upload(localPath, target, options.TransferMode == TransferMode.Ascii,
                    options.ResumeSupport.AppliesTo(new FileInfo(localPath).Length));
                if (remove)
                    File.Delete(localPath);
                result.AddTransfer(new TransferEventArgs(localPath, target));
            }
            catch (Exception ex)
            {
                result.AddFailure(ex);
            }
            return result;
        }

        /// <summary>Removes a file, or a folder with all it holds.</summary>
        public void RemoveFiles(string path)
        {
            IRemote remote = Remote;
            if (remote.IsDirectory(path))
                remote.DeleteDirectory(path);
            else
                remote.DeleteFile(path);
        }

        /// <summary>Renames or moves a remote file; a target ending with '/' is a folder that keeps the name.</summary>
        public void MoveFile(string sourcePath, string targetPath)
        {
            string target = targetPath.EndsWith("/") ? targetPath + RemoteName(sourcePath) : targetPath;
            Remote.Rename(sourcePath, target);
        }

        public void CreateDirectory(string path)
        {
            Remote.MakeDirectory(path);
        }

        public void Dispose()
        {
            if (_remote != null)
            {
                _remote.Dispose();
                _remote = null;
            }
        }

        private static string RemoteName(string remotePath)
        {
            string trimmed = remotePath.TrimEnd('/');
            int slash = trimmed.LastIndexOf('/');
            return slash >= 0 ? trimmed.Substring(slash + 1) : trimmed;
        }
    }
}

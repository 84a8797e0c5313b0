// Stand-in for WinSCP's RemoteDirectoryInfo and RemoteFileInfo, written from the callers in 024 and 050.
using System.Collections.Generic;

namespace WinSCP
{
    public sealed class RemoteFileInfo
    {
        internal RemoteFileInfo(string name, bool isDirectory)
        {
            Name = name;
            IsDirectory = isDirectory;
        }

        public string Name { get; private set; }
        public bool IsDirectory { get; private set; }
    }

    public sealed class RemoteDirectoryInfo
    {
        internal RemoteDirectoryInfo(IList<RemoteFileInfo> files)
        {
            Files = files;
        }

        /// <summary>The entries of the directory, without "." and "..".</summary>
        public IList<RemoteFileInfo> Files { get; private set; }
    }
}

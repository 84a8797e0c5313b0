using System.IO;
using ImageMagick;

namespace FENRIZA.Shared.ImageManipulation
{
    /// <summary>
    /// The cache-directory settings that ImageHelper.InitializeNetStandard makes. Magick.NET 15 (the served
    /// version) no longer has its MagickAnyCPU class: its native library comes from the program's own
    /// folder, so the directory given here becomes ImageMagick's folder for temporary files.
    /// </summary>
    internal static class MagickAnyCPU
    {
        private static string _cacheDirectory = Path.GetTempPath();

        public static string CacheDirectory
        {
            get { return _cacheDirectory; }
            set
            {
                if (!Directory.Exists(value))
                    Directory.CreateDirectory(value);
                MagickNET.SetTempDirectory(value);
                _cacheDirectory = value;
            }
        }

        /// <summary>False: the cache folder belongs to this program alone.</summary>
        public static bool HasSharedCacheDirectory { get; set; }
    }
}

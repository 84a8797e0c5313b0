using System;
using System.Drawing;
using System.IO;
using System.Runtime.InteropServices;

namespace FENRIZA.Shared.ImageManipulation
{
    /// <summary>
    /// Lets Magick.NET's native library live beside libgdiplus in one Mono process on Linux. The Linux build of
    /// Magick.Native carries its own GLib, cairo and Fontconfig: loaded the usual way it either aborts (GLib types
    /// registered twice, when GDI+ came first) or takes over GDI+'s calls (when it came first). So GDI+ is started
    /// first, and the native library is then opened with RTLD_DEEPBIND, which makes it use its own copies.
    /// </summary>
    internal static class MagickNativeLoader
    {
        private const int RTLD_NOW = 2;
        private const int RTLD_DEEPBIND = 8;
        private static readonly object _lock = new object();
        private static bool _done;

        [DllImport("libdl.so.2")]
        private static extern IntPtr dlopen(string fileName, int flags);

        internal static bool Load()
        {
            lock (_lock)
            {
                if (_done) return true;
                _done = true;
                if (Environment.OSVersion.Platform != PlatformID.Unix || Directory.Exists("/System/Library"))
                    return true;
                try
                {
                    // GDI+ first, with the calls ImageHelper's callers make bound to the system libraries.
                    using (Bitmap bitmap = new Bitmap(8, 8))
                    using (Graphics g = Graphics.FromImage(bitmap))
                    using (Font font = new Font(FontFamily.GenericSansSerif, 8))
                    {
                        g.Clear(Color.White);
                        g.DrawString("x", font, Brushes.Black, 0, 0);
                        using (MemoryStream ms = new MemoryStream())
                            bitmap.Save(ms, System.Drawing.Imaging.ImageFormat.Png);
                    }
                }
                catch (Exception)
                {
                    // No GDI+ here: nothing to keep apart.
                }

                string name = "libMagick.Native-Q8-" + (RuntimeInformation.ProcessArchitecture == Architecture.Arm64 ? "arm64" : "x64") + ".dll.so";
                foreach (string dir in new[] { AppDomain.CurrentDomain.BaseDirectory, AppDomain.CurrentDomain.RelativeSearchPath, Path.GetDirectoryName(typeof(ImageMagick.MagickImage).Assembly.Location) })
                {
                    if (string.IsNullOrEmpty(dir)) continue;
                    string path = Path.Combine(dir, name);
                    if (File.Exists(path))
                        return dlopen(path, RTLD_NOW | RTLD_DEEPBIND) != IntPtr.Zero;
                }
                return false;
            }
        }
    }
}

using System;
using System.IO;
using System.Runtime.CompilerServices;

namespace System.Runtime.CompilerServices
{
    [AttributeUsage(AttributeTargets.Method, Inherited = false)]
    internal sealed class ModuleInitializerAttribute : Attribute { }
}

namespace FENRIZA.Shared.Tests
{
    /// <summary>
    /// Magick.NET's Linux native library carries its own GLib and Fontconfig. Loaded after libgdiplus (System.Drawing)
    /// it aborts the process (GLib type registration), so this test assembly loads it first, and points Fontconfig at
    /// the system's configuration so that GDI+ still finds its fonts afterwards.
    /// </summary>
    internal static class MagickFirst
    {
        [ModuleInitializer]
        internal static void Initialize()
        {
            if (Environment.OSVersion.Platform != PlatformID.Unix)
                return;
            if (string.IsNullOrEmpty(Environment.GetEnvironmentVariable("FONTCONFIG_FILE")) && File.Exists("/etc/fonts/fonts.conf"))
                Environment.SetEnvironmentVariable("FONTCONFIG_FILE", "/etc/fonts/fonts.conf");
            ImageMagick.MagickNET.Initialize();
        }
    }
}

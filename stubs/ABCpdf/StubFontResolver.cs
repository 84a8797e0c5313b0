// Stand-in for ABCpdf (not served): lets PDFsharp find this machine's TrueType fonts for the text the stand-in writes.
using System;
using System.Collections.Generic;
using System.IO;
using PdfSharp.Fonts;

namespace WebSupergoo.ABCpdf11
{
    internal class StubFontResolver : IFontResolver
    {
        private static readonly object _lock = new object();
        private readonly Dictionary<string, string> _files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        internal static void Install()
        {
            lock (_lock)
            {
                if (GlobalFontSettings.FontResolver == null)
                    GlobalFontSettings.FontResolver = new StubFontResolver();
            }
        }

        private StubFontResolver()
        {
            foreach (string dir in new[] { Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts" })
            {
                if (string.IsNullOrEmpty(dir) || !Directory.Exists(dir)) continue;
                foreach (string file in Directory.GetFiles(dir, "*.ttf", SearchOption.AllDirectories))
                {
                    string name = Path.GetFileNameWithoutExtension(file);
                    if (!_files.ContainsKey(name)) _files[name] = file;
                }
            }
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
        {
            string family = (familyName ?? string.Empty).Replace(" ", "");
            foreach (string candidate in new[] { family + (isBold ? "-Bold" : ""), family, "DejaVuSans" + (isBold ? "-Bold" : ""), "DejaVuSans", "LiberationSans-Regular", "arial" })
                if (_files.ContainsKey(candidate))
                    return new FontResolverInfo(candidate);
            foreach (string any in _files.Keys)
                return new FontResolverInfo(any);
            throw new InvalidOperationException("No TrueType font was found on this machine for PDF text.");
        }

        public byte[] GetFont(string faceName)
        {
            return File.ReadAllBytes(_files[faceName]);
        }
    }
}

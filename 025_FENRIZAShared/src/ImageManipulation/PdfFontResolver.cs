/*
 * Supplies PDFsharp's process-wide font resolver from the .ttf files found under a fixed list of
 * font folders. Install sets it up once. The constructor builds a case-insensitive map from each
 * file name (without extension) to its path. ResolveTypeface picks a key from that map as the face
 * name, and PDFsharp later passes that face name back to GetFont to get the file's bytes.
 */
using System;
using System.Collections.Generic;
using System.IO;
using PdfSharp.Fonts;

namespace FENRIZA.Shared.ImageManipulation
{
    /// <summary>
    /// Gives PDFsharp the TrueType fonts of this machine (Windows fonts folder, or /usr/share/fonts and friends). A
    /// family not found falls back to DejaVu Sans / Liberation Sans / Arial, whichever exists.
    /// </summary>
    internal class PdfFontResolver : IFontResolver
    {
        private static readonly object _lock = new object();
        private static bool _installed;
        private readonly Dictionary<string, string> _files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        internal static void Install()
        {
            // The lock and flag make repeated or concurrent calls do the work once. A resolver
            // already set elsewhere is kept, not replaced.
            lock (_lock)
            {
                if (_installed) return;
                if (GlobalFontSettings.FontResolver == null)
                    GlobalFontSettings.FontResolver = new PdfFontResolver();
                _installed = true;
            }
        }

        private PdfFontResolver()
        {
            List<string> dirs = new List<string>
            {
                Environment.GetFolderPath(Environment.SpecialFolder.Fonts),
                "/usr/share/fonts", "/usr/local/share/fonts",
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts")
            };
            foreach (string dir in dirs)
            {
                // Empty paths, which GetFolderPath returns for a folder the system lacks, are
                // skipped, as are absent folders; subfolders are searched too.
                if (string.IsNullOrEmpty(dir) || !Directory.Exists(dir)) continue;
                foreach (string file in Directory.GetFiles(dir, "*.ttf", SearchOption.AllDirectories))
                {
                    string name = Path.GetFileNameWithoutExtension(file);
                    // The first file seen for a name wins, so folders earlier in the list take
                    // precedence over later ones.
                    if (!_files.ContainsKey(name)) _files[name] = file;
                }
            }
        }

        public FontResolverInfo ResolveTypeface(string familyName, bool isBold, bool isItalic)
        {
            // Example: "Arial" bold tries "Arial-Bold", then "Arialbd" (which matches arialbd.ttf,
            // since lookups ignore case), then "Arial", before the fallback fonts.
            string family = (familyName ?? string.Empty).Replace(" ", "");
            string suffix = isBold && isItalic ? "-BoldItalic" : isBold ? "-Bold" : isItalic ? "-Italic" : "";
            string[] candidates =
            {
                family + suffix, family + (isBold ? "bd" : ""), family,
                "DejaVuSans" + (isBold ? "-Bold" : ""), "DejaVuSans", "LiberationSans-Regular", "arial", "Arial"
            };
            foreach (string candidate in candidates)
            {
                if (_files.ContainsKey(candidate))
                    return new FontResolverInfo(candidate);
            }
            // With no candidate present, whichever font the map yields first is used.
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

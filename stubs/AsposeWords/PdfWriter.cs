// Stand-in for Aspose.Words (not served): prints the document to PDF through PDFsharp 6.2.4: the text of each
// paragraph wrapped on Letter pages (see PageLayout), table cells in reading order, and the pictures the
// document holds (inline under their paragraph, floating ones at their page position).
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml.Linq;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace Aspose.Words
{
    internal static class PdfWriter
    {
        private static readonly XNamespace Wp = "http://schemas.openxmlformats.org/drawingml/2006/wordprocessingDrawing";
        private static readonly XNamespace A = "http://schemas.openxmlformats.org/drawingml/2006/main";
        private static readonly XNamespace Rel = "http://schemas.openxmlformats.org/officeDocument/2006/relationships";

        /// <summary>
        /// The options are not read here. Text is drawn in one regular font and size on fixed
        /// Letter pages, with no formatting, table borders or page setup taken from the document.
        /// Aspose.Words lays pages out from the document's sections, styles and fonts, and honours
        /// the PDF options.
        /// </summary>
        public static void Write(Document doc, Stream output, Saving.PdfSaveOptions options)
        {
            FontResolver.Install();
            var pdf = new PdfDocument();
            var font = new XFont("DejaVuSans", PageLayout.FontSize);
            var layout = PageLayout.Paginate(doc.BodyElement);
            int pages = Math.Max(1, layout.Count == 0 ? 1 : layout.Max(x => x.page + (x.line + x.lines.Count) / PageLayout.LinesPerPage));
            var gfx = new List<XGraphics>();
            for (int i = 0; i < pages; i++)
            {
                var page = pdf.AddPage();
                page.Width = XUnit.FromPoint(PageLayout.PageWidth);
                page.Height = XUnit.FromPoint(PageLayout.PageHeight);
                gfx.Add(XGraphics.FromPdfPage(page));
            }
            foreach (var (p, pageNo, line, lines) in layout)
            {
                int pg = pageNo - 1, ln = line;
                foreach (var text in lines)
                {
                    if (ln >= PageLayout.LinesPerPage) { pg++; ln = 0; }
                    if (pg >= gfx.Count) break;
                    if (text.Length > 0)
                        gfx[pg].DrawString(text, font, XBrushes.Black, new XPoint(PageLayout.Margin, PageLayout.Margin + ln * PageLayout.LineHeight + PageLayout.FontSize));
                    ln++;
                }
                foreach (var drawing in p.Descendants(W.Drawing))
                    DrawPicture(doc, drawing, gfx[Math.Min(pageNo - 1, gfx.Count - 1)], PageLayout.Margin + line * PageLayout.LineHeight);
            }
            foreach (var g in gfx) g.Dispose();
            pdf.Save(output, false);
        }

        private static void DrawPicture(Document doc, XElement drawing, XGraphics g, double paragraphTop)
        {
            var blip = drawing.Descendants(A + "blip").FirstOrDefault();
            string rid = (string)blip?.Attribute(Rel + "embed");
            var path = rid == null ? null : doc.RelationshipTarget(rid);
            var bytes = path == null ? null : doc.ReadPart(path);
            if (bytes == null) return;
            var extent = drawing.Descendants(Wp + "extent").FirstOrDefault();
            double w = (long?)extent?.Attribute("cx") / 12700.0 ?? 72, h = (long?)extent?.Attribute("cy") / 12700.0 ?? 36;
            double x = PageLayout.Margin, y = paragraphTop;
            var anchor = drawing.Element(Wp + "anchor");
            if (anchor != null)
            {
                double px = (long?)anchor.Element(Wp + "positionH")?.Element(Wp + "posOffset") is long lx ? lx / 12700.0 : 0;
                double py = (long?)anchor.Element(Wp + "positionV")?.Element(Wp + "posOffset") is long ly ? ly / 12700.0 : 0;
                bool pageH = (string)anchor.Element(Wp + "positionH")?.Attribute("relativeFrom") == "page";
                bool pageV = (string)anchor.Element(Wp + "positionV")?.Attribute("relativeFrom") == "page";
                x = pageH ? px : PageLayout.Margin + px;
                y = pageV ? py : paragraphTop + py;
            }
            using (var ms = new MemoryStream(bytes))
            using (var img = XImage.FromStream(ms))
                g.DrawImage(img, x, y, w, h);
        }

        private class FontResolver : IFontResolver
        {
            private static readonly object Lock = new object();
            private readonly Dictionary<string, string> _files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

            public static void Install()
            {
                lock (Lock)
                {
                    if (GlobalFontSettings.FontResolver == null)
                        GlobalFontSettings.FontResolver = new FontResolver();
                }
            }

            private FontResolver()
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
                foreach (string candidate in new[] { (familyName ?? "").Replace(" ", ""), "DejaVuSans", "LiberationSans-Regular", "arial" })
                    if (_files.ContainsKey(candidate)) return new FontResolverInfo(candidate);
                foreach (string any in _files.Keys) return new FontResolverInfo(any);
                throw new InvalidOperationException("No TrueType font was found on this machine for PDF text.");
            }

            public byte[] GetFont(string faceName) => File.ReadAllBytes(_files[faceName]);
        }
    }
}

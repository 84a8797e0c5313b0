// Stand-in helper of the Crystal Reports stand-in: lays a report's data out as lines and writes them as PDF (PDFsharp
// 6.2.4), HTML, or to the printer (System.Drawing.Printing).
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Drawing.Printing;
using System.Globalization;
using System.IO;
using System.Net;
using System.Text;
using PdfSharp.Drawing;
using PdfSharp.Fonts;
using PdfSharp.Pdf;

namespace CrystalDecisions.CrystalReports.Engine
{
    internal static class ReportWriter
    {
        internal enum LineKind { Title, Heading, Text, Gap }

        internal struct Line
        {
            public LineKind Kind;
            public string Text;
            public Line(LineKind kind, string text) { Kind = kind; Text = text; }
        }

        /// <summary>The report as lines: its title, formula fields with text, its rows, then its subreports.</summary>
        internal static List<Line> Layout(ReportDocument report)
        {
            List<Line> lines = new List<Line>();
            Add(lines, report, LineKind.Title);
            return lines;
        }

        private static void Add(List<Line> lines, ReportDocument report, LineKind titleKind)
        {
            lines.Add(new Line(titleKind, report.Name ?? string.Empty));
            foreach (FormulaFieldDefinition f in report.DataDefinition.FormulaFields)
            {
                if (!string.IsNullOrEmpty(f.Text))
                    lines.Add(new Line(LineKind.Text, f.Name + ": " + f.Text.Trim('"')));
            }
            DataTable data = report.Data;
            if (data != null)
            {
                foreach (DataRow row in data.Rows)
                {
                    lines.Add(new Line(LineKind.Gap, string.Empty));
                    foreach (DataColumn column in data.Columns)
                        lines.Add(new Line(LineKind.Text, column.ColumnName + ": " + Format(row[column])));
                }
            }
            if (report.HasSubreports)
            {
                foreach (ReportDocument sub in report.Subreports.Items)
                {
                    lines.Add(new Line(LineKind.Gap, string.Empty));
                    Add(lines, sub, LineKind.Heading);
                }
            }
        }

        private static string Format(object value)
        {
            if (value == null || value == DBNull.Value) return string.Empty;
            byte[] bytes = value as byte[];
            if (bytes != null) return "(" + bytes.Length.ToString(CultureInfo.InvariantCulture) + " bytes)";
            return Convert.ToString(value, CultureInfo.CurrentCulture);
        }

        internal static Stream ToPdf(ReportDocument report)
        {
            PdfFonts.Install();
            // Every PDF here is set in DejaVu Sans, or in whatever face PdfFonts falls back to, at
            // three fixed sizes. Crystal Reports instead draws each field in the font that the
            // .rpt design gives it.
            XFont title = new XFont("DejaVu Sans", 14, XFontStyleEx.Bold);
            XFont heading = new XFont("DejaVu Sans", 12, XFontStyleEx.Bold);
            XFont text = new XFont("DejaVu Sans", 10, XFontStyleEx.Regular);
            const double margin = 50;

            using (PdfDocument pdf = new PdfDocument())
            {
                pdf.Info.Title = report.Name ?? string.Empty;
                PdfPage page = null;
                XGraphics gfx = null;
                double y = 0, bottom = 0, width = 0;
                foreach (Line line in Layout(report))
                {
                    XFont font = line.Kind == LineKind.Title ? title : line.Kind == LineKind.Heading ? heading : text;
                    double height = font.GetHeight() * 1.2;
                    List<string> parts = gfx == null ? new List<string> { line.Text } : Wrap(gfx, line.Text, font, width);
                    foreach (string part in parts)
                    {
                        if (gfx == null || y + height > bottom)
                        {
                            if (gfx != null) gfx.Dispose();
                            page = pdf.AddPage();
                            gfx = XGraphics.FromPdfPage(page);
                            y = margin;
                            bottom = page.Height.Point - margin;
                            width = page.Width.Point - 2 * margin;
                        }
                        if (line.Kind != LineKind.Gap)
                            gfx.DrawString(part, font, XBrushes.Black, new XPoint(margin, y + font.GetHeight()));
                        y += line.Kind == LineKind.Gap ? height / 2 : height;
                    }
                }
                if (gfx != null) gfx.Dispose();
                MemoryStream ms = new MemoryStream();
                pdf.Save(ms, false);
                ms.Position = 0;
                return ms;
            }
        }

        private static List<string> Wrap(XGraphics gfx, string textLine, XFont font, double width)
        {
            List<string> result = new List<string>();
            string rest = textLine ?? string.Empty;
            while (rest.Length > 0 && gfx.MeasureString(rest, font).Width > width)
            {
                int cut = rest.Length - 1;
                while (cut > 1 && gfx.MeasureString(rest.Substring(0, cut), font).Width > width) cut--;
                int space = rest.LastIndexOf(' ', cut - 1, cut - 1);
                if (space > 0) cut = space + 1;
                result.Add(rest.Substring(0, cut).TrimEnd());
                rest = rest.Substring(cut);
            }
            result.Add(rest);
            return result;
        }

        internal static Stream ToHtml(ReportDocument report)
        {
            StringBuilder sb = new StringBuilder();
            sb.Append("<html><head><title>").Append(WebUtility.HtmlEncode(report.Name ?? string.Empty)).AppendLine("</title></head><body>");
            foreach (Line line in Layout(report))
            {
                string t = WebUtility.HtmlEncode(line.Text);
                switch (line.Kind)
                {
                    case LineKind.Title: sb.Append("<h1>").Append(t).AppendLine("</h1>"); break;
                    case LineKind.Heading: sb.Append("<h2>").Append(t).AppendLine("</h2>"); break;
                    case LineKind.Gap: sb.AppendLine("<hr/>"); break;
                    default: sb.Append("<div>").Append(t).AppendLine("</div>"); break;
                }
            }
            sb.AppendLine("</body></html>");
            MemoryStream ms = new MemoryStream(Encoding.UTF8.GetBytes(sb.ToString()));
            ms.Position = 0;
            return ms;
        }

        internal static void Print(ReportDocument report, int nCopies, bool collated, int startPageN, int endPageN)
        {
            List<Line> lines = Layout(report);
            int next = 0;
            using (PrintDocument doc = new PrintDocument())
            using (Font title = new Font(FontFamily.GenericSansSerif, 14, FontStyle.Bold))
            using (Font heading = new Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold))
            using (Font text = new Font(FontFamily.GenericSansSerif, 10))
            {
                doc.DocumentName = report.Name ?? string.Empty;
                doc.PrinterSettings.Copies = (short)Math.Max(1, nCopies);
                doc.PrinterSettings.Collate = collated;
                // The range is only set on PrinterSettings. System.Drawing's PrintDocument does
                // not skip pages by FromPage and ToPage, and the PrintPage handler below draws
                // every page from the first line on. So pages outside the range still print here,
                // unlike Crystal Reports' PrintToPrinter, which prints only pages startPageN to
                // endPageN.
                if (startPageN > 0)
                {
                    doc.PrinterSettings.PrintRange = PrintRange.SomePages;
                    doc.PrinterSettings.FromPage = startPageN;
                    doc.PrinterSettings.ToPage = endPageN > 0 ? endPageN : int.MaxValue;
                }
                doc.BeginPrint += (s, e) => next = 0;
                doc.PrintPage += (s, e) =>
                {
                    float y = e.MarginBounds.Top;
                    while (next < lines.Count)
                    {
                        Line line = lines[next];
                        Font font = line.Kind == LineKind.Title ? title : line.Kind == LineKind.Heading ? heading : text;
                        float height = font.GetHeight(e.Graphics) * (line.Kind == LineKind.Gap ? 0.5f : 1f);
                        if (y + height > e.MarginBounds.Bottom && y > e.MarginBounds.Top) break;
                        if (line.Kind != LineKind.Gap)
                            e.Graphics.DrawString(line.Text, font, Brushes.Black, e.MarginBounds.Left, y);
                        y += height;
                        next++;
                    }
                    e.HasMorePages = next < lines.Count;
                };
                doc.Print();
            }
        }
    }

    /// <summary>Gives PDFsharp this machine's TrueType fonts (Windows fonts folder or /usr/share/fonts); a family not
    /// found falls back to DejaVu Sans, Liberation Sans or Arial.</summary>
    internal class PdfFonts : IFontResolver
    {
        private static readonly object Sync = new object();
        private readonly Dictionary<string, string> _files = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);

        internal static void Install()
        {
            lock (Sync)
            {
                if (GlobalFontSettings.FontResolver == null)
                    GlobalFontSettings.FontResolver = new PdfFonts();
            }
        }

        private PdfFonts()
        {
            string[] dirs =
            {
                Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts",
                Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".fonts")
            };
            foreach (string dir in dirs)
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
            string[] candidates =
            {
                family + (isBold ? "-Bold" : ""), family, "DejaVuSans" + (isBold ? "-Bold" : ""), "DejaVuSans",
                "LiberationSans-" + (isBold ? "Bold" : "Regular"), "arial" + (isBold ? "bd" : ""), "arial"
            };
            foreach (string candidate in candidates)
            {
                if (_files.ContainsKey(candidate)) return new FontResolverInfo(candidate);
            }
            foreach (string any in _files.Keys)
                return new FontResolverInfo(any);
            throw new InvalidOperationException("No TrueType font was found on this machine for the report's PDF.");
        }

        public byte[] GetFont(string faceName)
        {
            return File.ReadAllBytes(_files[faceName]);
        }
    }
}

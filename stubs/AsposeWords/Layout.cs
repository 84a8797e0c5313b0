// Stand-in for Aspose.Words (not served): page layout of the document as this stand-in prints it (see
// PdfWriter), so LayoutCollector's page numbers match the pages of the PDF it writes.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Xml.Linq;

namespace Aspose.Words
{
    internal static class PageLayout
    {
        public const double PageWidth = 612, PageHeight = 792, Margin = 72, FontSize = 11, LineHeight = 14;
        public const int CharsPerLine = 90;

        public static int LinesPerPage => (int)((PageHeight - 2 * Margin) / LineHeight);

        /// <summary>
        /// The printed lines of a paragraph: its text wrapped at CharsPerLine, line breaks kept; at least one line.
        /// </summary>
        public static List<string> Lines(XElement paragraph)
        {
            string text = Range.ParagraphText(paragraph, out _);
            var lines = new List<string>();
            foreach (var part in text.Split('\v'))
            {
                string rest = part.Replace('\t', ' ');
                if (rest.Length == 0) { lines.Add(""); continue; }
                while (rest.Length > CharsPerLine)
                {
                    int cut = rest.LastIndexOf(' ', CharsPerLine);
                    if (cut <= 0) cut = CharsPerLine;
                    lines.Add(rest.Substring(0, cut));
                    rest = rest.Substring(cut).TrimStart(' ');
                }
                lines.Add(rest);
            }
            return lines;
        }

        /// <summary>
        /// Every paragraph of the body in reading order (table cells row by row) with the page (1-based) and line
        /// on that page where it starts.
        /// </summary>
        public static List<(XElement paragraph, int page, int line, List<string> lines)> Paginate(XElement body)
        {
            var result = new List<(XElement, int, int, List<string>)>();
            int page = 1, line = 0, perPage = LinesPerPage;
            foreach (var p in body.Descendants(W.P))
            {
                var lines = Lines(p);
                int extra = p.Descendants(W.Drawing).Count() * 4;
                if (line > 0 && line + Math.Min(lines.Count + extra, perPage) > perPage) { page++; line = 0; }
                result.Add((p, page, line, lines));
                line += lines.Count + extra;
                while (line >= perPage) { page++; line -= perPage; }
            }
            return result;
        }
    }
}

namespace Aspose.Words.Layout
{
    public class LayoutCollector
    {
        private readonly Document _doc;
        private List<(XElement paragraph, int page, int line, List<string> lines)> _pages;

        public LayoutCollector(Document doc)
        {
            _doc = doc;
        }

        /// <summary>
        /// The 1-based page on which the node starts in the printed document.
        /// </summary>
        public int GetStartPageIndex(Node node)
        {
            if (_pages == null) _pages = PageLayout.Paginate(_doc.BodyElement);
            var p = node.Element.Name == W.P ? node.Element : node.Element.AncestorsAndSelf(W.P).FirstOrDefault() ?? node.Element.Descendants(W.P).FirstOrDefault();
            var hit = _pages.FirstOrDefault(x => ReferenceEquals(x.paragraph, p));
            return hit.paragraph == null ? 0 : hit.page;
        }

        public int GetEndPageIndex(Node node)
        {
            int start = GetStartPageIndex(node);
            var hit = _pages.FirstOrDefault(x => ReferenceEquals(x.paragraph, node.Element));
            if (hit.paragraph == null) return start;
            int lines = hit.line + hit.lines.Count;
            return start + (lines - 1) / PageLayout.LinesPerPage;
        }
    }
}

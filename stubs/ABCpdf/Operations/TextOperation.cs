// Stand-in for WebSupergoo.ABCpdf11.Operations.TextOperation (ABCpdf is not served): reads the text of chosen pages
// with where it sits. It follows the page content (text and graphics matrices, Tj/TJ/'/"), so text in simple
// (one byte a character) fonts is found; glyphs of two-byte (CID) fonts come out as their codes.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Text;
using PdfSharp.Pdf;
using PdfSharp.Pdf.Content;
using PdfSharp.Pdf.Content.Objects;

namespace WebSupergoo.ABCpdf11.Operations
{
    public class TextOperation
    {
        private readonly Doc _doc;
        private List<TextFragment> _fragments;
        private List<int> _starts;
        private string _text;

        public TextOperation(Doc doc)
        {
            _doc = doc;
            PageContents = new PageContentsList(this);
        }

        public PageContentsList PageContents { get; private set; }

        public class PageContentsList
        {
            private readonly TextOperation _owner;
            internal readonly List<int> Pages = new List<int>();

            internal PageContentsList(TextOperation owner)
            {
                _owner = owner;
            }

            /// <summary>Adds the pages (numbers from 1) whose text is read; none given means every page.</summary>
            public void AddPages(params int[] pages)
            {
                if (pages == null || pages.Length == 0)
                    pages = Enumerable.Range(1, _owner._doc.PageCount).ToArray();
                Pages.AddRange(pages);
                _owner._text = null;
            }
        }

        /// <summary>The text of the pages, a line break where the text moves to another line.</summary>
        public string GetText()
        {
            Extract();
            return _text;
        }

        /// <summary>The pieces of text, with their rectangles, that hold the characters [start, start + length) of GetText().</summary>
        public IList<TextFragment> Select(int start, int length)
        {
            Extract();
            List<TextFragment> result = new List<TextFragment>();
            int end = start + length;
            for (int i = 0; i < _fragments.Count; i++)
            {
                TextFragment f = _fragments[i];
                int fStart = _starts[i], fEnd = fStart + f.Text.Length;
                int from = Math.Max(start, fStart), to = Math.Min(end, fEnd);
                if (from >= to) continue;
                // The fragment's width is split evenly over its characters. A selection inside a
                // fragment therefore gets a proportional slice, not the true place of its glyphs
                // as in ABCpdf.
                double charWidth = f.Text.Length == 0 ? 0 : f.Rect.Width / f.Text.Length;
                result.Add(new TextFragment
                {
                    Text = f.Text.Substring(from - fStart, to - from),
                    PageNumber = f.PageNumber,
                    Rect = new XRect(f.Rect.Left + (from - fStart) * charWidth, f.Rect.Bottom, (to - from) * charWidth, f.Rect.Height)
                });
            }
            return result;
        }

        private void Extract()
        {
            if (_text != null) return;
            _fragments = new List<TextFragment>();
            _starts = new List<int>();
            StringBuilder sb = new StringBuilder();
            double? lastY = null;
            foreach (int pageNumber in PageContents.Pages)
            {
                if (pageNumber < 1 || pageNumber > _doc.PageCount) continue;
                PdfPage page = _doc.Pdf.Pages[pageNumber - 1];
                foreach (TextFragment f in new PageReader(page, pageNumber).Read())
                {
                    if (lastY.HasValue && Math.Abs(lastY.Value - f.Rect.Bottom) > f.Rect.Height / 2)
                        sb.Append('\n');
                    lastY = f.Rect.Bottom;
                    _starts.Add(sb.Length);
                    _fragments.Add(f);
                    sb.Append(f.Text);
                }
                lastY = null;
                sb.Append('\n');
            }
            _text = sb.ToString();
        }

        private class PageReader
        {
            private readonly PdfPage _page;
            private readonly int _number;
            private double[] _ctm = { 1, 0, 0, 1, 0, 0 };
            private readonly Stack<double[]> _stack = new Stack<double[]>();
            private double[] _tm = { 1, 0, 0, 1, 0, 0 }, _tlm = { 1, 0, 0, 1, 0, 0 };
            private double _fontSize = 12, _leading;
            private readonly List<TextFragment> _result = new List<TextFragment>();

            internal PageReader(PdfPage page, int number)
            {
                _page = page;
                _number = number;
            }

            internal List<TextFragment> Read()
            {
                Walk(ContentReader.ReadContent(_page));
                return _result;
            }

            private static double[] Multiply(double[] m, double[] n)
            {
                return new[]
                {
                    m[0] * n[0] + m[1] * n[2], m[0] * n[1] + m[1] * n[3],
                    m[2] * n[0] + m[3] * n[2], m[2] * n[1] + m[3] * n[3],
                    m[4] * n[0] + m[5] * n[2] + n[4], m[4] * n[1] + m[5] * n[3] + n[5]
                };
            }

            private static double Num(CObject o)
            {
                CInteger i = o as CInteger;
                if (i != null) return i.Value;
                CReal r = o as CReal;
                return r != null ? r.Value : 0;
            }

            private void Walk(CSequence sequence)
            {
                foreach (CObject item in sequence)
                {
                    CSequence inner = item as CSequence;
                    if (inner != null) { Walk(inner); continue; }
                    COperator op = item as COperator;
                    if (op == null) continue;
                    CSequence a = op.Operands;
                    switch (op.OpCode.Name)
                    {
                        case "q": _stack.Push(_ctm); break;
                        case "Q": if (_stack.Count > 0) _ctm = _stack.Pop(); break;
                        case "cm": _ctm = Multiply(new[] { Num(a[0]), Num(a[1]), Num(a[2]), Num(a[3]), Num(a[4]), Num(a[5]) }, _ctm); break;
                        case "BT": _tm = new double[] { 1, 0, 0, 1, 0, 0 }; _tlm = _tm; break;
                        case "Tf": _fontSize = Num(a[1]); break;
                        case "TL": _leading = Num(a[0]); break;
                        case "Td": NextLine(Num(a[0]), Num(a[1])); break;
                        case "TD": _leading = -Num(a[1]); NextLine(Num(a[0]), Num(a[1])); break;
                        case "Tm": _tlm = _tm = new[] { Num(a[0]), Num(a[1]), Num(a[2]), Num(a[3]), Num(a[4]), Num(a[5]) }; break;
                        case "T*": NextLine(0, -_leading); break;
                        case "Tj": Show(StringOf(a[0])); break;
                        case "'": NextLine(0, -_leading); Show(StringOf(a[0])); break;
                        case "\"": NextLine(0, -_leading); Show(StringOf(a[2])); break;
                        case "TJ":
                            StringBuilder sb = new StringBuilder();
                            CArray array = a[0] as CArray;
                            if (array != null)
                                foreach (CObject element in array)
                                {
                                    if (element is CString) sb.Append(((CString)element).Value);
                                    else if (Num(element) < -200) sb.Append(' ');
                                }
                            Show(sb.ToString());
                            break;
                    }
                }
            }

            private static string StringOf(CObject o)
            {
                CString s = o as CString;
                return s == null ? string.Empty : s.Value;
            }

            private void NextLine(double tx, double ty)
            {
                _tlm = Multiply(new double[] { 1, 0, 0, 1, tx, ty }, _tlm);
                _tm = _tlm;
            }

            private void Show(string text)
            {
                if (string.IsNullOrEmpty(text)) return;
                double[] m = Multiply(_tm, _ctm);
                double scaleX = Math.Sqrt(m[0] * m[0] + m[1] * m[1]);
                double scaleY = Math.Sqrt(m[2] * m[2] + m[3] * m[3]);
                // Each character is taken to be half the font size wide, scaled by the matrix. For
                // example, ten characters at 12 points give 60 points. ABCpdf measures with the
                // font's own glyph widths, so here widths, and where the next text starts, are
                // only estimates. Character and word spacing, horizontal scaling and rise are also
                // left out here.
                double width = text.Length * _fontSize * 0.5 * scaleX;
                double height = _fontSize * scaleY;
                _result.Add(new TextFragment { Text = text, PageNumber = _number, Rect = new XRect(m[4], m[5], width, height) });
                _tm = Multiply(new double[] { 1, 0, 0, 1, text.Length * _fontSize * 0.5, 0 }, _tm);
            }
        }
    }

    /// <summary>A piece of page text and its rectangle (points, origin bottom left).</summary>
    public class TextFragment
    {
        public string Text { get; set; }
        public int PageNumber { get; set; }
        public XRect Rect { get; set; }
    }
}

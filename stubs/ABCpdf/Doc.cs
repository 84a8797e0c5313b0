// Stand-in for WebSupergoo.ABCpdf11.Doc (ABCpdf is not served): the members the suite calls, over a PDFsharp document.
// Page ids are page numbers (1-based). Coordinates are points with the origin at the bottom left, as in ABCpdf.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;
using System.Linq;
using PdfSharp.Drawing;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;

namespace WebSupergoo.ABCpdf11
{
    public class Doc : IDisposable
    {
        private PdfDocument _pdf = new PdfDocument();
        private int _page;
        private XRect _rect = new XRect(0, 0, 612, 792);
        private XRect _mediaBox = new XRect(0, 0, 612, 792);
        private readonly Dictionary<string, string> _info = new Dictionary<string, string>();

        public Doc()
        {
            Rendering = new XRendering(this);
            Transform = new XTransform();
            Form = new XForm(this);
        }

        internal PdfDocument Pdf { get { return _pdf; } }

        /// <summary>The area the next image is drawn into.</summary>
        public XRect Rect { get { return _rect; } set { _rect = value ?? new XRect(0, 0, 612, 792); } }

        /// <summary>The size of the current page, or of pages still to be added.</summary>
        public XRect MediaBox
        {
            get
            {
                PdfPage page = CurrentPage;
                if (page != null)
                {
                    _mediaBox.Width = page.Width.Point;
                    _mediaBox.Height = page.Height.Point;
                }
                return _mediaBox;
            }
            set { _mediaBox = value ?? new XRect(0, 0, 612, 792); }
        }

        public XRect CropBox { get { return MediaBox; } }

        public XRendering Rendering { get; private set; }
        public XTransform Transform { get; private set; }
        public XForm Form { get; private set; }

        public int PageCount { get { return _pdf.PageCount; } }

        /// <summary>The id (here: number) of the current page.</summary>
        public int Page
        {
            get { return _page; }
            set
            {
                // 0 (or less) falls back to the first page.
                if (value < 1 && _pdf.PageCount > 0)
                    value = 1;
                if (value < 1 || value > _pdf.PageCount)
                    throw new ArgumentOutOfRangeException("value", "No page with id " + value + ".");
                _page = value;
                ResetRect();
            }
        }

        public int PageNumber { get { return Page; } set { Page = value; } }

        internal PdfPage CurrentPage { get { return _page >= 1 && _page <= _pdf.PageCount ? _pdf.Pages[_page - 1] : null; } }

        private void ResetRect()
        {
            PdfPage page = CurrentPage;
            if (page != null)
                _rect = new XRect(0, 0, page.Width.Point, page.Height.Point);
        }

        /// <summary>Adds a page of the MediaBox size after the last one and returns its id (it does not become current).</summary>
        public int AddPage()
        {
            PdfPage page = _pdf.AddPage();
            page.Width = XUnit.FromPoint(_mediaBox.Width);
            page.Height = XUnit.FromPoint(_mediaBox.Height);
            return _pdf.PageCount;
        }

        /// <summary>Removes the page with the given id.</summary>
        public void Delete(int id)
        {
            if (id < 1 || id > _pdf.PageCount)
                throw new ArgumentOutOfRangeException("id");
            _pdf.Pages.RemoveAt(id - 1);
            if (_page > _pdf.PageCount) _page = _pdf.PageCount;
        }

        public void Read(byte[] data)
        {
            using (MemoryStream ms = new MemoryStream(data))
                Read(ms);
        }

        /// <summary>Reads a PDF; an image (TIFF, PNG, JPEG...) becomes a PDF with one page per frame at the image's size.</summary>
        public void Read(Stream stream)
        {
            MemoryStream copy = new MemoryStream();
            if (stream.CanSeek) stream.Position = 0;
            stream.CopyTo(copy);
            copy.Position = 0;
            byte[] head = new byte[Math.Min(1024, (int)copy.Length)];
            copy.Read(head, 0, head.Length);
            copy.Position = 0;
            if (System.Text.Encoding.ASCII.GetString(head).IndexOf("%PDF", StringComparison.Ordinal) < 0)
            {
                ReadImage(copy.ToArray());
                return;
            }
            _pdf = PdfReader.Open(copy, PdfDocumentOpenMode.Modify);
            _page = _pdf.PageCount > 0 ? 1 : 0;
            ResetRect();
        }

        public void Read(string path)
        {
            Read(File.ReadAllBytes(path));
        }

        private void ReadImage(byte[] data)
        {
            _pdf = new PdfDocument();
            _page = 0;
            XImage image = new XImage();
            image.SetData(data);
            for (int frame = 1; frame <= image.FrameCount; frame++)
            {
                image.Frame = frame;
                _mediaBox = new XRect(0, 0, image.Width * 72.0 / image.HRes, image.Height * 72.0 / image.VRes);
                Page = AddPage();
                AddImageObject(image, false);
            }
            Page = 1;
        }

        /// <summary>Draws a picture into Rect on the current page (a page of MediaBox size is added when there is none).</summary>
        public int AddImage(Bitmap bitmap)
        {
            if (CurrentPage == null)
                Page = AddPage();
            return AddImageBitmap(bitmap, true);
        }

        /// <summary>Font size (points) for AddTextStyled.</summary>
        public double FontSize { get; set; } = 10;

        /// <summary>
        /// Writes the text of the (HTML) string into Rect on the current page from its top left, at FontSize, lines
        /// wrapped to the Rect's width; markup tags are dropped, &lt;br&gt; and &lt;p&gt; start new lines.
        /// </summary>
        public int AddTextStyled(string text)
        {
            if (CurrentPage == null)
                Page = AddPage();
            string plain = System.Text.RegularExpressions.Regex.Replace(text ?? string.Empty, @"<\s*(br|/p|/div)\s*/?>", "\n", System.Text.RegularExpressions.RegexOptions.IgnoreCase);
            plain = System.Net.WebUtility.HtmlDecode(System.Text.RegularExpressions.Regex.Replace(plain, "<[^>]*>", string.Empty));
            StubFontResolver.Install();
            PdfPage page = CurrentPage;
            using (XGraphics gfx = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append))
            {
                XFont font = new XFont("Arial", FontSize);
                double lineHeight = font.GetHeight();
                double x = _rect.Left, y = page.Height.Point - _rect.Top;
                double limit = page.Height.Point - _rect.Bottom;
                foreach (string paragraph in plain.Replace("\r", "").Split('\n'))
                {
                    string line = string.Empty;
                    foreach (string word in paragraph.Split(' '))
                    {
                        string candidate = line.Length == 0 ? word : line + " " + word;
                        if (line.Length > 0 && gfx.MeasureString(candidate, font).Width > _rect.Width)
                        {
                            // As in ABCpdf, text that does not fit in Rect is not drawn.
                            if (y + lineHeight > limit) return _page;
                            gfx.DrawString(line, font, XBrushes.Black, x, y, XStringFormats.TopLeft);
                            y += lineHeight;
                            line = word;
                        }
                        else
                        {
                            line = candidate;
                        }
                    }
                    if (y + lineHeight > limit) return _page;
                    gfx.DrawString(line, font, XBrushes.Black, x, y, XStringFormats.TopLeft);
                    y += lineHeight;
                }
            }
            return _page;
        }

        public byte[] GetData()
        {
            using (MemoryStream ms = new MemoryStream())
            {
                Save(ms);
                return ms.ToArray();
            }
        }

        public void Save(Stream stream)
        {
            if (_pdf.PageCount == 0)
                throw new InvalidOperationException("The document has no pages.");
            _pdf.Save(stream, false);
        }

        public void Save(string path)
        {
            using (FileStream fs = new FileStream(path, FileMode.Create, FileAccess.Write))
                Save(fs);
        }

        /// <summary>Adds the pages of another document after the last page.</summary>
        public void Append(Doc doc)
        {
            if (doc == null || doc.PageCount == 0)
                return;
            using (MemoryStream ms = new MemoryStream(doc.GetData()))
            {
                PdfDocument source = PdfReader.Open(ms, PdfDocumentOpenMode.Import);
                foreach (PdfPage page in source.Pages)
                    _pdf.AddPage(page);
            }
            if (_page == 0) _page = 1;
        }

        /// <summary>Rebuilds the document from the listed pages, in that order (a page may repeat): "1,3,2" or "1-3".</summary>
        public void RemapPages(string pages)
        {
            List<int> list = new List<int>();
            foreach (string part in (pages ?? string.Empty).Split(new[] { ',', ' ' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string[] range = part.Split('-');
                int from = int.Parse(range[0], CultureInfo.InvariantCulture);
                int to = range.Length > 1 ? int.Parse(range[1], CultureInfo.InvariantCulture) : from;
                for (int i = from; from <= to ? i <= to : i >= to; i += from <= to ? 1 : -1)
                    list.Add(i);
            }
            RemapPages(list.ToArray());
        }

        public void RemapPages(int[] pages)
        {
            byte[] data = GetData();
            using (MemoryStream ms = new MemoryStream(data))
            {
                PdfDocument source = PdfReader.Open(ms, PdfDocumentOpenMode.Import);
                PdfDocument target = new PdfDocument();
                foreach (int p in pages)
                {
                    if (p < 1 || p > source.PageCount)
                        throw new ArgumentOutOfRangeException("pages", "No page " + p + ".");
                    target.AddPage(source.Pages[p - 1]);
                }
                _pdf = Reopen(target);
            }
            _page = _pdf.PageCount > 0 ? 1 : 0;
            ResetRect();
        }

        private static PdfDocument Reopen(PdfDocument document)
        {
            MemoryStream ms = new MemoryStream();
            document.Save(ms, false);
            ms.Position = 0;
            return PdfReader.Open(ms, PdfDocumentOpenMode.Modify);
        }

        /// <summary>Inserts a new empty page before page <paramref name="pageNumber"/> (after the last one when beyond) and returns its id.</summary>
        internal int InsertPage(int pageNumber, double width, double height)
        {
            int index = Math.Max(0, Math.Min(pageNumber - 1, _pdf.PageCount));
            PdfPage page = _pdf.InsertPage(index);
            page.Width = XUnit.FromPoint(width);
            page.Height = XUnit.FromPoint(height);
            return index + 1;
        }

        /// <summary>Draws the image (its current frame) into Rect on the current page; returns the page id.</summary>
        public int AddImageObject(XImage image, bool transparent = true)
        {
            using (MemoryStream ms = new MemoryStream(image.Data))
            using (Image source = Image.FromStream(ms))
            {
                if (image.Frame > 1 && source.FrameDimensionsList.Length > 0)
                    source.SelectActiveFrame(FrameDimension.Page, image.Frame - 1);
                using (Bitmap frame = new Bitmap(source))
                    return AddImageBitmap(frame, transparent);
            }
        }

        public int AddImageBitmap(Bitmap bitmap, bool transparent)
        {
            PdfPage page = CurrentPage;
            if (page == null)
                throw new InvalidOperationException("There is no current page to draw on.");
            using (MemoryStream png = new MemoryStream())
            {
                bitmap.Save(png, ImageFormat.Png);
                png.Position = 0;
                using (PdfSharp.Drawing.XImage xImage = PdfSharp.Drawing.XImage.FromStream(png))
                using (XGraphics gfx = XGraphics.FromPdfPage(page, XGraphicsPdfPageOptions.Append))
                {
                    double pageHeight = page.Height.Point;
                    gfx.TranslateTransform(0, pageHeight);
                    gfx.ScaleTransform(1, -1);
                    Transform.Apply(gfx);
                    gfx.TranslateTransform(_rect.Left, _rect.Top);
                    gfx.ScaleTransform(1, -1);
                    gfx.DrawImage(xImage, 0, 0, _rect.Width, _rect.Height);
                }
            }
            return _page;
        }

        /// <summary>
        /// Sets a document value. On a page id, "/Rotate" turns that page; other values (such as "License" on 0) are
        /// only kept. Nothing here unlocks anything.
        /// </summary>
        public void SetInfo(int id, string type, string info)
        {
            if (id >= 1 && id <= _pdf.PageCount && type == "/Rotate")
            {
                _pdf.Pages[id - 1].Rotate = int.Parse(info, CultureInfo.InvariantCulture);
                return;
            }
            _info[id.ToString(CultureInfo.InvariantCulture) + ":" + type] = info;
        }

        public string GetInfo(int id, string type)
        {
            if (id >= 1 && id <= _pdf.PageCount && type == "/Rotate")
                return _pdf.Pages[id - 1].Rotate.ToString(CultureInfo.InvariantCulture);
            string value;
            return _info.TryGetValue(id.ToString(CultureInfo.InvariantCulture) + ":" + type, out value) ? value : string.Empty;
        }

        /// <summary>Makes form fields part of the page content: the form dictionary goes, the field appearances stay.</summary>
        public void Flatten()
        {
            Form.Stamp();
        }

        public void Clear()
        {
            _pdf = new PdfDocument();
            _page = 0;
            _rect = new XRect(0, 0, 612, 792);
            _mediaBox = new XRect(0, 0, 612, 792);
            Transform.Reset();
        }

        public void Dispose()
        {
            _pdf = new PdfDocument();
            _page = 0;
        }
    }
}

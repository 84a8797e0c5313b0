/*
 * Stamps endorsement text, with an optional picture, onto the pages of an image, or hands the job
 * to PDFHelper when the document is a PDF. Every setting is read from the string dictionary
 * through GetString, GetBool and GetInt, which fall back to defaults for missing or unreadable
 * values. For images, TransformPages decodes each frame, runs StampPage or UnstampPage on the
 * selected pages, and re-encodes them all through SaveTiff, which uses MonoTiff under Mono and the
 * GDI+ TIFF encoder elsewhere. RenderStamp builds the stamp bitmap at the page's resolution, and
 * BandSize derives the white band from it. Removal re-renders the stamp, so it finds the right
 * area only when the settings match those used for stamping. AddImageToAnnotation must be called
 * before ApplyAnnotation for the picture to appear.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Globalization;
using System.IO;

namespace FENRIZA.Shared.ImageManipulation
{
    /// <summary>
    /// One endorsement stamp on a document image (TIFF or any GDI+ image, or a PDF when IsPDF is True).
    /// Settings (from the endorsement): Text, FontName, FontSize (points), TextColor (name or #RRGGBB),
    /// XLoc/YLoc (pixels), AddWhiteSpace, PreserveOriginalImageDimensions, PageSideToApplyAnnotation
    /// (TOP, BOTTOM, LEFT, RIGHT), AnnotationTextDirection (HORIZONTAL, or VERTICAL to turn the text
    /// 90 degrees), AnnotationImageHeight (pixels), RetainReceivedImageFormat, IsPDF, PDFPage,
    /// ImprintStampFirstPageOnly. With AddWhiteSpace the page gets a white band on the chosen side and
    /// XLoc/YLoc place the stamp inside that band; without it they place the stamp on the page.
    /// </summary>
    public class Annotation : IDisposable
    {
        /// <summary>
        /// The source bytes are only read; each apply or remove decodes them again and returns new
        /// bytes.
        /// </summary>
        private readonly byte[] _image;
        private readonly SortedList<string, string> _settings;
        private byte[] _annotationImage;
        /// <summary>
        /// Used only when a picture is added: BEFORETEXT draws it left of the text, any other value
        /// draws it right of the text.
        /// </summary>
        private ImageLocation _annotationImageLocation = ImageLocation.BEFORETEXT;

        public Annotation(byte[] image, SortedList<string, string> settings)
        {
            // Null or empty input fails at once, instead of failing later in the decoder.
            if (image == null || image.Length == 0)
                throw new ArgumentException("There is no image to annotate.", "image");
            _image = image;
            _settings = settings ?? new SortedList<string, string>();
        }

        /// <summary>Fills {xx} with the page count and {x} with the page number.</summary>
        public static string ReplaceAnnotationPageNumbers(string text, int page, int pageCount)
        {
            if (text == null)
                return null;
            // For example, "Page {x} of {xx}" with page 2 of 5 gives "Page 2 of 5"; numbers are
            // always invariant-culture digits.
            return text.Replace("{xx}", pageCount.ToString(CultureInfo.InvariantCulture))
                       .Replace("{x}", page.ToString(CultureInfo.InvariantCulture));
        }

        public void AddImageToAnnotation(byte[] image, ImageLocation location)
        {
            // RenderStamp draws this picture scaled to AnnotationImageHeight; passing null or an
            // empty array leaves only the text.
            _annotationImage = image;
            _annotationImageLocation = location;
        }

        /// <summary>
        /// Stamps the image from page <paramref name="startPage"/> on (only that page when
        /// ImprintStampFirstPageOnly is True) and returns the new image bytes.
        /// </summary>
        public byte[] ApplyAnnotation(int startPage)
        {
            if (GetBool("IsPDF"))
            {
                // A PDFPage setting takes precedence over startPage, and ImprintStampFirstPageOnly
                // plays no part in this branch.
                int page = GetInt("PDFPage", startPage);
                return PDFHelper.StampText(_image, page, _settings, _annotationImage, _annotationImageLocation);
            }
            return TransformPages(startPage, StampPage);
        }

        /// <summary>
        /// Takes the stamp off again: the added white band is cut away (and the page scaled back when its
        /// size was kept), or, with no white space (and on a PDF page), the stamp's area is whited out.
        /// </summary>
        public byte[] RemoveAnnotation()
        {
            if (GetBool("IsPDF"))
                return PDFHelper.StampText(_image, GetInt("PDFPage", 1), _settings, _annotationImage, _annotationImageLocation, true);
            // Removal starts at page 1, so every page, or with ImprintStampFirstPageOnly only page
            // 1, is processed.
            return TransformPages(1, UnstampPage);
        }

        public void Dispose()
        {
            _annotationImage = null;
        }

        #region settings
        private string GetString(string key, string def = "")
        {
            string value;
            // A missing key and a null value both give the default.
            return _settings.TryGetValue(key, out value) && value != null ? value : def;
        }

        private bool GetBool(string key)
        {
            bool b;
            // bool.TryParse ignores case, so "true" and "TRUE" count as set; any other text counts
            // as false.
            return bool.TryParse(GetString(key, "False").Trim(), out b) && b;
        }

        private int GetInt(string key, int def = 0)
        {
            decimal d;
            // Parsed as a decimal, then truncated toward zero: "12.7" gives 12 and "1,000" gives
            // 1000 with NumberStyles.Any. A value outside the int range throws OverflowException
            // on the cast.
            return decimal.TryParse(GetString(key, "").Trim(), NumberStyles.Any, CultureInfo.InvariantCulture, out d) ? (int)d : def;
        }

        private PageSide Side
        {
            get
            {
                PageSide side;
                // The side name is matched without regard to case; an unknown value falls back to
                // TOP.
                return Enum.TryParse(GetString("PageSideToApplyAnnotation", "TOP").Trim(), true, out side) ? side : PageSide.TOP;
            }
        }

        private bool Vertical
        {
            // Any value starting with VERT, such as "vertical", turns the stamp; anything else,
            // including no value, keeps it horizontal.
            get { return GetString("AnnotationTextDirection").Trim().ToUpperInvariant().StartsWith("VERT"); }
        }

        internal static Color ParseColor(string text)
        {
            if (string.IsNullOrWhiteSpace(text))
                return Color.Black;
            try
            {
                // Accepts colour names and #RRGGBB; text it cannot read throws and falls back to
                // black, as does an empty result.
                Color c = ColorTranslator.FromHtml(text.Trim());
                return c.IsEmpty ? Color.Black : c;
            }
            catch (Exception)
            {
                return Color.Black;
            }
        }
        #endregion

        #region pages
        private byte[] TransformPages(int startPage, Func<Bitmap, Bitmap> transform)
        {
            bool firstOnly = GetBool("ImprintStampFirstPageOnly");
            bool retain = GetBool("RetainReceivedImageFormat");
            List<Bitmap> pages = new List<Bitmap>();
            try
            {
                using (MemoryStream ms = new MemoryStream(_image))
                using (Image source = Image.FromStream(ms))
                {
                    // An image that reports no frame dimensions is handled as one page.
                    int count = source.FrameDimensionsList.Length > 0 ? source.GetFrameCount(FrameDimension.Page) : 1;
                    for (int i = 0; i < count; i++)
                    {
                        if (count > 1)
                            source.SelectActiveFrame(FrameDimension.Page, i);
                        Bitmap page = new Bitmap(source);
                        // An image without a resolution counts as 96 dpi, as GDI+ on Windows reads it.
                        page.SetResolution(source.HorizontalResolution > 0 ? source.HorizontalResolution : 96, source.VerticalResolution > 0 ? source.VerticalResolution : 96);
                        int pageNumber = i + 1;
                        // For example, with startPage 2 on four pages, pages 2 to 4 are stamped;
                        // with ImprintStampFirstPageOnly only page 2. A startPage of 0 or below
                        // with first-page-only stamps page 1.
                        bool stampIt = pageNumber >= startPage && (!firstOnly || pageNumber == Math.Max(startPage, 1));
                        if (stampIt)
                        {
                            Bitmap changed = transform(page);
                            // The transform may return the same bitmap or a new one; the old page
                            // is disposed only when it was replaced, so the result is never
                            // disposed. The pages list owns every bitmap until the finally block.
                            if (!ReferenceEquals(changed, page))
                                page.Dispose();
                            page = changed;
                        }
                        pages.Add(page);
                    }
                }
                return SaveTiff(pages, retain);
            }
            finally
            {
                foreach (Bitmap b in pages)
                    b.Dispose();
            }
        }

        /// <summary>Writes the pages as one TIFF: CCITT4 black and white, or LZW colour when the format is kept and a page has colour.</summary>
        internal static byte[] SaveTiff(List<Bitmap> pages, bool retainFormat)
        {
            List<Bitmap> encoded = new List<Bitmap>();
            try
            {
                bool color = false;
                if (retainFormat)
                    foreach (Bitmap b in pages)
                        color |= AnnotateStamp.IsColor(b);
                foreach (Bitmap b in pages)
                    encoded.Add(color ? BitonalConverter.ConvertToRGB(b) : BitonalConverter.ConvertToBitonal(b));
                if (ImageConversion.MonoTiff.Active)
                    return ImageConversion.MonoTiff.Encode(encoded.ConvertAll(b => (Image)b), color);

                ImageCodecInfo codec = Array.Find(ImageCodecInfo.GetImageEncoders(), c => c.MimeType == "image/tiff");
                using (MemoryStream output = new MemoryStream())
                using (EncoderParameters ep = new EncoderParameters(2))
                {
                    ep.Param[1] = new EncoderParameter(System.Drawing.Imaging.Encoder.Compression, (long)(color ? EncoderValue.CompressionLZW : EncoderValue.CompressionCCITT4));
                    ep.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, (long)EncoderValue.MultiFrame);
                    // The GDI+ multi-frame sequence: Save the first page with MultiFrame, SaveAdd
                    // each further page with FrameDimensionPage, then SaveAdd with Flush to finish
                    // the file. The compression parameter set once applies to every page, and at
                    // least one page is needed.
                    encoded[0].Save(output, codec, ep);
                    for (int i = 1; i < encoded.Count; i++)
                    {
                        ep.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, (long)EncoderValue.FrameDimensionPage);
                        encoded[0].SaveAdd(encoded[i], ep);
                    }
                    ep.Param[0] = new EncoderParameter(System.Drawing.Imaging.Encoder.SaveFlag, (long)EncoderValue.Flush);
                    encoded[0].SaveAdd(ep);
                    return output.ToArray();
                }
            }
            finally
            {
                foreach (Bitmap b in encoded)
                    b.Dispose();
            }
        }
        #endregion

        #region drawing
        /// <summary>The stamp drawn horizontally: optional image, then (or before) the text lines.</summary>
        private Bitmap RenderStamp(float dpi)
        {
            string text = GetString("Text");
            // The font size is at least 1 point, and a blank font name becomes Arial.
            int fontSize = Math.Max(GetInt("FontSize", 10), 1);
            string fontName = GetString("FontName", "Arial");
            if (string.IsNullOrWhiteSpace(fontName)) fontName = "Arial";
            Color color = ParseColor(GetString("TextColor"));

            Bitmap stampImage = null;
            if (_annotationImage != null && _annotationImage.Length > 0)
            {
                using (MemoryStream ms = new MemoryStream(_annotationImage))
                using (Image img = Image.FromStream(ms))
                {
                    int height = GetInt("AnnotationImageHeight", img.Height);
                    if (height <= 0) height = img.Height;
                    // The picture keeps its aspect ratio at the requested height: 200 by 100 at
                    // height 50 gives 100 by 50. A height of 0 or below keeps the picture's own
                    // size.
                    int width = Math.Max(1, (int)Math.Round(img.Width * (double)height / img.Height));
                    stampImage = new Bitmap(width, height);
                    using (Graphics g = Graphics.FromImage(stampImage))
                    {
                        g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                        g.DrawImage(img, 0, 0, width, height);
                    }
                }
            }

            try
            {
                using (Font font = new Font(fontName, fontSize, FontStyle.Regular, GraphicsUnit.Point))
                {
                    SizeF textSize;
                    using (Bitmap probe = new Bitmap(1, 1))
                    {
                        // Text is measured on a probe bitmap at the page's dpi, so point sizes
                        // become page pixels; 10 points is about 42 pixels an em at 300 dpi but
                        // about 13 at 96.
                        probe.SetResolution(dpi, dpi);
                        using (Graphics g = Graphics.FromImage(probe))
                            textSize = string.IsNullOrEmpty(text) ? SizeF.Empty : g.MeasureString(text, font);
                    }
                    int imgW = stampImage == null ? 0 : stampImage.Width;
                    int imgH = stampImage == null ? 0 : stampImage.Height;
                    // The picture and the text sit side by side, so widths add and the height is
                    // the larger of the two; both are at least 1, so an empty stamp is still a 1
                    // by 1 bitmap.
                    int width = Math.Max(1, imgW + (int)Math.Ceiling(textSize.Width));
                    int height = Math.Max(1, Math.Max(imgH, (int)Math.Ceiling(textSize.Height)));
                    Bitmap stamp = new Bitmap(width, height, PixelFormat.Format32bppArgb);
                    stamp.SetResolution(dpi, dpi);
                    using (Graphics g = Graphics.FromImage(stamp))
                    using (Brush brush = new SolidBrush(color))
                    {
                        // A transparent background means only the glyphs and the picture cover the
                        // page.
                        g.Clear(Color.Transparent);
                        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAliasGridFit;
                        int textX = 0;
                        if (stampImage != null)
                        {
                            if (_annotationImageLocation == ImageLocation.BEFORETEXT)
                            {
                                g.DrawImage(stampImage, 0, 0, imgW, imgH);
                                textX = imgW;
                            }
                            else
                            {
                                // With the picture after the text, it starts where the measured
                                // text width ends.
                                g.DrawImage(stampImage, (int)Math.Ceiling(textSize.Width), 0, imgW, imgH);
                            }
                        }
                        if (!string.IsNullOrEmpty(text))
                            g.DrawString(text, font, brush, textX, 0);
                    }
                    if (Vertical)
                        stamp.RotateFlip(RotateFlipType.Rotate270FlipNone);
                    return stamp;
                }
            }
            finally
            {
                if (stampImage != null)
                    stampImage.Dispose();
            }
        }

        private int BandSize(Bitmap stamp, PageSide side)
        {
            bool horizontalBand = side == PageSide.TOP || side == PageSide.BOTTOM;
            // The band holds the stamp plus its offset across the band, with negative offsets
            // counted as 0. For example, TOP with a stamp 50 high and YLoc 20 gives a band of 70.
            return horizontalBand ? stamp.Height + Math.Max(GetInt("YLoc"), 0) : stamp.Width + Math.Max(GetInt("XLoc"), 0);
        }

        private Bitmap StampPage(Bitmap page)
        {
            using (Bitmap stamp = RenderStamp(page.VerticalResolution > 0 ? page.VerticalResolution : 300))
            {
                Bitmap target = page;
                int originX = 0, originY = 0;
                PageSide side = Side;
                if (GetBool("AddWhiteSpace"))
                {
                    Rectangle imageRect;
                    string errors;
                    int band = BandSize(stamp, side);
                    Image withSpace = ImageFunctions.AddWhiteSpace(page, band, side, GetBool("PreserveOriginalImageDimensions"), out imageRect, out errors);
                    if (!string.IsNullOrEmpty(errors))
                    {
                        if (withSpace != null) withSpace.Dispose();
                        // Any error text from AddWhiteSpace aborts the whole call, so no page is
                        // saved half stamped.
                        throw new InvalidOperationException("Adding white space failed: " + errors);
                    }
                    target = (Bitmap)withSpace;
                    // For BOTTOM and RIGHT the band lies at the far edge, so the origin moves
                    // there; for TOP and LEFT it starts at 0.
                    if (side == PageSide.BOTTOM) originY = target.Height - band;
                    if (side == PageSide.RIGHT) originX = target.Width - band;
                }
                else
                {
                    // Drawing goes onto an RGB copy, because Graphics.FromImage cannot draw on
                    // indexed formats such as 1-bit pages.
                    target = BitonalConverter.ConvertToRGB(page);
                }

                using (Graphics g = Graphics.FromImage(target))
                {
                    // XLoc and YLoc are offsets from the band origin, or from the page corner when
                    // there is no band.
                    g.DrawImage(stamp, originX + GetInt("XLoc"), originY + GetInt("YLoc"), stamp.Width, stamp.Height);
                }
                return target;
            }
        }

        private Bitmap UnstampPage(Bitmap page)
        {
            // The stamp is rendered again only to get its size, so Text, font, picture and
            // direction must match the values used when stamping.
            using (Bitmap stamp = RenderStamp(page.VerticalResolution > 0 ? page.VerticalResolution : 300))
            {
                PageSide side = Side;
                if (!GetBool("AddWhiteSpace"))
                {
                    Bitmap cleared = BitonalConverter.ConvertToRGB(page);
                    using (Graphics g = Graphics.FromImage(cleared))
                        g.FillRectangle(Brushes.White, GetInt("XLoc"), GetInt("YLoc"), stamp.Width, stamp.Height);
                    return cleared;
                }

                int band = BandSize(stamp, side);
                bool preserve = GetBool("PreserveOriginalImageDimensions");
                Rectangle keep;
                switch (side)
                {
                    case PageSide.BOTTOM: keep = new Rectangle(0, 0, page.Width, page.Height - band); break;
                    case PageSide.LEFT: keep = new Rectangle(band, 0, page.Width - band, page.Height); break;
                    case PageSide.RIGHT: keep = new Rectangle(0, 0, page.Width - band, page.Height); break;
                    // Each case keeps everything except the band on its side; any other side value
                    // is treated as TOP. For example, a 1000 by 1200 page with a TOP band of 70
                    // keeps (0, 70, 1000, 1130).
                    default: keep = new Rectangle(0, band, page.Width, page.Height - band); break;
                }
                if (keep.Width <= 0 || keep.Height <= 0)
                    throw new InvalidOperationException("The stamp band is larger than the page.");

                // With PreserveOriginalImageDimensions the kept area is stretched back to the full
                // page size, 1000 by 1200 in that example; otherwise the result is cropped to 1000
                // by 1130.
                Bitmap result = new Bitmap(preserve ? page.Width : keep.Width, preserve ? page.Height : keep.Height, PixelFormat.Format32bppArgb);
                result.SetResolution(page.HorizontalResolution, page.VerticalResolution);
                using (Graphics g = Graphics.FromImage(result))
                {
                    g.Clear(Color.White);
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    g.DrawImage(page, new Rectangle(0, 0, result.Width, result.Height), keep, GraphicsUnit.Pixel);
                }
                return result;
            }
        }
        #endregion
    }
}

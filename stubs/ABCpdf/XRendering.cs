// Stand-in for WebSupergoo.ABCpdf11.XRendering (ABCpdf is not served): draws the current page as a picture. The
// rasterising is handed to Magick.NET, which reads PDF through Ghostscript (the "gs" program must be installed).
using System;
using System.Drawing;
using System.IO;
using ImageMagick;

namespace WebSupergoo.ABCpdf11
{
    public class XRendering
    {
        public enum ColorSpaceType { None = 0, Gray = 1, Rgb = 2, Cmyk = 3 }

        public enum Compression { None = 0, Jpeg = 1, Flate = 2, G3 = 3, G4 = 4, LZW = 5 }

        private readonly Doc _doc;

        internal XRendering(Doc doc)
        {
            _doc = doc;
        }

        public double DotsPerInchX { get; set; } = 72;
        public double DotsPerInchY { get; set; } = 72;

        public double DotsPerInch
        {
            get { return DotsPerInchX; }
            set { DotsPerInchX = value; DotsPerInchY = value; }
        }

        public ColorSpaceType ColorSpace { get; set; } = ColorSpaceType.Rgb;
        public int BitsPerChannel { get; set; } = 8;
        public Compression SaveCompression { get; set; } = Compression.LZW;
        public int SaveQuality { get; set; } = 75;
        public bool SaveAppend { get; set; }
        /// <summary>
        /// The anti-aliasing, annotation and halftone settings are only stored and never reach
        /// Ghostscript, whereas in ABCpdf they change the picture that is drawn.
        /// </summary>
        public bool AntiAliasImages { get; set; } = true;
        public bool AntiAliasText { get; set; } = true;
        public bool DrawAnnotations { get; set; } = true;
        public bool UseEmbeddedHalftone { get; set; }
        public string DefaultHalftone { get; set; }

        private MagickImage RenderPage()
        {
            if (_doc.PageCount == 0)
                throw new InvalidOperationException("The document has no pages.");
            MagickNativeLoader.Load();
            int page = Math.Max(_doc.PageNumber, 1);
            MagickReadSettings settings = new MagickReadSettings
            {
                Density = new Density(DotsPerInchX, DotsPerInchY),
                FrameIndex = (uint)(page - 1),
                FrameCount = 1,
                Format = MagickFormat.Pdf
            };
            MagickImage image = new MagickImage(_doc.GetData(), settings);
            image.BackgroundColor = MagickColors.White;
            image.HasAlpha = false;
            // Only gray and one-bit output change the picture here. CMYK comes out as RGB and
            // other bit depths are not applied, whereas ABCpdf renders in the colour space and bit
            // depth that are set.
            if (ColorSpace == ColorSpaceType.Gray || BitsPerChannel == 1)
                image.ColorType = BitsPerChannel == 1 ? ColorType.Bilevel : ColorType.Grayscale;
            return image;
        }

        public Bitmap GetBitmap()
        {
            using (MagickImage image = RenderPage())
            using (MemoryStream ms = new MemoryStream())
            {
                image.Write(ms, MagickFormat.Png);
                ms.Position = 0;
                using (Bitmap loaded = new Bitmap(ms))
                {
                    Bitmap result = new Bitmap(loaded);
                    result.SetResolution((float)DotsPerInchX, (float)DotsPerInchY);
                    return result;
                }
            }
        }

        public byte[] GetData(string fileExtension)
        {
            using (MagickImage image = RenderPage())
            {
                image.Format = FormatFor(fileExtension);
                ApplyCompression(image);
                return image.ToByteArray();
            }
        }

        /// <summary>Writes the current page to a file whose extension names the format; with SaveAppend a TIFF gains a page.</summary>
        public void Save(string path)
        {
            using (MagickImage image = RenderPage())
            {
                image.Format = FormatFor(Path.GetExtension(path));
                ApplyCompression(image);
                if (SaveAppend && File.Exists(path) && (image.Format == MagickFormat.Tiff))
                {
                    using (MagickImageCollection pages = new MagickImageCollection(path))
                    {
                        pages.Add(image.Clone());
                        pages.Write(path);
                    }
                }
                else
                {
                    image.Write(path);
                }
            }
        }

        /// <summary>Writes the current page to the stream in the format that <paramref name="name"/>'s extension names.</summary>
        public void Save(string name, Stream stream)
        {
            byte[] data = GetData(Path.GetExtension(name));
            stream.Write(data, 0, data.Length);
        }

        private static MagickFormat FormatFor(string extension)
        {
            switch ((extension ?? string.Empty).TrimStart('.').ToLowerInvariant())
            {
                case "jpg":
                case "jpeg": return MagickFormat.Jpeg;
                case "png": return MagickFormat.Png;
                case "bmp": return MagickFormat.Bmp;
                case "gif": return MagickFormat.Gif;
                default: return MagickFormat.Tiff;
            }
        }

        private void ApplyCompression(MagickImage image)
        {
            image.Quality = (uint)Math.Max(1, Math.Min(100, SaveQuality));
            switch (SaveCompression)
            {
                case Compression.G4: image.ColorType = ColorType.Bilevel; image.Settings.Compression = CompressionMethod.Group4; break;
                case Compression.G3: image.ColorType = ColorType.Bilevel; image.Settings.Compression = CompressionMethod.Fax; break;
                case Compression.Jpeg: image.Settings.Compression = CompressionMethod.JPEG; break;
                case Compression.Flate: image.Settings.Compression = CompressionMethod.Zip; break;
                case Compression.LZW: image.Settings.Compression = CompressionMethod.LZW; break;
                default: image.Settings.Compression = CompressionMethod.NoCompression; break;
            }
        }
    }
}

// Stand-in for WebSupergoo.ABCpdf11.XImage (ABCpdf is not served): holds the bytes of an image for Doc.AddImageObject.
using System;
using System.Drawing;
using System.IO;

namespace WebSupergoo.ABCpdf11
{
    public class XImage : IDisposable
    {
        internal byte[] Data { get; private set; }

        public void SetData(byte[] data)
        {
            if (data == null || data.Length == 0)
                throw new ArgumentException("No image data.", "data");
            // The bytes are only stored here. They are first decoded by Width, Height, HRes, VRes
            // or FrameCount, so data that is not an image fails there rather than at this call,
            // unlike ABCpdf, which reads the image when it is set.
            Data = data;
        }

        public void SetStream(Stream stream)
        {
            using (MemoryStream ms = new MemoryStream())
            {
                if (stream.CanSeek) stream.Position = 0;
                stream.CopyTo(ms);
                SetData(ms.ToArray());
            }
        }

        public void SetFile(string path)
        {
            SetData(File.ReadAllBytes(path));
        }

        /// <summary>Number of frames (pages) of the image.</summary>
        public int FrameCount
        {
            get
            {
                using (MemoryStream ms = new MemoryStream(Data))
                using (Image img = Image.FromStream(ms))
                    return img.FrameDimensionsList.Length > 0 ? img.GetFrameCount(System.Drawing.Imaging.FrameDimension.Page) : 1;
            }
        }

        public int Frame { get; set; } = 1;

        /// <summary>Width in pixels of the current frame.</summary>
        public int Width { get { return Measure().Width; } }

        /// <summary>Height in pixels of the current frame.</summary>
        public int Height { get { return Measure().Height; } }

        /// <summary>Horizontal resolution (dpi); 96 when the image names none.</summary>
        public double HRes { get { return Measure().DpiX; } }

        /// <summary>Vertical resolution (dpi); 96 when the image names none.</summary>
        public double VRes { get { return Measure().DpiY; } }

        private struct Size4 { public int Width, Height; public double DpiX, DpiY; }

        private Size4 Measure()
        {
            if (Data == null)
                throw new InvalidOperationException("The image has no data.");
            using (MemoryStream ms = new MemoryStream(Data))
            using (Image img = Image.FromStream(ms))
            {
                if (Frame > 1 && img.FrameDimensionsList.Length > 0)
                    img.SelectActiveFrame(System.Drawing.Imaging.FrameDimension.Page, Frame - 1);
                return new Size4
                {
                    Width = img.Width,
                    Height = img.Height,
                    DpiX = img.HorizontalResolution > 1 ? img.HorizontalResolution : 96,
                    DpiY = img.VerticalResolution > 1 ? img.VerticalResolution : 96
                };
            }
        }

        public void Clear()
        {
            Data = null;
        }

        public void Dispose()
        {
            Data = null;
        }
    }
}

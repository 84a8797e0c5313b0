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

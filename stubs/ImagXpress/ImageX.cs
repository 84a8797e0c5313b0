// Stand-in for Accusoft ImagXpress (not Accusoft code): ImageX, SaveOptions, TiffOptions, ImageXFormat, Compression,
// written from the callers in 039_ElvaRo/src/TiffUtilities.vb. Only the members they call. Images are loaded by
// System.Drawing; a G4 TIFF is written by libtiff (LibTiff.cs), as a 1-bit image with CCITT group 4 compression.
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Runtime.InteropServices;

namespace Accusoft.ImagXpressSdk
{
    public enum ImageXFormat
    {
        Tiff
    }

    public enum Compression
    {
        /// <summary>CCITT group 4, 1 bit per pixel.</summary>
        G4,
        /// <summary>Keep the pixels as they are (written as a TIFF by System.Drawing, colour and grey kept).</summary>
        Same
    }

    /// <summary>TIFF settings of a save.</summary>
    public sealed class TiffOptions
    {
        public Compression Compression { get; set; }
    }

    /// <summary>How an image is saved.</summary>
    public sealed class SaveOptions
    {
        public SaveOptions()
        {
            Tiff = new TiffOptions();
        }

        public ImageXFormat Format { get; set; }

        public TiffOptions Tiff { get; private set; }
    }

    /// <summary>One loaded image.</summary>
    public sealed class ImageX : IDisposable
    {
        private Bitmap _bitmap;

        private ImageX(Bitmap bitmap)
        {
            _bitmap = bitmap;
        }

        /// <summary>Loads an image from its encoded bytes (TIFF, PNG, BMP, JPEG, GIF).</summary>
        public static ImageX FromByteArray(ImagXpress imagXpress, byte[] data)
        {
            if (imagXpress == null) throw new ArgumentNullException(nameof(imagXpress));
            if (data == null) throw new ArgumentNullException(nameof(data));
            imagXpress.CheckNotDisposed();
            using (var ms = new MemoryStream(data))
            using (var img = Image.FromStream(ms))
            {
                var copy = new Bitmap(img);
                copy.SetResolution(img.HorizontalResolution, img.VerticalResolution);
                return new ImageX(copy);
            }
        }

        /// <summary>Loads an image from a file; the file is not kept open.</summary>
        public static ImageX FromFile(ImagXpress imagXpress, string fileName)
        {
            if (imagXpress == null) throw new ArgumentNullException(nameof(imagXpress));
            imagXpress.CheckNotDisposed();
            return FromByteArray(imagXpress, File.ReadAllBytes(fileName));
        }

        /// <summary>Saves the image to a file, replacing it.</summary>
        public void Save(string fileName, SaveOptions options)
        {
            byte[] tiff = EncodeTiff(options);
            File.WriteAllBytes(fileName, tiff);
        }

        /// <summary>Writes the image to a stream, from the stream's position on.</summary>
        public void SaveStream(Stream stream, SaveOptions options)
        {
            if (stream == null) throw new ArgumentNullException(nameof(stream));
            byte[] tiff = EncodeTiff(options);
            stream.Write(tiff, 0, tiff.Length);
        }

        private byte[] EncodeTiff(SaveOptions options)
        {
            if (_bitmap == null) throw new ObjectDisposedException(nameof(ImageX));
            if (options == null) throw new ArgumentNullException(nameof(options));
            if (options.Tiff.Compression == Compression.Same)
            {
                using (var ms = new MemoryStream())
                {
                    _bitmap.Save(ms, ImageFormat.Tiff);
                    return ms.ToArray();
                }
            }
            int stride;
            byte[] bits = ToOneBit(_bitmap, out stride);
            return LibTiff.WriteG4(bits, stride, _bitmap.Width, _bitmap.Height, _bitmap.HorizontalResolution, _bitmap.VerticalResolution);
        }

        /// <summary>
        /// Packs the image into 1 bit per pixel rows, most significant bit first, a set bit for a black
        /// pixel (luminance under half, transparent counts as white).
        /// </summary>
        private static byte[] ToOneBit(Bitmap source, out int stride)
        {
            int width = source.Width, height = source.Height;
            var rect = new Rectangle(0, 0, width, height);
            stride = (width + 7) / 8;
            var result = new byte[stride * height];
            using (var argb = new Bitmap(width, height, PixelFormat.Format32bppArgb))
            {
                using (Graphics g = Graphics.FromImage(argb))
                {
                    g.Clear(Color.White);
                    g.DrawImage(source, rect);
                }
                BitmapData data = argb.LockBits(rect, ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);
                var src = new byte[data.Stride * height];
                Marshal.Copy(data.Scan0, src, 0, src.Length);
                int srcStride = data.Stride;
                argb.UnlockBits(data);
                for (int y = 0; y < height; y++)
                {
                    for (int x = 0; x < width; x++)
                    {
                        int i = y * srcStride + x * 4;
                        int lum = (src[i + 2] * 299 + src[i + 1] * 587 + src[i] * 114) / 1000;
                        if (lum < 128)
                        {
                            result[y * stride + (x >> 3)] |= (byte)(0x80 >> (x & 7));
                        }
                    }
                }
            }
            return result;
        }

        public void Dispose()
        {
            if (_bitmap != null)
            {
                _bitmap.Dispose();
                _bitmap = null;
            }
        }
    }
}

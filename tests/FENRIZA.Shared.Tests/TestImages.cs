/*
 * Helpers that draw small in-memory bitmaps, encode them as PNG or TIFF bytes, and read back frame
 * counts, sizes and dark-pixel counts so image tests can assert on the results.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;

namespace FENRIZA.Shared.Tests
{
    /// <summary>Makes small images for the tests.</summary>
    internal static class TestImages
    {
        internal static Bitmap Page(int width, int height, Color fill, Rectangle? black = null)
        {
            Bitmap bmp = new Bitmap(width, height, PixelFormat.Format32bppArgb);
            // The resolution is 200 dpi on both axes, so pages encoded from this bitmap carry that
            // resolution.
            bmp.SetResolution(200, 200);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(fill);
                // Without a rectangle, the page is the fill colour alone.
                if (black.HasValue) g.FillRectangle(Brushes.Black, black.Value);
            }
            return bmp;
        }

        internal static byte[] Png(Bitmap bmp)
        {
            using (MemoryStream ms = new MemoryStream())
            {
                bmp.Save(ms, ImageFormat.Png);
                return ms.ToArray();
            }
        }

        internal static byte[] Tiff(Bitmap bmp)
        {
            using (MemoryStream ms = new MemoryStream())
            {
                bmp.Save(ms, ImageFormat.Tiff);
                return ms.ToArray();
            }
        }

        internal static int FrameCount(byte[] image)
        {
            // The stream stays open while the image is in use, as GDI+ requires for images loaded
            // from a stream.
            using (MemoryStream ms = new MemoryStream(image))
            using (Image img = Image.FromStream(ms))
                return img.GetFrameCount(FrameDimension.Page);
        }

        internal static Size SizeOf(byte[] image)
        {
            using (MemoryStream ms = new MemoryStream(image))
            using (Image img = Image.FromStream(ms))
                return img.Size;
        }

        /// <summary>
        /// Counts pixels in the area whose R+G+B is under 300. Black (0) counts, while white (765)
        /// and grey 128,128,128 (384) do not. Right and Bottom are excluded, so an 8x8 black
        /// rectangle at the origin yields at most 64.
        /// </summary>
        internal static int DarkPixels(Bitmap bmp, Rectangle area)
        {
            int count = 0;
            for (int y = area.Top; y < area.Bottom; y++)
                for (int x = area.Left; x < area.Right; x++)
                {
                    Color c = bmp.GetPixel(x, y);
                    if (c.R + c.G + c.B < 300) count++;
                }
            return count;
        }
    }
}

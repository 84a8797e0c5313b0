/*
 * Turns GDI+ bitmaps into 32-bit ARGB or 1-bit black-and-white copies. ConvertToRGB only redraws
 * the image onto a 32bppArgb canvas. ConvertToBitonal first brings the input to 32bppArgb the same
 * way, then copies its pixels out and thresholds each pixel's R+G+B sum into packed bits. It
 * writes those bits into a new 1bppIndexed bitmap. Both methods return a new bitmap that the
 * caller must dispose, and neither disposes its input.
 */
using System.Runtime.InteropServices;
using System.Drawing;
using System.Drawing.Imaging;

namespace FENRIZA.Shared.ImageManipulation
{
    public static class BitonalConverter
    {
        public static Bitmap ConvertToRGB(Bitmap original)
        {
            Bitmap rgbbitmap = new Bitmap(original.Width, original.Height, PixelFormat.Format32bppArgb);
            // DrawImageUnscaled draws at the image's physical size, so giving the canvas the
            // source's DPI makes the draw map pixel for pixel.
            rgbbitmap.SetResolution(original.HorizontalResolution, original.VerticalResolution);
            using (Graphics gfx = Graphics.FromImage(rgbbitmap))
            {
                gfx.DrawImageUnscaled(original, 0, 0);
            }
            return (rgbbitmap);
        }

        public static Bitmap ConvertToBitonal(Bitmap original)
        {
            Bitmap rgbbitmap = null;
            // An input that is already 32bppArgb is read directly. Any other input is redrawn into
            // a temporary copy, which is disposed at the end only because it is not the input.
            if (original.PixelFormat != PixelFormat.Format32bppArgb)
            {
                rgbbitmap = new Bitmap(original.Width, original.Height, PixelFormat.Format32bppArgb);
                rgbbitmap.SetResolution(original.HorizontalResolution, original.VerticalResolution);
                using (Graphics gfx = Graphics.FromImage(rgbbitmap))
                {
                    gfx.DrawImageUnscaled(original, 0, 0);
                }
            }
            else
            {
                rgbbitmap = original;
            }

            BitmapData rgbData = rgbbitmap.LockBits(new Rectangle(0, 0, rgbbitmap.Width, rgbbitmap.Height),
            ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb);

            int length = rgbData.Stride * rgbData.Height;
            byte[] rgbPixels = new byte[length];

            // Copying the whole locked buffer lets the bitmap be unlocked before the output is
            // built.
            Marshal.Copy(rgbData.Scan0, rgbPixels, 0, length);

            rgbbitmap.UnlockBits(rgbData);

            Bitmap bitonalbitmap = new Bitmap(rgbbitmap.Width,
            rgbbitmap.Height, PixelFormat.Format1bppIndexed);
            bitonalbitmap.SetResolution(original.HorizontalResolution, original.VerticalResolution);

            BitmapData bitonalData = bitonalbitmap.LockBits(new Rectangle(0, 0, bitonalbitmap.Width,
            bitonalbitmap.Height), ImageLockMode.WriteOnly,
            PixelFormat.Format1bppIndexed);

            length = bitonalData.Stride * bitonalData.Height;
            byte[] bitonalPixels = new byte[length];

            int rgbi;
            int bitoni = 0;
            byte bitonalByte = 0;
            byte bitmask = 0x80;

            int height = rgbbitmap.Height;
            int width = rgbbitmap.Width;

            int threshold = 500;

            for (int y = 0; y < height; y++)
            {
                rgbi = y * rgbData.Stride;
                bitoni = y * bitonalData.Stride;
                bitonalByte = 0;
                // Each row starts a fresh byte because 1bpp rows are padded out to Stride. The
                // first pixel of every row therefore lands in the high bit.
                bitmask = 0x80;
                for (int x = 0; x < width; x++)
                {
                    // 32bppArgb bytes are stored as B, G, R, A, so offsets 2, 1 and 0 are red,
                    // green and blue, and alpha is ignored. A sum above 500 out of a possible 765
                    // sets the bit: (200, 180, 130) sums to 510 and sets it, and the default 1bpp
                    // palette shows a set bit as white.
                    if (rgbPixels[rgbi + 2] + rgbPixels[rgbi + 1]
                    + rgbPixels[rgbi + 0] > threshold)
                    {
                        bitonalByte += bitmask;
                    }
                    if (bitmask == 0x01)
                    {
                        bitonalPixels[bitoni] = bitonalByte;
                        ++bitoni;
                        bitonalByte = 0;
                        bitmask = 0x80;
                    }
                    else
                    {
                        bitmask >>= 1;
                    }
                    rgbi += 4;
                }
                // Writes out a partial byte at the end of a row. A 10-pixel row writes one full
                // byte, then a byte holding only its two high bits.
                if (bitmask != 0x80)
                {
                    bitonalPixels[bitoni] = bitonalByte;
                }
            }

            Marshal.Copy(bitonalPixels, 0, bitonalData.Scan0, length);
            bitonalbitmap.UnlockBits(bitonalData);

            if (rgbbitmap != original)
            {
                rgbbitmap.Dispose();
            }

            return (bitonalbitmap);
        }
    }
}

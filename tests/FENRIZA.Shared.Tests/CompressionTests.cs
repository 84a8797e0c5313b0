/*
 * Runs ImageHelper's TIFF compression through Magick.NET and reads the chosen codec straight from
 * the Compression tag of the result. That lets each test tell Group 4, JPEG and pass-through
 * outcomes apart without decoding any pixels.
 */
using System;
using System.Drawing;
using System.IO;
using FENRIZA.Shared.ImageManipulation;
using Xunit;

namespace FENRIZA.Shared.Tests
{
    /// <summary>ImageHelper's TIFF compression through Magick.NET (its Linux native library, under Mono, beside GDI+).</summary>
    public class CompressionTests
    {
        /// <summary>The Compression tag (259) of the first page of a little-endian TIFF.</summary>
        private static int TiffCompression(byte[] tiff)
        {
            Assert.Equal((byte)'I', tiff[0]);
            // Bytes 4 to 7 of the header hold the offset of the first image file directory, which
            // begins with a 16-bit entry count.
            int ifd = BitConverter.ToInt32(tiff, 4);
            int count = BitConverter.ToUInt16(tiff, ifd);
            for (int i = 0; i < count; i++)
            {
                // Each directory entry is 12 bytes: tag, type, count, then the value, which for a
                // short sits in the first two bytes at offset 8.
                int entry = ifd + 2 + i * 12;
                if (BitConverter.ToUInt16(tiff, entry) == 259)
                    return BitConverter.ToUInt16(tiff, entry + 8);
            }
            // A missing tag means the TIFF default, 1, no compression.
            return 1;
        }

        [Fact]
        public void ColourImageBecomesGroup4WhenTheFormatIsNotKept()
        {
            byte[] png;
            using (Bitmap page = TestImages.Page(64, 64, Color.Red, new Rectangle(0, 0, 32, 32)))
                png = TestImages.Png(page);

            // A red page with a drawn box still comes out as bitonal Group 4 when the format need
            // not be kept.
            byte[] tiff = ImageHelper.CompressTiff(png, false);
            Assert.Equal(4, TiffCompression(tiff));   // CCITT Group 4
            Assert.Equal(new Size(64, 64), TestImages.SizeOf(tiff));
        }

        [Fact]
        public void ColourImageIsJpegCompressedWhenTheFormatIsKept()
        {
            byte[] png;
            using (Bitmap page = TestImages.Page(64, 64, Color.Red))
                png = TestImages.Png(page);

            Assert.Equal(7, TiffCompression(ImageHelper.CompressTiff(png, true)));   // JPEG
        }

        [Fact]
        public void AGroup4ImageComesBackUnchanged()
        {
            byte[] png;
            using (Bitmap page = TestImages.Page(64, 64, Color.White))
                png = TestImages.Png(page);
            byte[] group4 = ImageHelper.CompressTiff(png, false);

            // Assert.Same demands the very array passed in, so Group 4 input must come back
            // without re-encoding or copying.
            Assert.Same(group4, ImageHelper.CompressTiff(group4, false));
        }

        [Fact]
        public void StreamCompressionAlwaysReencodes()
        {
            byte[] png;
            using (Bitmap page = TestImages.Page(32, 32, Color.White))
                png = TestImages.Png(page);
            using (MemoryStream result = ImageHelper.CompressTiffToStream(new MemoryStream(png), false))
                Assert.Equal(4, TiffCompression(result.ToArray()));
        }

        [Fact]
        public void WhiteBecomesTransparent()
        {
            using (Bitmap page = TestImages.Page(20, 20, Color.White, new Rectangle(0, 0, 10, 10)))
            using (Bitmap result = ImageHelper.ConvertImageWhiteToTransparentBitmap((Bitmap)page.Clone()))
            {
                // The white background at (15,15) turns fully transparent, while the drawn box at
                // (5,5) stays opaque.
                Assert.Equal(0, result.GetPixel(15, 15).A);
                Assert.Equal(255, result.GetPixel(5, 5).A);
            }
        }
    }
}

/*
 * Exercises the Tiff helpers: counting and splitting a generated three-page TIFF, the single-page
 * and empty cases of merging, and converting a 32-bit bitmap to 1-bit with a count of its black
 * pixels.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using FENRIZA.Utilities.Misc;
using Xunit;

namespace FENRIZA.Utilities.Tests
{
    public class TiffTests
    {
        [Fact]
        public void MultiPageTiffIsCountedAndSplitIntoPages()
        {
            var multi = MadeTiff.Pages(3, 64, 40, 10);
            // PageCount takes a file path, so the bytes go to a uniquely named temp file, and the
            // finally block removes it even if the count is wrong.
            var file = Path.Combine(Path.GetTempPath(), "058-multi-" + Guid.NewGuid().ToString("N") + ".tif");
            File.WriteAllBytes(file, multi);
            try
            {
                Assert.Equal(3, Tiff.PageCount(file));
            }
            finally { File.Delete(file); }

            // ToSinglePages works on the bytes directly, so it can run after the file is gone.
            var pages = Tiff.ToSinglePages(multi);
            Assert.Equal(3, pages.Count);
            // Each page comes back as a TIFF file of its own.
            Assert.All(pages, p => Assert.Equal(new byte[] { 0x49, 0x49, 0x2A, 0x00 }, new[] { p[0], p[1], p[2], p[3] }));
        }

        [Fact]
        public void FromSinglePagesToMultiPage_OnePageComesBackUnchangedAndNoneThrows()
        {
            var one = new List<byte[]> { new byte[] { 1, 2, 3 } };
            // A single page is handed back as the same array, not as a re-encoded copy, and an
            // empty list throws ArgumentException.
            Assert.Same(one[0], Tiff.FromSinglePagesToMultiPage(one));
            Assert.Throws<ArgumentException>(() => Tiff.FromSinglePagesToMultiPage(new List<byte[]>()));
        }

        [Fact]
        public void Convert32bppTo1bpp_KeepsBlackAndWhitePixels()
        {
            using (var src = new Bitmap(64, 40, PixelFormat.Format32bppArgb))
            {
                src.SetResolution(200, 200);
                using (var g = Graphics.FromImage(src))
                {
                    g.Clear(Color.White);
                    g.FillRectangle(Brushes.Black, 0, 0, 64, 10);
                }
                // The count over the whole 64 x 40 area comes to exactly 640 only if the
                // conversion keeps the bar black and the rest white.
                using (var mono = Tiff.Convert32bppTo1bpp(src))
                {
                    Assert.Equal(PixelFormat.Format1bppIndexed, mono.PixelFormat);
                    // The bar covers the top 10 rows: 64 x 10 black pixels.
                    Assert.Equal(640, Tiff.GetBlackPixelCount(mono, new Rectangle(0, 0, 64, 40)));
                }
            }
        }
    }
}

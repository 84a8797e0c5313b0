using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using FENRIZA.AppServices.Utility;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    /// <summary>
    /// TIFF work under Mono's System.Drawing (libgdiplus). libgdiplus saves TIFF only from 32bpp
    /// bitmaps and has no multi-frame SaveAdd: FromSinglePagesToMultiPage (two or more pages) and
    /// CropTopOfTIF (a 1bpp clone) need Windows GDI+.
    /// </summary>
    public class TiffTests
    {
        /// <summary>A 32bpp page: white with the bar and box of TiffFile.Drawn, at 200 dpi.</summary>
        internal static Bitmap Page(int width, int height, int boxX)
        {
            Bitmap bitmap = new Bitmap(width, height, PixelFormat.Format32bppArgb);
            bitmap.SetResolution(200, 200);
            using (Graphics g = Graphics.FromImage(bitmap))
            {
                g.Clear(Color.White);
                g.FillRectangle(Brushes.Black, 0, 10, width, 4);
                g.FillRectangle(Brushes.Black, boxX, 40, 30, 30);
            }
            return bitmap;
        }

        internal static bool IsBlack(Bitmap bitmap, int x, int y)
        {
            return bitmap.GetPixel(x, y).GetBrightness() < 0.5f;
        }

        [Fact]
        public void Multipage_tiff_is_counted_and_split_into_pages()
        {
            byte[] tiff = TiffFile.Build(TiffFile.Drawn(120, 100, 10), TiffFile.Drawn(120, 100, 70));
            string file = Path.Combine(Path.GetTempPath(), "appservices-" + Guid.NewGuid().ToString("N") + ".tif");
            File.WriteAllBytes(file, tiff);
            try
            {
                Assert.Equal(2, Tiff.PageCount(file));
                List<Image> images = Tiff.GetSinglePages(file);
                Assert.Equal(2, images.Count);
                Assert.True(IsBlack((Bitmap)images[1], 80, 50));
                Assert.False(IsBlack((Bitmap)images[1], 20, 50));
                images.ForEach(i => i.Dispose());
            }
            finally
            {
                File.Delete(file);
            }

            // (libgdiplus saves the first frame whichever frame is active, so only the first
            // page's content is checked here)
            List<byte[]> split = Tiff.ToSinglePages(tiff);
            Assert.Equal(2, split.Count);
            using (Bitmap first = new Bitmap(new MemoryStream(split[0])))
            {
                Assert.Equal(1, first.GetFrameCount(FrameDimension.Page));
                Assert.True(IsBlack(first, 20, 50));
                Assert.False(IsBlack(first, 80, 50));
            }
            // one page is handed back as it is; none is an error
            Assert.Same(split[0], Tiff.FromSinglePagesToMultiPage(new List<byte[]> { split[0] }));
            Assert.Throws<ArgumentException>(() => Tiff.FromSinglePagesToMultiPage(new List<byte[]>()));
        }

        [Fact]
        public void Black_pixels_are_counted_on_1bpp_and_32bpp_pages()
        {
            using (Bitmap page = Page(120, 100, 10))
            using (Bitmap mono = Tiff.Convert32bppTo1bpp(page))
            {
                Assert.Equal(PixelFormat.Format1bppIndexed, mono.PixelFormat);
                // the bar (120 x 4) and the box (30 x 30)
                Assert.Equal(120 * 4 + 30 * 30, Tiff.GetBlackPixelCount(mono, new Rectangle(0, 0, 120, 100)));
                Assert.Equal(30 * 30, Tiff.GetBlackPixelCount(page, new Rectangle(0, 20, 120, 80)));
                Assert.Equal(-1, Tiff.GetBlackPixelCount(mono, new Rectangle(0, 0, 120, 100), true));
                Assert.Equal(0, Tiff.GetBlackPixelCount(mono, new Rectangle(60, 20, 60, 80)));
            }
        }

        [Fact]
        public void Shrink1bppBmp_keeps_a_set_pixel_in_its_place()
        {
            using (Bitmap source = new Bitmap(16, 2, PixelFormat.Format1bppIndexed))
            using (Bitmap target = new Bitmap(8, 1, PixelFormat.Format1bppIndexed))
            {
                // 16 x 2 pixels with only the first one set, shrunk to 8 x 1
                BitmapData data = source.LockBits(new Rectangle(0, 0, 16, 2), ImageLockMode.WriteOnly, PixelFormat.Format1bppIndexed);
                System.Runtime.InteropServices.Marshal.Copy(new byte[data.Stride * 2], 0, data.Scan0, data.Stride * 2);
                System.Runtime.InteropServices.Marshal.WriteByte(data.Scan0, 0x80);
                source.UnlockBits(data);

                Tiff.Shrink1bppBmp(source, target, 0, 0, 16, 2);

                data = target.LockBits(new Rectangle(0, 0, 8, 1), ImageLockMode.ReadOnly, PixelFormat.Format1bppIndexed);
                byte first = System.Runtime.InteropServices.Marshal.ReadByte(data.Scan0);
                target.UnlockBits(data);
                Assert.Equal(0x80, first);
            }
        }
    }
}

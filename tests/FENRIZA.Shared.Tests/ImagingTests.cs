/*
 * Round-trips the TIFF, bitonal, white-space, stamp and resize helpers on small generated pages.
 * Results are checked by size and by counting dark pixels in chosen rectangles. Most pages are
 * white with one dark rectangle placed where a later check expects it, so a moved, lost or
 * reordered image shows up as a zero or low count. Stamping is driven by a SortedList of string
 * settings, and RemoveStamp takes the same settings to undo what Stamp added.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using FENRIZA.Shared.ImageConversion;
using FENRIZA.Shared.ImageManipulation;
using Xunit;

namespace FENRIZA.Shared.Tests
{
    public class ImagingTests
    {
        /// <summary>
        /// Builds one 160 x 200 page as a 1bpp TIFF with the given rectangle dark, the form the
        /// merge and split helpers take. Rectangle.Empty gives a blank page.
        /// </summary>
        private static byte[] BitonalTiffPage(Rectangle black)
        {
            using (Bitmap page = TestImages.Page(160, 200, Color.White, black))
            using (Bitmap bitonal = BitonalConverter.ConvertToBitonal(page))
                return Tiff.FromBitmap(bitonal);
        }

        [Fact]
        public void MergeThenSplitKeepsEveryPageInOrder()
        {
            List<byte[]> pages = new List<byte[]>
            {
                BitonalTiffPage(new Rectangle(0, 0, 10, 10)),
                BitonalTiffPage(new Rectangle(50, 50, 10, 10)),
                BitonalTiffPage(new Rectangle(100, 100, 10, 10))
            };

            byte[] multi = Tiff.FromSinglePagesToMultiPage(pages);
            Assert.Equal(3, TestImages.FrameCount(multi));

            List<byte[]> split = Tiff.ToSinglePages(multi);
            Assert.Equal(3, split.Count);
            using (MemoryStream ms = new MemoryStream(split[1]))
            using (Bitmap second = new Bitmap(ms))
            {
                Assert.Equal(1, TestImages.FrameCount(split[1]));
                // Only page two has its box at 50,50. The empty 0,0 corner shows that the first
                // page's box did not land here, so the order held.
                Assert.True(TestImages.DarkPixels(second, new Rectangle(50, 50, 10, 10)) > 90);
                Assert.Equal(0, TestImages.DarkPixels(second, new Rectangle(0, 0, 10, 10)));
            }
        }

        [Fact]
        public void MergeOfNoPagesIsRefused()
        {
            // Assert.Throws matches the exact type, so an empty list must raise ArgumentException
            // itself, not a subclass.
            Assert.Throws<System.ArgumentException>(() => Tiff.FromSinglePagesToMultiPage(new List<byte[]>()));
        }

        [Fact]
        public void PageCountAndSinglePagesReadAFile()
        {
            byte[] multi = Tiff.FromSinglePagesToMultiPage(new List<byte[]> { BitonalTiffPage(Rectangle.Empty), BitonalTiffPage(Rectangle.Empty) });
            string path = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid().ToString("N") + ".tif");
            File.WriteAllBytes(path, multi);
            try
            {
                // Counting and splitting both read from a path, so the merged bytes go through a
                // temporary file that is removed afterwards.
                Assert.Equal(2, Tiff.PageCount(path));
                List<Image> images = Tiff.GetSinglePages(path);
                Assert.Equal(2, images.Count);
                images.ForEach(i => i.Dispose());
            }
            finally
            {
                File.Delete(path);
            }
        }

        [Fact]
        public void BitonalConversionUsesTheBrightnessThreshold()
        {
            using (Bitmap page = new Bitmap(16, 1, PixelFormat.Format32bppArgb))
            {
                page.SetResolution(200, 200);
                // The two grays sit only a few units either side of the threshold, so a shifted
                // cutoff or a different brightness formula flips one half.
                for (int x = 0; x < 8; x++) page.SetPixel(x, 0, Color.FromArgb(170, 170, 170)); // 510 > 500: white
                for (int x = 8; x < 16; x++) page.SetPixel(x, 0, Color.FromArgb(166, 166, 166)); // 498: black
                using (Bitmap bitonal = BitonalConverter.ConvertToBitonal(page))
                {
                    Assert.Equal(PixelFormat.Format1bppIndexed, bitonal.PixelFormat);
                    // On a 1bpp result GetPixel returns the palette colour, so red is 255 for
                    // white and 0 for black.
                    Assert.Equal(255, bitonal.GetPixel(3, 0).R);
                    Assert.Equal(0, bitonal.GetPixel(12, 0).R);
                }
            }
        }

        [Fact]
        public void WhiteSpaceOnTopGrowsThePageAndMovesTheImageDown()
        {
            using (Bitmap page = TestImages.Page(100, 100, Color.Black))
            {
                Rectangle rect;
                string errors;
                // With TOP and false, 40 white rows go above and the page grows from 100 to 140
                // high. The rect reports where the original 100 x 100 image now sits.
                using (Image result = ImageFunctions.AddWhiteSpace(page, 40, PageSide.TOP, false, out rect, out errors))
                using (Bitmap bmp = new Bitmap(result))
                {
                    Assert.Equal(string.Empty, errors);
                    Assert.Equal(new Size(100, 140), result.Size);
                    Assert.Equal(new Rectangle(0, 40, 100, 100), rect);
                    Assert.Equal(0, TestImages.DarkPixels(bmp, new Rectangle(0, 0, 100, 40)));
                    // Rows 45 to 134 lie inside the moved black image, 9000 pixels in all, so more
                    // than 8000 dark shows it arrived intact.
                    Assert.True(TestImages.DarkPixels(bmp, new Rectangle(0, 45, 100, 90)) > 8000);
                }
            }
        }

        [Fact]
        public void WhiteSpaceKeepingTheSizeSqueezesTheImage()
        {
            using (Bitmap page = TestImages.Page(100, 100, Color.Black))
            {
                Rectangle rect;
                string errors;
                // With true the page stays 100 x 100, so the 30 white columns on the right leave
                // the image 70 wide.
                using (Image result = ImageFunctions.AddWhiteSpace(page, 30, PageSide.RIGHT, true, out rect, out errors))
                {
                    Assert.Equal(new Size(100, 100), result.Size);
                    Assert.Equal(new Rectangle(0, 0, 70, 100), rect);
                }
            }
        }

        [Fact]
        public void StampAddsTextInAWhiteBandAndRemoveStampTakesItOff()
        {
            byte[] tiff;
            using (Bitmap page = TestImages.Page(400, 300, Color.White))
                tiff = TestImages.Tiff(page);
            // Text holds the {x} and {xx} page placeholders. AddWhiteSpace True with
            // PreserveOriginalImageDimensions False and TOP asks for a new band above the page
            // rather than writing over it.
            SortedList<string, string> settings = new SortedList<string, string>
            {
                { "Text", "FILED {x} of {xx}" }, { "FontName", "DejaVu Sans" }, { "FontSize", "12" }, { "TextColor", "Black" },
                { "XLoc", "5" }, { "YLoc", "5" }, { "AddWhiteSpace", "True" }, { "PreserveOriginalImageDimensions", "False" },
                { "PageSideToApplyAnnotation", "TOP" }, { "AnnotationTextDirection", "HORIZONTAL" },
                { "AnnotationImagePosition", "BEFORETEXT" }, { "AnnotationImageHeight", "0" }, { "RetainReceivedImageFormat", "False" },
                { "IsPDF", "False" }
            };

            AnnotateStamp stamper = new AnnotateStamp();
            byte[] stamped = stamper.Stamp(tiff, settings);
            Size size = TestImages.SizeOf(stamped);
            Assert.Equal(400, size.Width);
            Assert.True(size.Height > 300);
            using (MemoryStream ms = new MemoryStream(stamped))
            using (Bitmap bmp = new Bitmap(ms))
            {
                // The band is what Stamp added above the 300 original rows. It must hold the dark
                // text, while the white page below it stays free of dark pixels.
                int band = size.Height - 300;
                Assert.True(TestImages.DarkPixels(bmp, new Rectangle(0, 0, 400, band)) > 20);
                Assert.Equal(0, TestImages.DarkPixels(bmp, new Rectangle(0, band, 400, 300)));
            }

            // Given the same settings, RemoveStamp takes the band away again, back to 400 x 300.
            byte[] removed = stamper.RemoveStamp(stamped, settings, null);
            Assert.Equal(new Size(400, 300), TestImages.SizeOf(removed));
        }

        [Fact]
        public void StampWithAnImagePutsTheImageBeforeTheText()
        {
            byte[] tiff;
            using (Bitmap page = TestImages.Page(300, 200, Color.White))
                tiff = TestImages.Tiff(page);
            byte[] signature;
            using (Bitmap sig = TestImages.Page(40, 20, Color.Black))
                signature = TestImages.Png(sig);
            // AddWhiteSpace False keeps the page at 300 x 200, so the image and text are drawn
            // over the page itself.
            SortedList<string, string> settings = new SortedList<string, string>
            {
                { "Text", "OK" }, { "FontSize", "10" }, { "XLoc", "0" }, { "YLoc", "0" }, { "AddWhiteSpace", "False" },
                { "AnnotationImagePosition", "BEFORETEXT" }, { "AnnotationImageHeight", "20" }
            };

            byte[] stamped = new AnnotateStamp().Stamp(tiff, settings, signature);
            using (MemoryStream ms = new MemoryStream(stamped))
            using (Bitmap bmp = new Bitmap(ms))
            {
                Assert.Equal(new Size(300, 200), bmp.Size);
                // The 40 x 20 black image drawn at 0,0 before the text fills more than 700 of the
                // 800 pixels in that corner.
                Assert.True(TestImages.DarkPixels(bmp, new Rectangle(0, 0, 40, 20)) > 700);
            }
        }

        [Fact]
        public void PageNumbersAreFilledIn()
        {
            Assert.Equal("Page 2 of 7", Annotation.ReplaceAnnotationPageNumbers("Page {x} of {xx}", 2, 7));
        }

        [Fact]
        public void IsColorTellsGrayFromColour()
        {
            using (Bitmap gray = TestImages.Page(10, 10, Color.Gray))
            using (Bitmap red = TestImages.Page(10, 10, Color.Red))
            {
                // A neutral gray must not count as colour; pure red must.
                Assert.False(AnnotateStamp.IsColor(gray));
                Assert.True(AnnotateStamp.IsColor(red));
            }
        }

        [Fact]
        public void SignatureWatermarkAddsTheDateLineBelow()
        {
            using (Bitmap sig = TestImages.Page(500, 100, Color.White, new Rectangle(10, 10, 100, 50)))
            using (Bitmap marked = Tiff.AddWaterMarkToSignature(sig, true, "2024-CV-1"))
            {
                // Only growth is checked: the result keeps at least the 500 width and gains height
                // for the added line.
                Assert.True(marked.Width >= 500);
                Assert.True(marked.Height > 100);
            }
        }

        [Fact]
        public void ResizeKeepsTheAspectRatio()
        {
            using (Bitmap page = TestImages.Page(1000, 500, Color.White))
                Assert.Equal(new Size(250, 125), TestImages.SizeOf(Tiff.ResizeImage(TestImages.Png(page), 250)));
        }
    }
}

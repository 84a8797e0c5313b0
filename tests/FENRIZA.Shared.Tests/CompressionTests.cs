using System.Drawing;
using FENRIZA.Shared.ImageManipulation;
using ImageMagick;
using Xunit;

namespace FENRIZA.Shared.Tests
{
    /// <summary>ImageHelper's TIFF compression through Magick.NET (its Linux native library runs under Mono).</summary>
    public class CompressionTests
    {
        [Fact]
        public void ColourImageBecomesGroup4WhenTheFormatIsNotKept()
        {
            byte[] png;
            using (Bitmap page = TestImages.Page(64, 64, Color.Red, new Rectangle(0, 0, 32, 32)))
                png = TestImages.Png(page);

            byte[] tiff = ImageHelper.CompressTiff(png, false);
            using (MagickImage image = new MagickImage(tiff))
            {
                Assert.Equal(MagickFormat.Tiff, image.Format);
                Assert.Equal(CompressionMethod.Group4, image.Compression);
            }
        }

        [Fact]
        public void ColourImageIsJpegCompressedWhenTheFormatIsKept()
        {
            byte[] png;
            using (Bitmap page = TestImages.Page(64, 64, Color.Red))
                png = TestImages.Png(page);

            using (MagickImage image = new MagickImage(ImageHelper.CompressTiff(png, true)))
                Assert.Equal(CompressionMethod.JPEG, image.Compression);
        }

        [Fact]
        public void AGroup4ImageComesBackUnchanged()
        {
            byte[] png;
            using (Bitmap page = TestImages.Page(64, 64, Color.White))
                png = TestImages.Png(page);
            byte[] group4 = ImageHelper.CompressTiff(png, false);

            Assert.Same(group4, ImageHelper.CompressTiff(group4, false));
        }

        [Fact]
        public void WhiteBecomesTransparent()
        {
            using (Bitmap page = TestImages.Page(20, 20, Color.White, new Rectangle(0, 0, 10, 10)))
            using (Bitmap result = ImageHelper.ConvertImageWhiteToTransparentBitmap((Bitmap)page.Clone()))
            {
                Assert.Equal(0, result.GetPixel(15, 15).A);
                Assert.Equal(255, result.GetPixel(5, 5).A);
            }
        }
    }
}

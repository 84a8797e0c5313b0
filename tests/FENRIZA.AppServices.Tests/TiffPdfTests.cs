using System;
using System.Drawing;
using System.IO;
using System.Text;
using System.Text.RegularExpressions;
using FENRIZA.AppServices.Utility;
using Xunit;

namespace FENRIZA.AppServices.Tests
{
    public class TiffPdfTests
    {
        [Fact]
        public void Tiff_pages_become_a_pdf_with_one_ccitt_image_a_page()
        {
            byte[] tiff = TiffFile.Build(TiffFile.Drawn(400, 240, 20), TiffFile.Drawn(400, 240, 200));

            MemoryStream target = new MemoryStream();
            TiffPdfWriter.TiffToPdf(tiff, target);
            byte[] pdf = target.ToArray();
            string text = Encoding.GetEncoding("ISO-8859-1").GetString(pdf);

            Assert.StartsWith("%PDF-", text);
            Assert.Contains("/Count 2", text);
            // 400 x 240 pixels at 200 dpi: the page in inches (2 x 1.2), as points
            Assert.Contains("/MediaBox [ 0 0 144 86 ]", text);
            Assert.Equal(2, Regex.Matches(text, "/Filter /CCITTFaxDecode").Count);
            Assert.Contains("%%EOF", text);

            // the second page's image, one-dimensional CCITT (/K 0), decodes back to the page:
            // wrapped as a TIFF with Compression 2 it is read by libtiff again
            Match image = Regex.Matches(text, @"/Width 400 /Height 240[^>]*>>[^>]*/Length (\d+) >>\rstream\r")[1];
            int length = int.Parse(image.Groups[1].Value);
            byte[] data = new byte[length];
            Array.Copy(pdf, image.Index + image.Length, data, 0, length);
            byte[] ccittTiff = TiffFile.Build(new TiffFile.Page { Width = 400, Height = 240, Compression = 2, Photometric = 0, Data = data });
            using (Bitmap decoded = new Bitmap(new MemoryStream(ccittTiff)))
            {
                Assert.True(TiffTests.IsBlack(decoded, 5, 11));      // bar
                Assert.True(TiffTests.IsBlack(decoded, 215, 55));    // box
                Assert.False(TiffTests.IsBlack(decoded, 30, 55));    // where the first page's box is
                using (Bitmap mono = Tiff.Convert24BitTo1Bit(decoded))
                    Assert.Equal(400 * 4 + 30 * 30, Tiff.GetBlackPixelCount(mono, new Rectangle(0, 0, 400, 240)));
            }
        }
    }
}

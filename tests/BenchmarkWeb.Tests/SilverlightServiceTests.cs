/*
 * Tests two static helpers. One reads report fields from JSON, reporting success and handing back
 * the values. The other highlights search regions on a page image. The image test draws a white 40
 * by 20 PNG, highlights one region, and samples one pixel inside it and one outside.
 */
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Benchmark.Core;
using BenchmarkWeb.Helpers;
using Xunit;

namespace BenchmarkWeb.Tests
{
    public class SilverlightServiceTests
    {
        [Fact]
        public void Report_fields_are_read_from_json_and_bad_json_is_refused()
        {
            Assert.True(SilverlightService.IsValidHtmlReportFields(
                "[{\"HtmlElementID\":\"f1\",\"ReportField\":{\"QueryFieldId\":12,\"FieldValue\":\"2020\"}}]", out var values));
            // One value per array element, taken from the nested ReportField's id and value.
            Assert.Equal(12, values[0].QueryFieldId);
            Assert.Equal("2020", values[0].FieldValue);

            // Truncated JSON gives false and an empty list, not null.
            Assert.False(SilverlightService.IsValidHtmlReportFields("[{\"HtmlElementID\":", out values));
            Assert.Empty(values);
        }

        [Fact]
        public void Search_regions_are_highlighted_on_the_page_image()
        {
            byte[] page;
            using (var bitmap = new Bitmap(40, 20))
            using (var g = Graphics.FromImage(bitmap))
            using (var stream = new MemoryStream())
            {
                g.Clear(Color.White);
                bitmap.Save(stream, ImageFormat.Png);
                page = stream.ToArray();
            }

            // One region spanning x 5 to 15 and y 5 to 10.
            var regions = SilverlightService.ParseRegions("[{\"ZoneLeft\":5,\"ZoneTop\":5,\"ZoneWidth\":10,\"ZoneHeight\":5}]");
            byte[] result = SilverlightService.HighlightRegions(page, regions);

            using (var image = new Bitmap(new MemoryStream(result)))
            {
                // Pixel (8,7) lies within that region; pixel (30,15) lies outside it.
                Color inside = image.GetPixel(8, 7), outside = image.GetPixel(30, 15);
                // Yellow keeps red at 255 and lowers blue below white's 255.
                Assert.True(inside.B < 255 && inside.R == 255, "the region is tinted yellow");
                Assert.Equal(Color.White.ToArgb(), outside.ToArgb());
            }
        }
    }
}

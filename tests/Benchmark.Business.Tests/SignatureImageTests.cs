/*
 * Checks that DocumentTemplateWordHelper.JpegToTransparentPngBitmap turns a scanned signature's
 * white paper transparent, keeps dark ink opaque and keeps the original size. The input is a
 * 200×80 PNG cleared to white with a black bar drawn on it. Settings are read through a real
 * settings provider on the CourtSql server, where the watermark setting is seeded as False.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Benchmark.Core;
using Benchmark.Data;
using BusinessTestDoubles;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// A judge's stored signature made ready for signing documents (DocumentTemplateWordHelper): its white paper
    /// becomes transparent and the ink stays; the watermark setting is read
    /// through 041 dalSettings on the fake SQL Server on 127.0.0.1.
    /// </summary>
    public class SignatureImageTests : IDisposable
    {
        /// <summary>
        /// Each test instance gets its own server, and Dispose closes it.
        /// </summary>
        private readonly CourtSql _sql = new CourtSql();

        [Fact]
        public void SignaturePaperBecomesTransparentAndTheInkStays()
        {
            // The watermark setting is seeded as False, so the pixels checked hold only paper and
            // ink.
            _sql.Rows("Web_GetSettingByKeyAndCategory", new[] { "SettingKey", "SettingValue", "SettingDataType" }, new object[] { "WebAddSignatureWatermark", "False", "Boolean" });
            var user = new User { PartyId = 17 };
            var settings = new Settings(_sql.Connection, user, new List<ISettings> { new dalSettings(_sql.Connection, user, new MemoryCache()) }, new List<ILog>(), new List<ICourtType>(), null, new MemoryCache());
            var helper = new DocumentTemplateWordHelper(_sql.Connection, user, new List<ILog>(), null, settings, null, null);
            byte[] scan;
            using (var bmp = new Bitmap(200, 80))
            using (var ms = new MemoryStream())
            {
                using (var g = Graphics.FromImage(bmp))
                {
                    g.Clear(Color.White);
                    // The bar covers x 20–179 and y 30–39, so (100,35) lies on ink and (5,5) lies
                    // on paper.
                    g.FillRectangle(Brushes.Black, 20, 30, 160, 10);
                }
                bmp.Save(ms, ImageFormat.Png);
                scan = ms.ToArray();
            }

            // With 0 and 0 passed, the result keeps the scan's 200×80 size.
            using (var full = helper.JpegToTransparentPngBitmap(scan, 0, 0, "2026 CF 000123"))
            {
                Assert.Equal(new Size(200, 80), full.Size);
                Assert.Equal(0, full.GetPixel(5, 5).A);
                Assert.Equal(255, full.GetPixel(100, 35).A);
                // An opaque alpha alone can't show the ink stayed dark, so its brightness must
                // also be under 0.2.
                Assert.True(full.GetPixel(100, 35).GetBrightness() < 0.2f);
            }
            // The helper reads the watermark setting by its key through the settings procedure.
            // Find returns the first such call.
            Assert.Equal("WebAddSignatureWatermark", _sql.Server.Calls.Find(c => c.Text == "EXEC Web_GetSettingByKeyAndCategory").Values["@SettingKey"]);
        }

        public void Dispose() => _sql.Dispose();
    }
}

/*
 * Runs WebPurchase.GetReceiptFromPurchase through real purchase and document providers on the
 * CourtSql server. A blank 850×1100 TIF is written to a temp file for each test. The receipt
 * lookup is seeded with document 71 of extension TIF, and the page lookup with that file's path.
 * The returned bytes must open as a PDF. Settings come from a store that answers every setting
 * with "False". Dispose closes the server and deletes the temp file.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using Benchmark.Core;
using Benchmark.Core.Interfaces.Data;
using Benchmark.Data;
using BusinessTestDoubles;
using PdfSharp.Pdf.IO;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// The receipt of a web purchase (WebPurchase.GetReceiptFromPurchase): its scanned TIF pages, found through
    /// the 041 purchase and document providers on the fake SQL Server on 127.0.0.1, become one PDF.
    /// </summary>
    public class ReceiptTests : IDisposable
    {
        private readonly CourtSql _sql = new CourtSql();
        /// <summary>
        /// A new GUID for each instance keeps repeated or parallel runs from writing to the same
        /// file.
        /// </summary>
        private readonly string _file = Path.Combine(Path.GetTempPath(), "receipt-" + Guid.NewGuid().ToString("N") + ".tif");

        [Fact]
        public void ScannedReceiptPagesBecomeOnePdf()
        {
            // The bitmap is cleared to white, so the saved TIF holds one plain page.
            using (var bmp = new Bitmap(850, 1100))
            {
                using (var g = Graphics.FromImage(bmp)) g.Clear(Color.White);
                bmp.Save(_file, ImageFormat.Tiff);
            }
            // The receipt lookup answers with one document, 71, stored as TIF. The page lookup
            // must then receive 71 as @DocumentId.
            _sql.Rows("Web_GetReceiptForPurchase", new[] { "DocumentId", "DocumentExtension" }, new object[] { 71, "TIF" });
            _sql.Rows("Web_GetPagePath", new[] { "Path" }, new object[] { _file });
            var user = new User { PartyId = 21 };
            var store = new FakeProvider<ISettings>().Answer("GetSettingValue", a => "False");
            var settings = new Settings(_sql.Connection, user, new List<ISettings> { store.Provider }, new List<ILog>(), new List<ICourtType>(), null, new MemoryCache());
            var purchases = new WebPurchase(_sql.Connection, user, new List<ILog>(), new List<IWebPurchase> { new dalWebPurchase(_sql.Connection, user, null) }, null, null, null, null,
                new List<IDocument> { new dalDocument(_sql.Connection, user, null) }, settings);

            byte[] pdf = purchases.GetReceiptFromPurchase(901);

            // One TIF page must give a PDF of exactly one page. Import mode is enough to count the
            // pages.
            using (var read = PdfReader.Open(new MemoryStream(pdf), PdfDocumentOpenMode.Import))
                Assert.Equal(1, read.PageCount);
            // The purchase id passed in reaches the procedure unchanged as
            // @WebPurchaseTransactionID.
            Assert.Equal(901, _sql.Call("Web_GetReceiptForPurchase").Values["@WebPurchaseTransactionID"]);
            Assert.Equal(71, _sql.Call("Web_GetPagePath").Values["@DocumentId"]);
        }

        public void Dispose()
        {
            _sql.Dispose();
            // The file exists only if the test got as far as saving the bitmap, so deletion is
            // guarded.
            if (File.Exists(_file)) File.Delete(_file);
        }
    }
}

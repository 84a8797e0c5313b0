/*
 * Tests that CaseDocket.GetEvidencePDf builds a PDF from the image documents only. A fake document
 * provider returns the same 300×150 PNG for every page request. The result is opened again with
 * PdfSharp to count the pages, and the provider's recorded calls show which documents were read.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Interfaces.Data;
using BusinessTestDoubles;
using PdfSharp.Pdf.IO;
using Xunit;

namespace Benchmark.Business.Tests
{
    /// <summary>
    /// The evidence of a case as one PDF (CaseDocket.GetEvidencePDf): each image document becomes a page of its
    /// own size, read through the document data provider; other documents are left out.
    /// </summary>
    public class DocketPdfTests
    {
        /// <summary>
        /// Builds a blank white PNG of the given size in memory.
        /// </summary>
        private static byte[] Png(int width, int height)
        {
            using (var bmp = new Bitmap(width, height))
            using (var ms = new MemoryStream())
            {
                using (var g = Graphics.FromImage(bmp)) g.Clear(Color.White);
                bmp.Save(ms, ImageFormat.Png);
                return ms.ToArray();
            }
        }

        [Fact]
        public void EachImageDocumentBecomesAPageAndOtherDocumentsAreLeftOut()
        {
            // Every settings lookup answers an empty string.
            var store = new FakeProvider<ISettings>().Answer("GetSettingValue", a => "");
            var settings = new Settings(new ConnectionInfo(), new User(), new List<ISettings> { store.Provider }, new List<ILog>(), new List<ICourtType>(), null, new MemoryCache());
            // Each GetPage call returns a new 300×150 white PNG, whichever document is asked for.
            var documents = new FakeProvider<IDocument>().Answer("GetPage", a => Png(300, 150));
            var dockets = new CaseDocket(new ConnectionInfo(), new User(), new List<ICaseDocket>(), new List<ICase>(), new List<ISettings>(),
                new List<IDocument> { documents.Provider }, new List<IWebPurchase>(), new List<ILog>(), settings, null, null);

            // PNG and TIF count as images; the MP4 document is neither read nor added.
            byte[] pdf = dockets.GetEvidencePDf(new List<EvidenceDocument>
            {
                new EvidenceDocument { DocumentID = 11, DocumentExtension = "PNG" },
                new EvidenceDocument { DocumentID = 12, DocumentExtension = "MP4" },
                new EvidenceDocument { DocumentID = 13, DocumentExtension = "TIF" },
            });

            // Import mode is enough to read the page count of the PDF that was produced.
            using (var read = PdfReader.Open(new MemoryStream(pdf), PdfDocumentOpenMode.Import))
                Assert.Equal(2, read.PageCount);
            // The provider was asked for documents 11 and 13 only, in the order given.
            Assert.Equal(new[] { 11, 13 }, documents.Calls.Select(c => (int)c.Value[0]));
        }
    }
}

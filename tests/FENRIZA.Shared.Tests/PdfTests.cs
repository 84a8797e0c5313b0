/*
 * Checks the PDF helpers by reopening their output with PdfSharp in import mode and reading page
 * counts, sizes, rotation and catalog entries. An ABCpdf Doc holds the document for the image
 * insert. ThreePagePdf builds the shared input: three small TIFF pages, each made PDF/A, then
 * joined into one file.
 */
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using FENRIZA.Shared.ImageManipulation;
using PdfSharp.Pdf;
using PdfSharp.Pdf.IO;
using WebSupergoo.ABCpdf11;
using Xunit;

namespace FENRIZA.Shared.Tests
{
    public class PdfTests
    {
        /// <summary>
        /// Each page's 10 x 10 box sits 10 pixels further right than the last, so the pages differ.
        /// </summary>
        private static byte[] ThreePagePdf()
        {
            List<byte[]> pages = new List<byte[]>();
            for (int i = 0; i < 3; i++)
                using (Bitmap page = TestImages.Page(170, 220, Color.White, new Rectangle(i * 10, 0, 10, 10)))
                    pages.Add(TestImages.Tiff(page));
            byte[] multi;
            using (Bitmap a = TestImages.Page(170, 220, Color.White))
                multi = TestImages.Tiff(a);
            return PDFHelper.SinglePagePDFsToPDF(new[] { PDFHelper.ImageToPDFA(pages[0]), PDFHelper.ImageToPDFA(pages[1]), PDFHelper.ImageToPDFA(pages[2]) });
        }

        [Fact]
        public void ImageBecomesAPdfAPageOfTheImageSize()
        {
            byte[] tiff;
            using (Bitmap page = TestImages.Page(200, 400, Color.White))
                tiff = FENRIZA.Shared.ImageConversion.Tiff.FromBitmap(page);   // 200 dpi: 1 x 2 inches

            byte[] pdf = PDFHelper.ImageToPDFA(tiff);
            PdfDocument doc = PdfReader.Open(new MemoryStream(pdf), PdfDocumentOpenMode.Import);
            Assert.Equal(1, doc.PageCount);
            // PDF points are 1/72 inch, so a 1 x 2 inch page is 72 x 144 points. The third
            // argument compares to one decimal place.
            Assert.Equal(72, doc.Pages[0].Width.Point, 1);
            Assert.Equal(144, doc.Pages[0].Height.Point, 1);
            // The pdfaid marker of the PDF/A metadata appears in the raw bytes.
            Assert.Contains("pdfaid", System.Text.Encoding.ASCII.GetString(pdf));
        }

        [Fact]
        public void SplitAndJoinKeepThePageCount()
        {
            byte[] pdf = ThreePagePdf();
            Assert.Equal(3, PDFHelper.GetPageCount(pdf));
            List<byte[]> pages = PDFHelper.SplitPDFPages(pdf);
            Assert.Equal(3, pages.Count);
            Assert.All(pages, p => Assert.Equal(1, PDFHelper.GetPageCount(p)));
            // Two single pages, given out of order, join into a two-page file.
            Assert.Equal(2, PDFHelper.GetPageCount(PDFHelper.SinglePagePDFsToPDF(new[] { pages[2], pages[0] })));
        }

        [Fact]
        public void RotateTurnsOnlyTheNamedPage()
        {
            // The page number is 1-based: 2 turns the second page, Pages[1], while the first stays
            // at 0.
            byte[] rotated = PDFHelper.Rotate(ThreePagePdf(), 2, 90);
            PdfDocument doc = PdfReader.Open(new MemoryStream(rotated), PdfDocumentOpenMode.Import);
            Assert.Equal(0, doc.Pages[0].Rotate);
            Assert.Equal(90, doc.Pages[1].Rotate);
        }

        [Fact]
        public void StripPdfARemovesTheMarks()
        {
            byte[] stripped = PDFHelper.StripPDFA(ThreePagePdf());
            PdfDocument doc = PdfReader.Open(new MemoryStream(stripped), PdfDocumentOpenMode.Import);
            Assert.False(doc.Internals.Catalog.Elements.ContainsKey("/OutputIntents"));
            Assert.DoesNotContain("pdfaid", System.Text.Encoding.ASCII.GetString(stripped));
        }

        [Fact]
        public void AddImageToPdfInsertsAPageAtTheNumberGiven()
        {
            byte[] png;
            using (Bitmap img = TestImages.Page(100, 50, Color.Black))
                png = TestImages.Png(img);
            using (Doc doc = new Doc())
            {
                doc.Read(ThreePagePdf());
                // The callback fills the image with the PNG bytes. The page goes in as number 2,
                // so the three-page document grows to four.
                PDFHelper.AddImageToPdf(doc, i => i.SetData(png), 2);
                Assert.Equal(4, doc.PageCount);
                PdfDocument result = PdfReader.Open(new MemoryStream(PDFHelper.GetPDFBytes(doc, false, true, false)), PdfDocumentOpenMode.Import);
                float dpi;
                using (Image img = Image.FromStream(new MemoryStream(png)))
                    dpi = img.HorizontalResolution > 1 ? img.HorizontalResolution : 96;   // libgdiplus writes PNGs without one
                // The page width follows the image's pixels at its resolution: for example, 100
                // pixels at 96 dpi give 75 points.
                Assert.Equal(100 * 72 / dpi, result.Pages[1].Width.Point, 1);
            }
        }

        [Fact]
        public void PdfEndorsementStampWritesOnTheNamedPage()
        {
            SortedList<string, string> settings = new SortedList<string, string>
            {
                { "Text", "Page {x} of {xx}" }, { "FontSize", "10" }, { "XLoc", "10" }, { "YLoc", "10" },
                { "IsPDF", "True" }, { "PDFPage", "2" }, { "AnnotationImagePosition", "BEFORETEXT" }
            };
            byte[] pdf = ThreePagePdf();
            // PDFPage 2 picks the page to stamp. The document keeps its three pages and grows by
            // the stamp content.
            byte[] stamped = new AnnotateStamp().Stamp(pdf, settings);
            Assert.Equal(3, PDFHelper.GetPageCount(stamped));
            Assert.True(stamped.Length > pdf.Length);

            // RemoveStamp takes the same settings to find where the stamp was placed.
            byte[] removed = new AnnotateStamp().RemoveStamp(stamped, settings, null);
            Assert.Equal(3, PDFHelper.GetPageCount(removed));
            Assert.True(removed.Length > stamped.Length);   // a white box over the stamp
        }

        [Fact]
        public void WhiteOutAnnotationsAreDrawn()
        {
            byte[] pdf = ThreePagePdf();
            List<CefAnnotation> annotations = new List<CefAnnotation>
            {
                new CefAnnotation { Page = 1, Rectangle = new Rectangle(0, 0, 20, 20), WhiteOut = true }
            };
            // Drawing the white-out adds content, so the result is longer than the input while the
            // page count stays at three.
            using (MemoryStream result = PDFHelper.AddAnnotations(pdf, annotations))
            {
                Assert.Equal(3, PDFHelper.GetPageCount(result.ToArray()));
                Assert.True(result.Length > pdf.Length);
            }
        }
    }
}

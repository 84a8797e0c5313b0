/*
 * Tests cropping, background file deletion, the byte array helpers and quarter drawing, each
 * checking the output file, bytes or pixels directly.
 */
using System.Drawing;
using System.IO;
using System.Threading;
using FENRIZA.Shared.ImageConversion;
using FENRIZA.Shared.ImageManipulation;
using Xunit;

namespace FENRIZA.Shared.Tests
{
    public class MoreImagingTests
    {
        [Fact]
        public void CropTopOfTifTakesTheInchesOffTheTop()
        {
            byte[] tiff;
            using (Bitmap page = TestImages.Page(200, 400, Color.White, new Rectangle(0, 0, 200, 100)))
                tiff = Tiff.FromBitmap(page);   // 200 dpi, black top half inch

            // At 200 dpi half an inch is 100 rows, exactly the dark band, so the 200 x 300 result
            // must hold no dark pixel.
            byte[] cropped = Tiff.CropTopOfTIF(ref tiff, 0.5);
            Assert.Equal(new Size(200, 300), TestImages.SizeOf(cropped));
            using (MemoryStream ms = new MemoryStream(cropped))
            using (Bitmap bmp = new Bitmap(ms))
                Assert.Equal(0, TestImages.DarkPixels(bmp, new Rectangle(0, 0, 200, 300)));
        }

        [Fact]
        public void DeleteFileAsyncRemovesTheFile()
        {
            string path = Path.GetTempFileName();
            using (ManualResetEvent done = new ManualResetEvent(false))
            {
                DeleteFileAsync worker = new DeleteFileAsync(path);
                // The completion handler sets the event, and WaitOne allows up to five seconds.
                // The existence check therefore runs only after the worker has finished.
                worker.RunWorkerCompleted += (s, e) => done.Set();
                worker.RunWorkerAsync();
                Assert.True(done.WaitOne(5000));
            }
            Assert.False(File.Exists(path));
        }

        [Fact]
        public void ByteArrayWritesReadsAndStreams()
        {
            string path = Path.Combine(Path.GetTempPath(), System.Guid.NewGuid().ToString("N"));
            try
            {
                Assert.True(ByteArray.WriteFile(path, ByteArray.AsByteArray("abc")));
                byte[] read = ByteArray.ReadFile(path);
                Assert.Equal("abc", ByteArray.AsString(read));
                MemoryStream stream = ByteArray.AsMemoryStream(read);
                // The stream comes back rewound, ready to read from its start.
                Assert.Equal(0, stream.Position);
                Assert.Equal(read, ByteArray.AsByteArray(stream));
                // Assert.Throws matches the exact type, so a missing file must surface as a plain
                // Exception rather than a derived one.
                Assert.Throws<System.Exception>(() => ByteArray.ReadFile(path + ".missing"));
            }
            finally
            {
                File.Delete(path);
            }
        }

        [Fact]
        public void QuarteringDrawsEachQuarterScaled()
        {
            using (Bitmap source = TestImages.Page(100, 100, Color.White, new Rectangle(50, 50, 50, 50)))
            using (Bitmap dest = TestImages.Page(50, 50, Color.Red))
            {
                // The source's dark bottom-right quarter must land in the bottom-right of the 50 x
                // 50 target at half scale.
                ImageFunctions.DrawAndQuarterImage(source, dest);
                // The 24-pixel windows keep two pixels clear of the midline at 25, so pixels along
                // the seam are not counted. More than 500 of 576 must be dark.
                Assert.Equal(0, TestImages.DarkPixels(dest, new Rectangle(0, 0, 24, 24)));
                Assert.True(TestImages.DarkPixels(dest, new Rectangle(26, 26, 24, 24)) > 500);
            }
        }
    }
}

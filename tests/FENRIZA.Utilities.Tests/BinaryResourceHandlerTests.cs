/*
 * Runs BinaryResourceHandler against FakeWorkerRequest and checks what it writes. The cases are a
 * whole file with the asked content type, single and open-ended byte ranges sent as 206 responses,
 * and a multipart body for several ranges clamped to the file length. A missing parameter, or a
 * plain path outside the application folder, must throw ArgumentException. Each test writes its
 * own uniquely named file and deletes it in a finally block, so a failed assertion leaves no file
 * behind.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Web;
using FENRIZA.Utilities.Misc;
using Xunit;

namespace FENRIZA.Utilities.Tests
{
#pragma warning disable 618
    /// <summary>
    /// Warning 618, which reports use of obsolete members, is disabled around this class.
    /// </summary>
    public class BinaryResourceHandlerTests
    {
        // Runs the handler as the web host would: the host flushes the buffered response when
        // the handler returns.
        private static void Run(FakeWorkerRequest wr)
        {
            var context = FakeWorkerRequest.Context(wr);
            new BinaryResourceHandler().ProcessRequest(context);
            // Without this flush, the buffered body never reaches the worker request and BodyBytes
            // stays empty.
            context.Response.Flush();
        }

        // A plain Path is served only from inside the application's folder (the test output folder).
        private static string TempFile(byte[] content, string folder = null)
        {
            // A GUID in the name keeps repeated or parallel runs from sharing a file. The .wav
            // extension is used whatever content type the request names.
            var path = Path.Combine(folder ?? AppDomain.CurrentDomain.BaseDirectory, "058-blob-" + Guid.NewGuid().ToString("N") + ".wav");
            File.WriteAllBytes(path, content);
            return path;
        }

        [Fact]
        public void ProcessRequest_StreamsAFileWithTheContentTypeAsked()
        {
            var content = new byte[70000];
            // Seed 58 makes the 70000 bytes the same on every run, so a failure reproduces.
            new Random(58).NextBytes(content);
            var path = TempFile(content);
            try
            {
                // The path is URL-encoded because a file path can hold characters that have
                // meaning in a query string.
                var wr = new FakeWorkerRequest("Path=" + HttpUtility.UrlEncode(path) + "&ContentType=wav&Browser=ie");
                Run(wr);

                Assert.Equal(content, wr.BodyBytes);
                // StartsWith allows for anything the response adds after the media type.
                Assert.StartsWith("audio/x-wav", wr.ResponseHeaders["Content-Type"]);
            }
            finally { File.Delete(path); }
        }

        [Fact]
        public void ProcessRequest_RangeHeaderSendsPartialContent()
        {
            var content = new byte[100];
            for (var i = 0; i < content.Length; i++) content[i] = (byte)i;
            var path = TempFile(content);
            try
            {
                var wr = new FakeWorkerRequest("Path=" + HttpUtility.UrlEncode(path) + "&ContentType=pdf",
                    new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) { { "Range", "bytes=10-19" } });
                Run(wr);

                Assert.Equal(206, wr.Status);
                Assert.Equal("bytes 10-19/100", wr.ResponseHeaders["Content-Range"]);
                // Both ends of bytes=10-19 are inclusive, so 19 - 10 + 1 = 10 bytes, and each byte
                // value equals its offset.
                Assert.Equal(new byte[] { 10, 11, 12, 13, 14, 15, 16, 17, 18, 19 }, wr.BodyBytes);
            }
            finally { File.Delete(path); }
        }

        [Fact]
        public void ProcessRequest_OpenEndedRangeSendsTheRestOfTheFile()
        {
            var content = new byte[100];
            for (var i = 0; i < content.Length; i++) content[i] = (byte)i;
            var path = TempFile(content);
            try
            {
                var wr = new FakeWorkerRequest("Path=" + HttpUtility.UrlEncode(path) + "&ContentType=pdf",
                    new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) { { "Range", "bytes=90-" } });
                Run(wr);

                Assert.Equal(206, wr.Status);
                // With no end given, the range runs to the last byte, 99, of the 100.
                Assert.Equal("bytes 90-99/100", wr.ResponseHeaders["Content-Range"]);
                Assert.Equal(new byte[] { 90, 91, 92, 93, 94, 95, 96, 97, 98, 99 }, wr.BodyBytes);
            }
            finally { File.Delete(path); }
        }

        [Fact]
        public void ProcessRequest_MultipleRangesStopAtTheEndOfTheFile()
        {
            var content = new byte[100];
            for (var i = 0; i < content.Length; i++) content[i] = (byte)i;
            var path = TempFile(content);
            try
            {
                var wr = new FakeWorkerRequest("Path=" + HttpUtility.UrlEncode(path) + "&ContentType=pdf",
                    new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase) { { "Range", "bytes=0-9,90-199" } });
                Run(wr);

                // The second range asks for 90-199 of a 100-byte file and is cut to 90-99. Each
                // part is a boundary line, its two headers, a blank line and the bytes, all with
                // \n line ends. The closing boundary ends in --.
                var expected = new MemoryStream();
                Action<string> text = t => { var b = System.Text.Encoding.ASCII.GetBytes(t); expected.Write(b, 0, b.Length); };
                text("--axiawebboundary\nContent-type: application/pdf\nContent-range: bytes 0-9/100\n\n");
                expected.Write(content, 0, 10);
                text("\n--axiawebboundary\nContent-type: application/pdf\nContent-range: bytes 90-99/100\n\n");
                expected.Write(content, 90, 10);
                text("\n--axiawebboundary--\n\n");
                Assert.Equal(206, wr.Status);
                Assert.Equal(expected.ToArray(), wr.BodyBytes);
            }
            finally { File.Delete(path); }
        }

        [Fact]
        public void ProcessRequest_WithoutSecureOrContentTypeParametersThrows()
        {
            var wr = new FakeWorkerRequest("Path=x");
            // ProcessRequest is called without Run, so the exception comes straight out of the
            // handler before any flush.
            Assert.Throws<ArgumentException>(() => new BinaryResourceHandler().ProcessRequest(FakeWorkerRequest.Context(wr)));
        }

        [Fact]
        public void ProcessRequest_PlainPathOutsideTheApplicationFolderIsRefused()
        {
            var path = TempFile(new byte[] { 1, 2, 3 }, Path.GetTempPath());
            try
            {
                var wr = new FakeWorkerRequest("Path=" + HttpUtility.UrlEncode(path) + "&ContentType=pdf");
                // The file lies in the system temp folder, outside the base directory, so the
                // handler throws and nothing reaches the body.
                Assert.Throws<ArgumentException>(() => Run(wr));
                Assert.Empty(wr.BodyBytes);
            }
            finally { File.Delete(path); }
        }
    }
#pragma warning restore 618
}

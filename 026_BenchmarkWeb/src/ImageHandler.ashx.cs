/*
 * Serves one document page as a PNG. A document is picked by the "doc" id, or by a "case" id plus
 * a "page" sequence looked up in the case docket. Its bitmap comes from Helpers.GetImage, is
 * scaled to a fixed 1000×1470 thumbnail, turned by the requested quarter turns, and written with
 * one-hour public caching headers. Errors while producing the image become a plain-text message.
 * An UnauthorizedAccessException raised before that stage becomes an access-denied message.
 * Requests with neither a valid doc id nor a valid case and page pair get an empty response.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Web;
using System.Web.SessionState;
using BenchmarkWeb.Helpers;
using Benchmark.Business;
using Benchmark.Core;
using BContext = Benchmark.Core.CaseDocketDocument;

namespace BenchmarkWeb
{
    /// <summary>
    /// This class is responsible for return the appropriate document
    /// for the web document viewer.
    /// </summary>
    public class ImageHandler : IHttpHandler, IRequiresSessionState
    {
        /// <summary>
        /// Gets a value indicating whether another request can use the System.Web.IHttpHandler instance.
        /// </summary>
        public bool IsReusable => true;

        /// <summary>
        /// Retrieve the document and return an image or pdf to the caller
        /// </summary>
        /// <param name="context">HttpContext associated with this particular request</param>
        public void ProcessRequest(HttpContext context)
        {
            // Only UnauthorizedAccessException is caught here; the inner catch-all already handles
            // everything thrown while building and writing the image.
            try
            {
                // TryParse leaves the id at 0 on failure. When "doc" parses, it wins and the case
                // and page values are ignored.
                bool hasDocNumber = int.TryParse(context.Request["doc"], out int documentNumber);
                bool hasCaseNumber = int.TryParse(context.Request["case"], out int caseId);
                bool hasPgNumber = int.TryParse(context.Request["page"], out int pageNumber);
                // A missing or non-numeric rotate value parses to 0, which GetRotateType maps to
                // no rotation.
                int.TryParse(context.Request["rotate"], out int rotate);

                // Document ID or Case/Page Number
                if (hasDocNumber || (hasCaseNumber && hasPgNumber))
                {
                    // GetThumbnailImage demands an abort delegate; ThumbnailCallback is supplied
                    // only to fill that parameter.
                    Image.GetThumbnailImageAbort dummyCallBack =
                        new Image.GetThumbnailImageAbort(ThumbnailCallback);

                    CaseDocket service = Application.DataAccess.GetCaseDocketService();

                    if (!hasDocNumber)
                    {
                        // Case/page path: keep the case's documents whose PageSequence equals the
                        // requested page.
                        IEnumerable<BContext> query =
                            from d in service.LoadCaseDocket(caseId, true).Documents
                            where d.PageSequence == pageNumber
                            select d;

                        // First takes the earliest match. If no document has that page sequence,
                        // First throws InvalidOperationException, which neither catch block
                        // handles.
                        documentNumber = query.First().DocumentId;
                    }

                    // GetImage reassigns ms through its out parameter. The finally block below
                    // closes whatever stream ms then holds.
                    MemoryStream ms = new MemoryStream();

                    try
                    {
                        // Declared outside the using blocks so the PNG bytes survive after the
                        // bitmap and streams are disposed.
                        byte[] byteArray = null;

                        using (Bitmap bitmap = Helpers.Helpers.GetImage(documentNumber, service, out ms))
                        {
                            using (ms)
                            {
                                using (MemoryStream newMemoryStream = new MemoryStream())
                                {
                                    // The thumbnail is always exactly 1000×1470 whatever the
                                    // source shape, e.g. a 2550×3300 scan is resized to 1000×1470.
                                    using (Image image = bitmap.GetThumbnailImage(1000, 1470, dummyCallBack, IntPtr.Zero))
                                    {
                                        // Rotation is applied after scaling, so a 90° turn yields
                                        // a 1470×1000 image.
                                        image.RotateFlip(GetRotateType(rotate));
                                        image.Save(newMemoryStream, System.Drawing.Imaging.ImageFormat.Png);
                                        // ToArray copies the encoded bytes before newMemoryStream
                                        // is disposed.
                                        byteArray = newMemoryStream.ToArray();
                                    }
                                }
                            }
                        }

                        // 60 minutes, used for both the absolute Expires header and Cache-Control
                        // max-age.
                        TimeSpan duration = new TimeSpan(0, 60, 0);
                        context.Response.Cache.SetExpires(DateTime.UtcNow.Add(duration));
                        context.Response.Cache.SetMaxAge(duration);

                        context.Response.ContentType = "image/png";
                        context.Response.Cache.SetCacheability(HttpCacheability.Public);
                        // Tells the ASP.NET output cache to ignore client Cache-Control headers
                        // that would invalidate the cached entry.
                        context.Response.Cache.SetValidUntilExpires(true);
                        context.Response.AddHeader("content-disposition",
                            string.Format("inline; filename=Document_{0}.PNG", documentNumber.ToString()));
                        // Content-Length is set even for HEAD, so a HEAD request learns the size
                        // without receiving the body.
                        context.Response.AddHeader("Content-Length", byteArray.Length.ToString());

                        // HEAD requests get headers only.
                        if (context.Request.HttpMethod != "HEAD")
                        {
                            context.Response.BinaryWrite(byteArray);
                        }
                    }
                    catch
                    {
                        // Any failure while loading, scaling, encoding or writing ends here as a
                        // plain-text body.
                        context.Response.Write("Could not get requested image");
                    }
                    finally
                    {
                        // Close and Dispose on a MemoryStream already disposed by the using block
                        // have no further effect.
                        if (ms != null)
                        {
                            ms.Close();
                            ms.Dispose();
                            ms = null;
                        }
                    }
                }
            }
            catch (UnauthorizedAccessException)
            {
                context.Response.Write("Access to this area has been denied");
            }
        }

        private static bool ThumbnailCallback()
        {
            return true;
        }

        /// <summary>
        /// Maps 0–3 to 0°, 90°, 180° and 270° clockwise. Any other value, such as 4, 5 or -1, gives
        /// no rotation, since there is no modulo.
        /// </summary>
        private RotateFlipType GetRotateType(int rotate)
        {
            switch (rotate)
            {
                case 0:
                    return RotateFlipType.RotateNoneFlipNone;

                case 1:
                    return RotateFlipType.Rotate90FlipNone;

                case 2:
                    return RotateFlipType.Rotate180FlipNone;

                case 3:
                    return RotateFlipType.Rotate270FlipNone;

                default:
                    return RotateFlipType.RotateNoneFlipNone;
            }
        }
    }
}

/*
 * Writes an image or a PDF to the HTTP response as inline content. The caller sets either Image, a
 * System.Drawing image, or Bytes, already-encoded data, plus ImageFormat and optionally PDF.
 * ExecuteResult clears the response and picks the content type from ImageFormat. It then either
 * encodes Image in that format or copies Bytes unchanged. The private Filename property builds a
 * time-stamped name with the matching extension. GetMimeTypeFromFileExtension is a standalone
 * helper that maps an extension to the same content types; ExecuteResult does not call it.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Web;
using System.Web.Mvc;

namespace BenchmarkWeb.Extensions {
    public class ImageResult : ActionResult {

        /// <summary>
        /// Initializes a new instance of the <see cref="ImageResult"/> class.
        /// </summary>
        public ImageResult() {
        }

        /// <summary>
        /// When both Image and Bytes are set, image output uses Image, while PDF output reads only
        /// Bytes.
        /// </summary>
        public Image Image { get; set; }

        public byte[] Bytes { get; set; }

        /// <summary>
        /// Required even when PDF is true, because ExecuteResult rejects a null ImageFormat before
        /// it checks PDF.
        /// </summary>
        public ImageFormat ImageFormat { get; set; }

        /// <summary>
        /// When true, Bytes is sent as application/pdf whatever ImageFormat is. Image is ignored,
        /// so Bytes must be set.
        /// </summary>
        public bool PDF { get; set; }

        string Filename {
            get {
                // Stays empty when ImageFormat matches none of the listed formats, such as Emf,
                // and the name then has no extension.
                string ext = string.Empty;
                if(PDF) {
                    ext = ".pdf";
                }
                else {
                    if(ImageFormat.Equals(ImageFormat.Png)) {
                        ext = ".png";
                    }

                    if(ImageFormat.Equals(ImageFormat.Bmp)) {
                        ext = ".bmp";
                    }

                    if(ImageFormat.Equals(ImageFormat.Gif)) {
                        ext = ".gif";
                    }

                    if(ImageFormat.Equals(ImageFormat.Icon)) {
                        ext = ".ico";
                    }

                    if(ImageFormat.Equals(ImageFormat.Jpeg)) {
                        ext = ".jpg";
                    }

                    if(ImageFormat.Equals(ImageFormat.Tiff)) {
                        ext = ".tif";
                    }

                    if(ImageFormat.Equals(ImageFormat.Wmf)) {
                        ext = ".wmf";
                    }
                }

                // The name is the current hour, minute, second and millisecond, unpadded and
                // joined by hyphens, with ext appended. At 9:05:03.042 a PNG is named
                // 9-5-3-42.png. DateTime.Now is read separately for each part.
                return String.Format("{1}-{2}-{3}-{4}{0}", ext, DateTime.Now.Hour.ToString(), DateTime.Now.Minute.ToString(), DateTime.Now.Second.ToString(), DateTime.Now.Millisecond.ToString());
            }
        }

        #region Static Members

        public static string GetMimeTypeFromFileExtension(string fileExtension) {
            if(String.IsNullOrEmpty(fileExtension)) {
                return "";
            }

            // Matching checks the lowercased end of the string, so a full name such as "Scan.JPEG"
            // works as well as a bare ".tif". Unknown or empty input gives an empty string.
            fileExtension = fileExtension.ToLower();

            if(fileExtension.EndsWith(".png"))
                return "image/png";
            if(fileExtension.EndsWith(".bmp"))
                return "image/bmp";
            if(fileExtension.EndsWith(".gif"))
                return "image/gif";
            if(fileExtension.EndsWith(".jpg") || fileExtension.EndsWith(".jpeg") || fileExtension.EndsWith(".jpe"))
                return "image/jpeg";
            if(fileExtension.EndsWith(".tif") || fileExtension.EndsWith(".tiff"))
                return "image/tiff";
            if(fileExtension.EndsWith(".wmf"))
                return "image/wmf";
            if(fileExtension.EndsWith(".ico"))
                return "image/vnd.microsoft.icon";

            return "";
        }
         
        #endregion

        #region ActionResult Members

        /// <summary>
        /// Enables processing of the result of an action method by a custom type that inherits from
        /// <see cref="T:System.Web.Mvc.ActionResult"/> class.
        /// </summary>
        /// <param name="context">The context in which the result is executed. The context information 
        /// includes the controller, HTTP content, request context, and route data.</param>
        public override void ExecuteResult(ControllerContext context) {
            // Either source is enough. The reported parameter name is "Image" even when both are
            // missing.
            if(Image == null && Bytes == null) {
                throw new ArgumentNullException("Image");
            }

            if(ImageFormat == null) {
                throw new ArgumentNullException("ImageFormat");
            }

            // Discards anything already buffered, so only this content is written.
            context.HttpContext.Response.Clear();

            if(PDF) {
                // Convert the memory back into a PDF since the pages have already been constructed as images
                using(var imageFileStream = new MemoryStream(Bytes)) {
                    context.HttpContext.Response.ContentType = "application/pdf";
                    context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                    imageFileStream.WriteTo(context.HttpContext.Response.OutputStream);
                }
            }
            else {
                // PNG returns early on its own path, and Image is encoded into a MemoryStream
                // first. Other formats let Image.Save write straight to the response stream.
                if(ImageFormat.Equals(ImageFormat.Png)) {
                    if(Image != null) {
                        using(var imageFileStream = new MemoryStream()) {
                            Image.Save(imageFileStream, ImageFormat.Png);
                            context.HttpContext.Response.ContentType = "image/png";
                            context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                            imageFileStream.WriteTo(context.HttpContext.Response.OutputStream);
                        }
                    }
                    else {
                        using(var imageFileStream = new MemoryStream(Bytes)) {
                            context.HttpContext.Response.ContentType = "image/png";
                            context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                            imageFileStream.WriteTo(context.HttpContext.Response.OutputStream);
                        }
                    }
                    return;
                }
                // Each check sets its own header and content type. A format outside this list
                // reaches the write below with neither set.
                if(ImageFormat.Equals(ImageFormat.Bmp)) {
                    context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                    context.HttpContext.Response.ContentType = "image/bmp";
                }
                if(ImageFormat.Equals(ImageFormat.Gif)) {
                    context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                    context.HttpContext.Response.ContentType = "image/gif";
                }
                if(ImageFormat.Equals(ImageFormat.Icon)) {
                    context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                    context.HttpContext.Response.ContentType = "image/vnd.microsoft.icon";
                }
                if(ImageFormat.Equals(ImageFormat.Jpeg)) {
                    context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                    context.HttpContext.Response.ContentType = "image/jpeg";
                }
                if(ImageFormat.Equals(ImageFormat.Tiff)) {
                    context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                    context.HttpContext.Response.ContentType = "image/tiff";
                }
                if(ImageFormat.Equals(ImageFormat.Wmf)) {
                    context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                    context.HttpContext.Response.ContentType = "image/wmf";
                }

                if(Image != null) {
                    Image.Save(context.HttpContext.Response.OutputStream, ImageFormat);
                }
                else {
                    // Bytes are copied as they are, so they must already be encoded in the
                    // declared ImageFormat.
                    context.HttpContext.Response.OutputStream.Write(Bytes, 0, Bytes.Length);
                }
            }

        }
 
        #endregion
    }
}

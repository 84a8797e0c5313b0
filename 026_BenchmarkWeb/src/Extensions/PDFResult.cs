/*
 * Sends a byte array to the response as an inline PDF with a time-stamped file name and an extra
 * title header.
 */
using System;
using System.IO;
using System.Web.Mvc;

namespace BenchmarkWeb.Extensions {
    public class PDFResult : ActionResult {

        public PDFResult() {
        }

        public byte[] Document { get; set; }

        public string Title { get; set; }

        string Filename {
            get {
                // Uses the same hour-minute-second-millisecond pattern as ImageResult; at
                // 14:30:07.005 this gives 14-30-7-5.pdf.
                return String.Format("{1}-{2}-{3}-{4}.{0}", "pdf", DateTime.Now.Hour.ToString(), DateTime.Now.Minute.ToString(), DateTime.Now.Second.ToString(), DateTime.Now.Millisecond.ToString());
            }
        }

        public override void ExecuteResult(ControllerContext context) {
            // Document must be set before the result executes.
            if(Document == null) {
                throw new ArgumentNullException("Docment");
            }

            using(var documentStream = new MemoryStream(Document)) {
                // Title goes into a custom "title" response header, not into the PDF. Unlike
                // ImageResult, the response is not cleared first.
                context.HttpContext.Response.AddHeader("title", Title);
                context.HttpContext.Response.AddHeader("content-disposition", "inline; filename=" + Filename);
                context.HttpContext.Response.ContentType = "application/pdf";
                documentStream.WriteTo(context.HttpContext.Response.OutputStream);
            }
        }
    }
}

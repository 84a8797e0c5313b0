/*
 * Two MVC extensions. One is an action result that sends text as a downloadable iCalendar
 * attachment. The other is a web-forms view engine that looks up views only for requests that
 * carry a User-Agent header.
 */
using System;
using System.Linq;
using System.Text;
using System.Web.Mvc;

namespace BenchmarkWeb.Extensions {
    /// <summary>
    /// Action result that serves iCalendar content
    /// </summary>
    public class iCalResult : ActionResult {
        /// <summary>
        /// Content to Serve
        /// </summary>
        public string Content { get; set; }
        /// <summary>
        /// Name for file to download
        /// </summary>
        public string Name { get; set; }
        /// <summary>
        /// Encoding header for stream
        /// </summary>
        public Encoding ContentEncoding { get; set; }
        /// <summary>
        /// Executes the result.
        /// </summary>
        /// <param name="context">The context.</param>
        public override void ExecuteResult(ControllerContext context) {
            if(context == null) {
                throw new ArgumentNullException("context");
            }

            // Toggle HTTP Header
            var response = context.HttpContext.Response;
            response.ContentType = "text/calendar";
            if(ContentEncoding != null) {
                response.ContentEncoding = ContentEncoding;
            }

            string fileName = "ExportCalendar.ics";
            if(!string.IsNullOrEmpty(Name)) {
                // A Name containing any dot is treated as already having an extension. So
                // "Hearing" becomes "Hearing.ics", while "Hearing.v2" stays as it is. With no Name
                // the file is ExportCalendar.ics.
                fileName = Name.Contains('.') ? Name : Name + ".ics";
            }
            response.AddHeader("Content-Disposition", string.Format("attachment; filename={0}", fileName));

            // With null Content the headers are still sent, with an empty body.
            if(Content != null) {
                response.Write(Content);
            }
        }
    }

    public class MobileCapableWebFormViewEngine : WebFormViewEngine {
        public override ViewEngineResult FindView(ControllerContext controllerContext, string viewName, string masterName, bool useCache) {
            string userAgent = controllerContext.HttpContext.Request.UserAgent;

            // A missing or whitespace-only User-Agent skips the lookup and returns a not-found
            // result with no searched locations. Any other registered engine can then try.
            if(!string.IsNullOrWhiteSpace(userAgent))
                return base.FindView(controllerContext, viewName, masterName, useCache);
            else
                return new ViewEngineResult(Enumerable.Empty<string>());
        }
    }
}

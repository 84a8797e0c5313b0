using System;
using System.Web;
using System.Web.Mvc;
using Newtonsoft.Json;

namespace BenchmarkWeb.Extensions
{
    /// <summary>
    /// A JsonResult written by Json.NET instead of the JavaScriptSerializer (no length limit, ISO dates, Json.NET
    /// attributes honoured). GET requests are refused unless AllowGet, as with MVC's own JsonResult.
    /// </summary>
    public class JsonNetResult : JsonResult
    {
        public JsonSerializerSettings SerializerSettings { get; set; } = new JsonSerializerSettings
        {
            ReferenceLoopHandling = ReferenceLoopHandling.Ignore
        };

        public Formatting Formatting { get; set; } = Formatting.None;

        public override void ExecuteResult(ControllerContext context)
        {
            if (context == null)
            {
                throw new ArgumentNullException(nameof(context));
            }
            if (JsonRequestBehavior == JsonRequestBehavior.DenyGet &&
                string.Equals(context.HttpContext.Request.HttpMethod, "GET", StringComparison.OrdinalIgnoreCase))
            {
                throw new InvalidOperationException("This request has been blocked because sensitive information could be disclosed to third party web sites when this is used in a GET request. To allow GET requests, set JsonRequestBehavior to AllowGet.");
            }

            HttpResponseBase response = context.HttpContext.Response;
            response.ContentType = string.IsNullOrEmpty(ContentType) ? "application/json" : ContentType;
            if (ContentEncoding != null)
            {
                response.ContentEncoding = ContentEncoding;
            }
            if (Data != null)
            {
                response.Write(Serialize());
            }
        }

        /// <summary>The Data as Json.NET writes it with these settings.</summary>
        public string Serialize()
        {
            return JsonConvert.SerializeObject(Data, Formatting, SerializerSettings);
        }
    }
}

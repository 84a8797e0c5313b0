using System;
using System.Web;
using System.Web.SessionState;
using BenchmarkWeb.Helpers;

namespace BenchmarkWeb
{
    /// <summary>
    /// This class is responsible for return the appropriate document
    /// for the web document viewer.
    /// </summary>
    public class ImageHandlerWordHighlighting : IHttpHandler, IRequiresSessionState
    {
        /// <summary>
        /// Gets a value indicating whether another request can use the System.Web.IHttpHandler instance.
        /// </summary>
        public bool IsReusable { get; private set; }

        /// <summary>
        /// Retrieve the document and return an image or pdf to the caller
        /// </summary>
        /// <param name="context">HttpContext associated with this particular request</param>
        public void ProcessRequest(HttpContext context)
        {
            try
            {
                bool hasDocNumber = int.TryParse(context.Request["documentId"], out int documentNumber);
                string searchWordId = context.Request["searchWordId"];
                string searchPhrase = context.Request["searchPhrase"];
                bool hasSearchWordId = !string.IsNullOrWhiteSpace(searchWordId);

                if (!hasDocNumber || !hasSearchWordId)
                {
                    writeUnableToLoadImageMessage(context);
                }
                else
                {
                    var result = SilverlightService.GetCaseDocketDocument(documentNumber, 0, searchWordId, searchPhrase, false, null, 0);

                    TimeSpan duration = new TimeSpan(0, 60, 0);
                    context.Response.Cache.SetExpires(DateTime.UtcNow.Add(duration));
                    context.Response.Cache.SetMaxAge(duration);

                    context.Response.ContentType = "image/png";
                    context.Response.Cache.SetCacheability(HttpCacheability.Public);
                    context.Response.Cache.SetValidUntilExpires(true);
                    context.Response.AddHeader("content-disposition",
                        string.Format("inline; filename=Document_{0}.PNG", documentNumber.ToString()));
                    context.Response.AddHeader("Content-Length", result.Document.Length.ToString());

                    if (context.Request.HttpMethod != "HEAD")
                    {
                        context.Response.BinaryWrite(result.Document);
                    }
                }
            }
            catch
            {
                writeUnableToLoadImageMessage(context);
            }
        }

        private static void writeUnableToLoadImageMessage(HttpContext context)
        {
            context.Response.Write("Could not get requested image");
        }
    }
}

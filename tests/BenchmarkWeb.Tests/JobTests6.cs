/*
 * Runs an asynchronous image controller, the error page, a word-highlighting image handler and a
 * document search inside the fake site. The fake server is seeded with result tables keyed by
 * procedure name. Where a test needs a second request, it builds a new HttpContext and makes it
 * current. When that request must see the first one's session, the session is copied onto it
 * first. Site.Run then binds the controller to the new request.
 */
using System;
using System.Data;
using System.IO;
using System.Web;
using System.Web.Hosting;
using System.Web.Mvc;
using System.Web.SessionState;
using BenchmarkWeb.Application;
using BenchmarkWeb.Controllers;
using BenchmarkWeb.Extensions;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>More of the site's jobs, one each, as in <see cref="JobTests"/>.</summary>
    public class JobTests6
    {
        [Fact]
        public void A_background_pdf_cancelled_by_the_viewer_stops_before_reading_a_page_and_its_ticket_is_dropped()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                // A docket row, 301 in case 9, whose image may be shown, and two TIF pages,
                // documents 71 and 72, for the PDF job to read.
                var docket = new DataTable();
                docket.Columns.Add("CaseDocketId", typeof(int));
                docket.Columns.Add("CaseId", typeof(int));
                docket.Columns.Add("ShowImage", typeof(bool));
                docket.Rows.Add(301, 9, true);
                var pages = new DataTable();
                pages.Columns.Add("DocumentId", typeof(int));
                pages.Columns.Add("PageSequence", typeof(int));
                pages.Columns.Add("DocumentExtension", typeof(string));
                pages.Rows.Add(71, 1, "TIF");
                pages.Rows.Add(72, 2, "TIF");
                // These tables answer the docket and document procedures, so the job has pages it
                // could fetch.
                db.Server.AddResult("Web_GetCaseDocket_2_9", docket);
                db.Server.AddResult("Web_DocumentsForCaseDocket", pages);
                var controller = db.Controller<ImageAsyncController>();

                // The docket id comes with its digest as the controller requires; the returned
                // ticket names the background PDF job.
                string ticket = controller.GetPDFRequestGuid(301, Helpers.Helpers.GetDigest(null, "301"));
                // Asking for the ticket marks docket 301 as viewed in the session.
                Assert.Equal(true, HttpContext.Current.Session["CaseDocketViewed_301"]);

                // The viewer's next requests, from this machine (the docket's image rights look at the client address).
                var request = new HttpContext(new SimpleWorkerRequest("/", AppDomain.CurrentDomain.BaseDirectory, "ImageAsync.aspx", "", new StringWriter()));
                // The new request shares the first one's session, so the viewed mark is still
                // there for the next calls.
                SessionStateUtility.AddHttpSessionStateToContext(request, SessionStateUtility.GetHttpSessionStateFromContext(HttpContext.Current));
                HttpContext.Current = request;
                // Rebinds the controller's context to the new current request; without this the
                // controller would keep reading the first request.
                Site.Run(controller);
                // Cancelling before GetPDF means the job stops ahead of its first page read.
                controller.CancelPDFRequest(ticket);

                var pdf = Assert.IsType<PDFResult>(controller.GetPDF(ticket));

                // The PDF is empty: the page list was read, but no call carried document id 71, so
                // not even the first page was fetched.
                Assert.Empty(pdf.Document);
                Assert.Contains("EXEC Web_DocumentsForCaseDocket", db.Sql);
                Assert.DoesNotContain(db.Calls, c => c.Values.ContainsValue(71));
                // A second GetPDF with the same ticket gives null, so the ticket was dropped once
                // used.
                Assert.Null(controller.GetPDF(ticket));
            }
        }

        [Fact]
        public void The_error_page_describes_the_error_the_client_s_last_request_raised()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<ErrorController>();
                var request = new HttpContext(new SimpleWorkerRequest("/", AppDomain.CurrentDomain.BaseDirectory, "Error.aspx", "", new StringWriter()));
                HttpContext.Current = request;
                Site.Run(controller);
                // The last error is kept in application state under the client's address, and
                // HttpError looks it up there.
                request.Application["127.0.0.1"] = new InvalidOperationException("The case file is locked.");
                try
                {
                    var result = Assert.IsType<ViewResult>(controller.HttpError());

                    Assert.Equal("Error", result.ViewName);
                    Assert.Equal("The case file is locked.", result.ViewData["Description"]);
                }
                finally
                {
                    // Application state outlives the request, so the entry is removed even when an
                    // assertion fails, keeping it out of later tests.
                    request.Application.Remove("127.0.0.1");
                }
            }
        }

        [Fact]
        public void The_word_highlighting_image_handler_answers_a_request_without_search_word_with_its_message()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var output = new StringWriter();
                // The query has a documentId and no search word.
                var request = new HttpContext(new HttpRequest("", "http://localhost/ImageHandlerWordHighlighting.ashx?documentId=71", "documentId=71"), new HttpResponse(output));
                // The handler reads the session, so the SiteDatabase request's session is put on
                // this context.
                SessionStateUtility.AddHttpSessionStateToContext(request, SessionStateUtility.GetHttpSessionStateFromContext(HttpContext.Current));
                HttpContext.Current = request;

                new ImageHandlerWordHighlighting().ProcessRequest(request);
                // Flush writes the handler's buffered output into the StringWriter before it is
                // read.
                request.Response.Flush();

                Assert.Equal("Could not get requested image", output.ToString());
                // No statement at all: the handler answers before touching the database.
                Assert.Empty(db.Sql);
            }
        }

        [Fact]
        public void A_document_search_with_an_empty_box_shows_its_results_page()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<N2OController>();

                // A null search box becomes an empty SearchWords value on the results view rather
                // than an error.
                Assert.Equal("", Assert.IsType<ViewResult>(controller.Search(null)).ViewData["SearchWords"]);
            }
        }
    }
}

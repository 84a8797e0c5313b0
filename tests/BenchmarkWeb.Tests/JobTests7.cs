/*
 * Checks that the document template, attachment and mug shot actions refuse a request unless the
 * digest given matches the id they act on. Each test first calls with no digest, or with the
 * digest of another id, and asserts that nothing was sent to the fake server. It then calls with
 * the right digest and asserts that a statement carried that id. Digest comes from JobTests
 * through the static import.
 */
using System.Linq;
using BenchmarkWeb.Controllers;
using Xunit;
using static BenchmarkWeb.Tests.JobTests;

namespace BenchmarkWeb.Tests
{
    /// <summary>More of the site's jobs, as in <see cref="JobTests"/>: each id an action acts on comes with its own digest.</summary>
    public class JobTests7
    {
        [Fact]
        public void A_document_template_is_opened_for_editing_only_with_the_digest_of_its_id()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<DocumentsController>();

                // Template 6 with no digest, then with the digest of 5: both give null.
                Assert.Null(controller.EditDocument(6, 0, true, null));
                Assert.Null(controller.EditDocument(6, 0, true, null, Digest(5)));
                Assert.Empty(db.Sql);

                // Only Digest(6) matches id 6, and only then is a statement sent with that id.
                Assert.NotNull(controller.EditDocument(6, 0, true, null, Digest(6)));
                Assert.Contains(db.Calls, c => c.Values.Values.Contains(6));
            }
        }

        [Fact]
        public void An_attachment_is_shown_only_with_the_digest_of_its_own_id()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<DocumentsController>();

                // The digest given matches 5 but not 6; the action redirects without reading
                // anything.
                Assert.IsType<System.Web.Mvc.RedirectToRouteResult>(controller.GetAttachmentDocument(5, Digest(5), 6));
                Assert.Empty(db.Sql);
            }
        }

        /// <summary>
        /// A small posted file, three bytes named exhibit.pdf, so AddAttachment gets an upload
        /// without a real request.
        /// </summary>
        private class Upload : System.Web.HttpPostedFileBase
        {
            public override int ContentLength => 3;
            public override string FileName => "exhibit.pdf";
            /// <summary>
            /// The initializer runs per instance, so each Upload gets its own stream at position 0.
            /// </summary>
            public override System.IO.Stream InputStream { get; } = new System.IO.MemoryStream(new byte[] { 1, 2, 3 });
        }

        [Fact]
        public void An_attachment_is_added_to_or_deleted_from_a_template_only_with_the_digest_of_that_template()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<DocumentsController>();

                // Template 6 with the digest of 5: both the add and the delete must be refused.
                var refused = controller.AddAttachment(5, 6, Digest(5), "Exhibit A", 0, "upload", new Upload(), 1);
                controller.DeleteDocument(5, 6, Digest(5));

                // The refused add answers with JSON whose error field is Invalid digest; the
                // delete's return value is not checked.
                Assert.Equal("Invalid digest", (string)Newtonsoft.Json.Linq.JObject.FromObject(refused.Data)["error"]);
                Assert.Empty(db.Sql);

                // With Digest(6) the upload goes through, and a statement carries both the
                // template id and the title.
                controller.AddAttachment(5, 6, Digest(6), "Exhibit A", 0, "upload", new Upload(), 1);
                Assert.Contains(db.Calls, c => c.Values.Values.Contains(6) && c.Values.Values.Contains("Exhibit A"));
            }
        }

        [Fact]
        public void A_mug_shot_page_is_read_only_with_the_digest_of_its_document()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<CourtCaseController>();

                // Document 7 with no digest, then with the digest of 8.
                Assert.Null(controller.CaseMugShot(7, ".jpg", null));
                Assert.Null(controller.CaseMugShot(7, ".jpg", Digest(8)));
                Assert.Empty(db.Sql);

                controller.CaseMugShot(7, ".jpg", Digest(7));
                Assert.Contains(db.Calls, c => c.Values.Values.Contains(7));
            }
        }
    }
}

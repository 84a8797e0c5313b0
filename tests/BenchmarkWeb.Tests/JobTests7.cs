using System.Linq;
using BenchmarkWeb.Controllers;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>More of the site's jobs, as in <see cref="JobTests"/>: each id an action acts on comes with its own digest.</summary>
    public class JobTests7
    {
        private static string Digest(int id) => Helpers.Helpers.GetDigest(null, id.ToString());

        [Fact]
        public void A_document_template_is_opened_for_editing_only_with_the_digest_of_its_id()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<DocumentsController>();

                Assert.Null(controller.EditDocument(6, 0, true, null));
                Assert.Null(controller.EditDocument(6, 0, true, null, Digest(5)));
                Assert.Empty(db.Sql);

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

                Assert.IsType<System.Web.Mvc.RedirectToRouteResult>(controller.GetAttachmentDocument(5, Digest(5), 6));
                Assert.Empty(db.Sql);
            }
        }
    }
}

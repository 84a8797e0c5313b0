/*
 * Each test opens a SiteDatabase for a signed-in party and role, gets a controller from it, calls
 * one action, and checks both the answer and the statements sent to the database. Calls holds each
 * command's text and parameter values, and Sql holds the command texts in order. Results the
 * database should return are queued with Server.AddResult by procedure name. The tests about a
 * case or query the database does not hold queue nothing for it. Digest makes the digest the site
 * expects beside an id.
 */
using System;
using System.Data;
using System.Linq;
using System.Text;
using System.Web.Mvc;
using BenchmarkWeb.Application;
using BenchmarkWeb.Controllers;
using BenchmarkWeb.Extensions;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>
    /// One job of the site each: the controller as the site's container builds it (044 DataAccess.GetController),
    /// its 016 services reading the fake SQL Server on 127.0.0.1 through the session's connection.
    /// </summary>
    public class JobTests
    {
        /// <summary>
        /// Digest of the id's decimal text. Tests pass it to show an id is genuine, or pass a
        /// different id's digest to forge one.
        /// </summary>
        internal static string Digest(int id) => Helpers.Helpers.GetDigest(null, id.ToString());

        [Fact]
        public void A_quick_search_by_a_user_whose_role_lacks_the_right_is_sent_to_access_denied()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 7))
            {
                var controller = db.Controller<CourtCaseController>();

                var result = Assert.IsType<RedirectResult>(controller.QuickSearch("SMITH"));

                Assert.Equal("~/Home.aspx/AccessDenied", result.Url);
                var asked = db.Calls.Single(c => c.Values.ContainsKey("@RightName"));
                Assert.Equal("WebQuickSearch", asked.Values["@RightName"]);
                Assert.Equal(5, asked.Values["@PartyId"]);
            }
        }

        /// <summary>
        /// The digest matches id 9, but nothing is queued for case 9, so Details redirects to
        /// InvalidCase. NotEmpty shows the database was asked before the redirect.
        /// </summary>
        [Fact]
        public void A_case_the_database_does_not_hold_is_shown_as_an_invalid_case()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<CourtCaseController>();

                var result = Assert.IsType<RedirectToRouteResult>(controller.Details(9, null, Digest(9)));

                Assert.Equal("InvalidCase", result.RouteValues["action"]);
                Assert.NotEmpty(db.Sql);
            }
        }

        /// <summary>
        /// The digest of 9 beside id 8 does not match, so Index returns null without sending any
        /// statement.
        /// </summary>
        [Fact]
        public void A_party_page_with_a_forged_digest_is_refused_before_the_party_is_read()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<PartyController>();

                Assert.Null(controller.Index(8, Digest(9)));
                Assert.Empty(db.Sql);
            }
        }

        /// <summary>
        /// The redirect goes to the lists index only after the database has been read.
        /// </summary>
        [Fact]
        public void A_case_list_the_role_cannot_see_sends_back_to_the_lists()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<CaseListsController>();

                var result = Assert.IsType<RedirectToRouteResult>(controller.Index(3));

                Assert.Equal("Index", result.RouteValues["action"]);
                Assert.Equal("CaseLists", result.RouteValues["controller"]);
                Assert.NotEmpty(db.Sql);
            }
        }

        /// <summary>
        /// The cart holds one docket row of four pages on case 9. Expiry year 2000 fails
        /// validation, and Sql holds only the purchase history read, so no charge statement runs.
        /// </summary>
        [Fact]
        public void A_cart_purchase_with_an_expired_card_is_refused_before_any_charge()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var cart = new DataTable();
                cart.Columns.Add("CaseDocketID", typeof(int));
                cart.Columns.Add("CaseID", typeof(int));
                cart.Columns.Add("Pages", typeof(int));
                cart.Rows.Add(301, 9, 4);
                db.Server.AddResult("Web_GetWebPurchaseHistoryByPartyID", cart);
                var controller = db.Controller<WebPurchaseController>();

                string result = controller.WebPurchase("4111 1111 1111 1111", "DOE", "JOHN", "1 MAIN ST", "", "LAKEVIEW", "FL", "32000",
                    "12", "2000", "123", "", "", "", "");

                Assert.Equal("Error: Invalid Expiration Year (2000)", result);
                Assert.Equal(new[] { "EXEC Web_GetWebPurchaseHistoryByPartyID" }, db.Sql);
            }
        }

        /// <summary>
        /// Party 0 means nobody is signed in, so the count is 0 and no statement is sent.
        /// </summary>
        [Fact]
        public void The_in_court_document_count_of_an_anonymous_visitor_is_zero_without_reading_documents()
        {
            using (var db = new SiteDatabase(partyId: 0, userRoleId: 0))
            {
                var controller = db.Controller<InCourtController>();

                Assert.Equal(0, controller.InCourtDocumentCount().Data);
                Assert.Empty(db.Sql);
            }
        }

        /// <summary>
        /// The action answers added and sends a statement with Add in its text carrying case 12. It
        /// also leaves the session's watch-list key empty.
        /// </summary>
        [Fact]
        public void A_case_not_on_the_watch_list_is_added_to_it()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<WatchListController>();

                Assert.Equal("added", controller.AddRemoveWatchListCase(12));

                Assert.Contains(db.Calls, c => c.Text.Contains("Add") && c.Values.Values.Contains(12));
                Assert.Null(System.Web.HttpContext.Current.Session["User.WatchListItems"]);
            }
        }

        /// <summary>
        /// Uses Site instead of SiteDatabase. A request to the log page's Index with no search
        /// posted redirects to the Search action.
        /// </summary>
        [Fact]
        public void The_log_page_without_a_new_search_goes_to_the_search_form()
        {
            Site.Request("http://localhost/WebLog.aspx/Index");
            var controller = Site.Run(DataAccess.GetController<WebLogController>());

            var result = Assert.IsType<RedirectToRouteResult>(controller.Index());

            Assert.Equal("Search", result.RouteValues["action"]);
        }

        /// <summary>
        /// Query 3 is known and needs WebPrintJudgment, but case 9 is not held. The action still
        /// returns a PDF, and Sql shows the query read followed by the case check, with nothing run
        /// after them.
        /// </summary>
        [Fact]
        public void A_report_on_a_case_the_database_does_not_hold_prints_the_reason_instead_of_running()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var query = new DataTable();
                query.Columns.Add("QueryId", typeof(int));
                query.Columns.Add("Description", typeof(string));
                query.Columns.Add("AccessRightName", typeof(string));
                query.Rows.Add(3, "Judgment", "WebPrintJudgment");
                db.Server.AddResult("Web_GetQueryById", query);
                var controller = db.Controller<PrintController>();

                var result = Assert.IsType<ImageResult>(controller.LoadDocument(3, 9, "[]", "skip", "default"));

                Assert.True(result.PDF);
                Assert.Equal("%PDF", Encoding.ASCII.GetString(result.Bytes, 0, 4));
                Assert.Equal(new[] { "EXEC Web_GetQueryById", "EXEC Web_CaseExists" }, db.Sql);
            }
        }

        /// <summary>
        /// Query 77 has nothing queued, yet the statements are the same two, so no rights check is
        /// sent before the PDF comes back.
        /// </summary>
        [Fact]
        public void A_report_with_an_unknown_query_prints_the_reason_instead_of_checking_rights()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<PrintController>();

                var result = Assert.IsType<ImageResult>(controller.LoadDocument(77, 9, "[]", "skip", "default"));

                Assert.True(result.PDF);
                Assert.Equal(new[] { "EXEC Web_GetQueryById", "EXEC Web_CaseExists" }, db.Sql);
            }
        }

        /// <summary>
        /// Case 9's dockets are never read, and the action returns null.
        /// </summary>
        [Fact]
        public void The_dockets_to_e_mail_of_a_case_the_user_cannot_see_are_not_sent()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<CourtCaseController>();

                Assert.Null(controller.EmailCaseDockets(9));
                Assert.DoesNotContain("EXEC Web_GetCaseDocketsEx", db.Sql);
            }
        }
    }
}

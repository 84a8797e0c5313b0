/*
 * Continues the job tests with database answers chosen per command. Responder looks at each call
 * and returns a table or null, and Scalar builds the one-cell tables it hands back. Site.Cached
 * seeds values the site would otherwise look up, such as lock counters or role rights. Several
 * tests read the session or Current.User afterwards to see what the action left there.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using BenchmarkWeb.Application;
using BenchmarkWeb.Controllers;
using BenchmarkWeb.Models.Documents;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>More of the site's jobs, one each, as in <see cref="JobTests"/>.</summary>
    public class JobTests2
    {
        /// <summary>
        /// Builds one column typed from the value's runtime type and one row holding the value; a
        /// null value throws at GetType.
        /// </summary>
        private static DataTable Scalar(string column, object value)
        {
            var table = new DataTable();
            table.Columns.Add(column, value.GetType());
            table.Rows.Add(value);
            return table;
        }

        /// <summary>
        /// The lock limit read from settings is 3, and the cache already counts 3 failures with a
        /// lock time two minutes ahead, so Login answers with the wait message. The only call is
        /// the setting read, so the password is never checked.
        /// </summary>
        [Fact]
        public void Signing_in_to_a_locked_account_is_refused_without_trying_the_password()
        {
            using (var db = new SiteDatabase(partyId: 0, userRoleId: 0))
            {
                db.Server.Responder = c => c.Values.TryGetValue("@SettingKey", out var key) && (string)key == "WebAccountLockCount" ? Scalar("SettingValue", "3") : null;
                Site.Cached("WebAccountLock_jlocked", 3);
                Site.Cached("WebAccountLock_jlocked_Time", DateTime.UtcNow.AddMinutes(2));
                var controller = db.Controller<CurrentUserController>();

                string message = controller.Login("jlocked", "secret");

                Assert.StartsWith("Your account has been locked for too many login attempts, please wait ", message);
                Assert.Equal("WebAccountLockCount", db.Calls.Single().Values["@SettingKey"]);
            }
        }

        /// <summary>
        /// Login with a null password answers False, keeps party 0, and never looks up the user
        /// code. AutoLogin with the same code finds party 5 through Web_GetUserByUserCode and signs
        /// it in. Role 1's WebDocumentRoutingAccess right is seeded as false beforehand.
        /// </summary>
        [Fact]
        public void Auto_login_signs_in_the_party_of_the_user_code_while_a_sign_in_without_password_is_still_refused()
        {
            using (var db = new SiteDatabase(partyId: 0, userRoleId: 0))
            {
                var user = new DataTable();
                user.Columns.Add("PartyId", typeof(int));
                user.Columns.Add("UserRoleId", typeof(int));
                user.Columns.Add("DisplayName", typeof(string));
                user.Rows.Add(5, 1, "ANNE CLERK");
                db.Server.Responder = c => c.Text == "EXEC Web_GetUserByUserCode" && (string)c.Values["@usercode"] == "AC-5" ? user : null;
                Site.Cached("Role.1.WebDocumentRoutingAccess", false);
                // signing in clears the session and its connection string, so the site's own connection is this database too
                HttpContext.Current.Application["ConnectionInfo"] = Current.ConnectionInfo;
                var controller = db.Controller<CurrentUserController>();

                Assert.Equal("False", controller.Login("AC-5", null));
                Assert.Equal(0, Current.User.PartyId);
                Assert.DoesNotContain("EXEC Web_GetUserByUserCode", db.Sql);

                Assert.Equal("True", controller.AutoLogin("AC-5"));
                Assert.Equal(5, Current.User.PartyId);
            }
        }

        /// <summary>
        /// The first save, passed as an array, is kept. The second names tabSecrets, which is not a
        /// case tab, and tabNotes stays in place.
        /// </summary>
        [Fact]
        public void The_last_case_tab_is_remembered_only_when_it_is_one_of_the_case_tabs()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<SessionStateController>();

                controller.SaveLastTab("LastSelectedCaseDetailsTab", new[] { "tabNotes" });
                controller.SaveLastTab("LastSelectedCaseDetailsTab", "tabSecrets");

                Assert.Equal("tabNotes", Current.Session.Get<string>("LastSelectedCaseDetailsTab"));
            }
        }

        /// <summary>
        /// The browser's date text, with its GMT-0500 offset, must reach the single call as a
        /// DateTime on the day the text names.
        /// </summary>
        [Fact]
        public void The_judicial_tasks_of_a_day_are_read_for_the_day_the_browser_names()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<JudicialTasksController>();

                var result = controller.GetTasksForDate("Tue Mar 03 2020 00:00:00 GMT-0500 (Eastern Standard Time)");

                Assert.Equal("JudicialTasks", result.ViewName);
                var call = db.Calls.Single();
                Assert.Contains(call.Values.Values, v => v is DateTime d && d.Date == new DateTime(2020, 3, 3));
            }
        }

        /// <summary>
        /// The action takes no argument, so the id 301 comes from the url's query string. The note
        /// count of 3 queued for the procedure is returned unchanged.
        /// </summary>
        [Fact]
        public void The_note_count_of_a_docket_entry_is_asked_for_that_entry_and_the_signed_in_party()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1, url: "http://localhost/CourtCaseNotes.aspx/DocketNoteCount?id=301"))
            {
                db.Server.AddResult("Web_GetCaseDocketNoteCount", Scalar("Count", 3));
                var controller = db.Controller<CourtCaseNotesController>();

                Assert.Equal(3, controller.DocketNoteCount());
                var call = db.Calls.Single(c => c.Text == "EXEC Web_GetCaseDocketNoteCount");
                Assert.Equal(301, call.Values["@CaseDocketID"]);
                Assert.Equal(5, call.Values["@PartyID"]);
            }
        }

        /// <summary>
        /// Only the Package entry, id 6, gets a review date for party 5; no call carries the
        /// InCourt id 4.
        /// </summary>
        [Fact]
        public void Reviewing_marks_the_package_documents_and_leaves_in_court_documents()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<DocumentsController>();

                controller.ReviewDocument(new List<DocumentsInput>
                {
                    new DocumentsInput { id = 4, type = DocumentType.InCourt },
                    new DocumentsInput { id = 6, type = DocumentType.Package }
                });

                var update = db.Calls.Single(c => c.Text.StartsWith("UPDATE tblPackageCaseDocket SET ReviewDate"));
                Assert.Equal(6, update.Values["@packageCaseDocketId"]);
                Assert.Equal(5, update.Values["@PartyId"]);
                Assert.DoesNotContain(db.Calls, c => c.Values.Values.Contains(4));
            }
        }

        /// <summary>
        /// Nothing is queued for the function, so request 44 counts as not addressed to party 5.
        /// The refusal message comes back, and no statement containing delete is sent.
        /// </summary>
        [Fact]
        public void Deleting_a_file_request_not_addressed_to_the_party_is_refused()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<CaseFileRequestsController>();

                Assert.Equal("This party does not have active request for this item.", controller.DeleteRequest(44));

                var asked = db.Calls.Last(c => c.Text.Contains("fnIsStorageItemRequestedToParty"));
                Assert.Equal(44, asked.Values["@StorageItemID"]);
                Assert.Equal(5, asked.Values["@PartyID"]);
                Assert.DoesNotContain(db.Sql, t => t.IndexOf("delete", StringComparison.OrdinalIgnoreCase) >= 0);
            }
        }

        /// <summary>
        /// Role 41 has the delete right cached as false, so the action returns null and no call
        /// carries 44.
        /// </summary>
        [Fact]
        public void A_user_without_the_delete_right_cannot_delete_a_file_request()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 41))
            {
                Site.Cached("Role.41.WebDeletePendingCaseFileRequests", false);
                var controller = db.Controller<CaseFileRequestsController>();

                Assert.Null(controller.DeleteRequest(44));

                Assert.DoesNotContain(db.Calls, c => c.Values.Values.Contains(44));
            }
        }

        /// <summary>
        /// With no documents queued, the single page returned is a placeholder with document id 0,
        /// TIF, and the digest of 0. The session marks docket 301 as viewed.
        /// </summary>
        [Fact]
        public void A_docket_entry_without_documents_gets_one_empty_page_with_its_digest()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<ImageController>();

                var result = controller.GetDocumentsForCaseDocket(301, Helpers.Helpers.GetDigest(null, "301"));

                var page = Newtonsoft.Json.Linq.JArray.FromObject(result.Data).Single();
                Assert.Equal(0, (int)page["did"]);
                Assert.Equal("TIF", (string)page["ext"]);
                Assert.Equal(Helpers.Helpers.GetDigest(null, "0"), (string)page["dig"]);
                Assert.Equal(true, HttpContext.Current.Session["CaseDocketViewed_301"]);
                Assert.Contains(db.Calls, c => c.Values.Values.Contains(301));
            }
        }

        /// <summary>
        /// Role 41's routing right is seeded as false, and the wrong password gives False.
        /// </summary>
        [Fact]
        public void A_cashier_sign_in_with_a_wrong_password_fails()
        {
            using (var db = new SiteDatabase(partyId: 0, userRoleId: 41))
            {
                Site.Cached("Role.41.WebDocumentRoutingAccess", false);
                var controller = db.Controller<CurrentUserController>();

                Assert.Equal("False", controller.Login("cashier", "wrong", cashier: true));
            }
        }
    }
}

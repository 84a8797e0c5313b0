/*
 * Covers jobs that span several calls or users: start-up adding rights and settings,
 * session-backed paging, view on request, a judge's day, a receipt link opened without signing in,
 * and a refused signature. Where a result comes from a procedure, the test either queues it or
 * answers it through Responder. Current.User and the session are read back to see what an action
 * left behind.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using BenchmarkWeb.Application;
using BenchmarkWeb.Controllers;
using Newtonsoft.Json.Linq;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>More of the site's jobs, one each, as in <see cref="JobTests"/>.</summary>
    public class JobTests3
    {
        /// <summary>
        /// All the work is sent as one statement. It starts with the rights check and also holds
        /// the settings check, the WEB settings insert and the web rights check.
        /// </summary>
        [Fact]
        public void Start_adds_the_missing_rights_settings_and_web_rights_in_one_batch()
        {
            using (var db = new SiteDatabase(partyId: 0, userRoleId: 0))
            {
                Config.AddMissingRightsAndSettings();

                string batch = db.Sql.Single();
                Assert.StartsWith("if not exists(select * from tblright where rightname = '", batch);
                Assert.Contains("if not exists(select * from tblsetting where settingkey = '", batch);
                Assert.Contains("insert into tblsetting(settinggroup, settingkey, settingdescription, settingcategory, settingvalue, defaultvalue, settingdatatype, createdate, createbyuserid, modifybyuserid, modifydate) values('WEB', '", batch);
                Assert.Contains("if not exists(select * from tblwebright where rightname = '", batch);
            }
        }

        /// <summary>
        /// Exactly one Web_CaseSearchDynamic_2_8 call is recorded, so the second call sends no new
        /// search. Nothing is queued, so the first answer counts 0 records.
        /// </summary>
        [Fact]
        public void The_open_cases_grid_searches_once_and_pages_again_from_the_session()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<SearchController>();

                var first = JObject.FromObject(controller.MyOpenCases("5,6", true).Data);
                controller.MyOpenCases("5,6", true);

                Assert.Equal(0, (int)first["recordsTotal"]);
                var search = db.Calls.Single(c => c.Text == "EXEC Web_CaseSearchDynamic_2_8");
                Assert.Equal("5,6", search.Values["@OpenCases"]);
            }
        }

        /// <summary>
        /// Docket 301, party 5 and the e-mail go to Web_InsertViewOnRequest, and the session keeps
        /// the e-mail under ViewOnRequestEmail.
        /// </summary>
        [Fact]
        public void A_document_viewed_on_request_is_asked_for_with_the_party_and_e_mail()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<CaseDocketController>();

                controller.Request(301, "clerk@court.test");

                var call = db.Calls.Single(c => c.Text == "EXEC Web_InsertViewOnRequest");
                Assert.Equal(301, call.Values["@CaseDocketID"]);
                Assert.Equal(5, call.Values["@RequestorPartyID"]);
                Assert.Equal("clerk@court.test", call.Values["@Email"]);
                Assert.Equal("clerk@court.test", HttpContext.Current.Session["ViewOnRequestEmail"]);
            }
        }

        /// <summary>
        /// Of events 11, 12 and 13, only 11 and 13 have judge 5, the signed-in JDG party. So cids
        /// is 11,13 with the digest of that text, and the events are read from today.
        /// </summary>
        [Fact]
        public void A_judge_going_to_today_s_events_gets_the_court_docket_of_the_events_he_presides()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                Current.User = new CurrentUser { PartyId = 5, UserRoleId = 1, PrimaryPartyType = "JDG" };
                var events = new DataTable();
                events.Columns.Add("EventId", typeof(int));
                events.Columns.Add("JudgeId", typeof(int));
                events.Columns.Add("Judge", typeof(string));
                events.Rows.Add(11, 5, "JUDGE FIVE");
                events.Rows.Add(12, 8, "JUDGE EIGHT");
                events.Rows.Add(13, 5, "JUDGE FIVE");
                db.Server.AddResult("Web_GetCourtEvents", events);
                var controller = db.Controller<JudgeTodayViewController>();

                var result = Assert.IsType<RedirectToRouteResult>(controller.Events());

                Assert.Equal("CourtDocket", result.RouteValues["controller"]);
                Assert.Equal("Cases", result.RouteValues["action"]);
                Assert.Equal("11,13", result.RouteValues["cids"]);
                Assert.Equal(Helpers.Helpers.GetDigest(null, "11,13"), result.RouteValues["digest"]);
                Assert.Equal(DateTime.Today, db.Calls.Single(c => c.Text == "EXEC Web_GetCourtEvents").Values["@fromDate"]);
            }
        }

        /// <summary>
        /// The sid is the url-encoded encrypted text of 77, and g is empty. The action reads
        /// service 77 and updates it with today as the completed date. The first log entry is
        /// written for party 1, the admin user, yet Current.User is still party 0 afterwards.
        /// </summary>
        [Fact]
        public void A_recipient_s_receipt_link_marks_the_service_completed_as_the_system_user()
        {
            string link = HttpUtility.UrlEncode(Benchmark.Business.Security.Encryption.Encrypt("77"));
            using (var db = new SiteDatabase(partyId: 0, userRoleId: 0, url: "http://localhost/ExternalDocuments.aspx/ReceivedDocuments?sid=" + link + "&g="))
            {
                var admin = new DataTable();
                admin.Columns.Add("PartyId", typeof(int));
                admin.Columns.Add("UserRoleId", typeof(int));
                admin.Rows.Add(1, 1);
                var service = new DataTable();
                service.Columns.Add("CaseDocumentServiceID", typeof(int));
                service.Columns.Add("CaseEmailDocumentID", typeof(int));
                service.Columns.Add("ServiceCompletedDate", typeof(DateTime));
                service.Rows.Add(77, 5, DBNull.Value);
                db.Server.Responder = c => c.Text == "EXEC Web_GetUserByUserName" && (string)c.Values["@username"] == "admin" ? admin
                    : c.Text == "EXEC Web_GetCaseDocumentService" ? service : null;
                var controller = db.Controller<ExternalDocumentsController>();

                Assert.Equal("Received", controller.ReceivedDocuments());

                Assert.Equal(77, db.Calls.Single(c => c.Text == "EXEC Web_GetCaseDocumentService").Values["@CaseDocumentServiceID"]);
                var update = db.Calls.Single(c => c.Text == "EXEC Web_UpdateCaseDocumentService");
                Assert.Equal(77, update.Values["@CaseDocumentServiceID"]);
                Assert.Equal(DateTime.Today, ((DateTime)update.Values["@ServiceCompletedDate"]).Date);
                Assert.Equal(1, db.Calls.First(c => c.Text == "EXEC Web_InsertLogEntry").Values["@PartyId"]);
                Assert.Equal(0, Current.User.PartyId);
            }
        }

        /// <summary>
        /// Party 8 is not the signed-in party 5, and with -skipdigest- as the digest the action
        /// throws an ArgumentException with the message No access.
        /// </summary>
        [Fact]
        public void A_document_is_not_signed_for_another_party_on_the_skip_value()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<DocumentTemplatesController>();

                var error = Assert.Throws<ArgumentException>(() => controller.SignDocumentTemplateVersion(3, true, 9, "2020-CA-1", "Order", "", "{}", "",
                    partyId: 8, digest: "-skipdigest-"));
                Assert.Equal("No access", error.Message);
            }
        }
    }
}

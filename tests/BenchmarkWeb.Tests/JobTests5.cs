/*
 * Runs single controller actions and one handler against a fake SQL Server. Each test opens a
 * SiteDatabase, which makes the current request with a session, a signed-in user and a connection
 * string to that server. The test then checks the action's result and the statements recorded
 * after its controller was built. Tests that read a case through the court business objects share
 * the static Court server and replace its Answer delegate, which maps each recorded call to a
 * result table or null. Each of those tests sets Answer before building its controller.
 * Site.Cached seeds the cache values that the code under test reads.
 */
using System;
using System.Data;
using System.Linq;
using System.Web;
using BenchmarkWeb.Application;
using BenchmarkWeb.Controllers;
using BusinessTestDoubles;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>
    /// More of the site's jobs, one each, as in <see cref="JobTests"/>; where the case is read through the court's
    /// business objects (010), the fake server holds the court database of tests/Benchmark.Business.Tests.
    /// </summary>
    public class JobTests5
    {
        /// <summary>
        /// One court database for the tests that read a case through 010, which keeps its first connection for the
        /// process (a second server would first wait out the closed one); it lasts as long as the test run.
        /// </summary>
        private static readonly CourtDatabase Court = new CourtDatabase(5, "WEB");

        /// <summary>A case as the web's case procedure gives it (the site keeps a case it has read, so each test has its own).</summary>
        private static DataTable Case(int caseId)
        {
            // A single row with the columns the case lookup gives back; the number is built from
            // the id, so Case(9) has case number 2020-CV-9, which the recent-search test compares
            // against.
            var row = new DataTable();
            row.Columns.Add("CaseId", typeof(int));
            row.Columns.Add("CaseNumber", typeof(string));
            row.Rows.Add(caseId, "2020-CV-" + caseId);
            return row;
        }

        [Fact]
        public void A_party_added_to_a_web_role_is_shown_as_the_role_s_new_party_row()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                // Controller<T> records the server's call count once the controller is built, so
                // db.Calls and db.Sql below cover only what the action sent.
                var controller = db.Controller<WebRoleController>();

                // Party 8 is added to web role 3; the PartyID and WebRoleID assertions below pin
                // down the argument order.
                var result = controller.AddWebRoleParty(8, 3, "ANNE CLERK");

                Assert.Equal("~/Views/Home/Settings/Roles/WebRolePartyItem.ascx", result.ViewName);
                var row = Assert.IsType<Benchmark.Core.WebRoleParty>(result.Model);
                Assert.Equal(3, row.WebRoleID);
                Assert.Equal(8, row.PartyID);
                Assert.Equal("ANNE CLERK", row.PartyDisplayName);
                // Single also proves the procedure ran exactly once; @CurrentPartyID is 5, the
                // signed-in party that SiteDatabase put on Current.User, not the party being
                // added.
                var call = db.Calls.Single(c => c.Text == "EXEC Web_AddWebRoleParty");
                Assert.Equal(8, call.Values["@PartyID"]);
                Assert.Equal(5, call.Values["@CurrentPartyID"]);
            }
        }

        [Fact]
        public void The_document_template_handler_refuses_an_unknown_command()
        {
            // The command value in the query string is not one the handler accepts.
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1, url: "http://localhost/Handlers/DocumentTemplateHandler.ashx?command=printAll"))
            {
                // The handler reads HttpContext.Current, which the SiteDatabase constructor set to
                // a request for the url above.
                var error = Assert.Throws<ArgumentException>(() => new Handlers.DocumentTemplateHandler().ProcessRequest(HttpContext.Current));

                Assert.Equal("Invalid document template command.", error.Message);
                // No controller was built, so the whole server log counts; only the court type
                // presentations read is left out, as db.Calls also leaves it out.
                Assert.Empty(db.Server.Calls.Where(c => c.Text != "EXEC Web_GetCourtTypePresentations"));
            }
        }

        [Fact]
        public void A_case_payment_is_not_taken_while_the_court_has_web_payments_off()
        {
            // Uses the shared court server, so the case is read through the court objects and
            // Court.Answer supplies every result.
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1, server: Court.Server))
            {
                var off = new DataTable();
                off.Columns.Add("SettingKey", typeof(string));
                off.Columns.Add("SettingValue", typeof(string));
                // The setting is stored as the text False, which turns web payments off for the
                // payment path.
                off.Rows.Add("WebPaymentOnline", "False");
                var fees = new DataTable();
                fees.Columns.Add("FeeCode", typeof(string));
                fees.Columns.Add("Assessed", typeof(bool));
                fees.Columns.Add("TotalFee", typeof(double));
                fees.Columns.Add("Paid", typeof(double));
                fees.Columns.Add("Outstanding", typeof(double));
                // A fee of 300 with 100 paid leaves 200 outstanding, so the 10.00 asked for below
                // is within the balance and the amount alone gives no reason to refuse.
                fees.Rows.Add("FILING", true, 300.0, 100.0, 200.0);
                // Answers per statement: the WebPaymentOnline setting lookup gets the off table,
                // the fee and case procedures get their own tables, and any other call gets null.
                Court.Answer = c => c.Text == "EXEC Web_GetSettingByKeyAndCategory" && (string)c.Values["@SettingKey"] == "WebPaymentOnline" ? off
                    : c.Text == "EXEC Web_GetCaseFees" ? fees : c.Text == "EXEC Web_GetCase" ? Case(19) : null;
                var controller = db.Controller<CourtCaseController>();

                // The case id goes in as the text 19 to match Case(19); the card and billing
                // fields after the amount are not varied by this test.
                string result = controller.MakeWebPayment("", "", "19", "10.00", "1", "4111111111111111", "DOE", "JOHN", "1 MAIN ST", "", "LAKEVIEW", "FL", "32000",
                    "12", "2030", "123", "", "", "", "", "", "");

                // A null result, with the fees read but no statement naming tblTransaction or
                // Payment, shows that no payment was written.
                Assert.Null(result);
                Assert.Contains("EXEC Web_GetCaseFees", db.Sql);
                Assert.DoesNotContain(db.Sql, t => t.IndexOf("tblTransaction", StringComparison.OrdinalIgnoreCase) >= 0 || t.Contains("Payment"));
            }
        }

        [Fact]
        public void A_case_already_among_the_recent_searches_is_not_added_again()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 44, server: Court.Server))
            {
                // Seeds role 44's court types under the key the role builds, giving the user a
                // right to court type 0, so the case may be added.
                Site.Cached("Role.44.User.CourtTypes", new Benchmark.Core.CourtCaseCourtTypes { new Benchmark.Core.CourtCaseCourtType { CourtTypeId = 0, RightPermission = 1 } });
                Court.Answer = c => c.Text == "EXEC Web_GetCase" ? Case(9) : null;
                var controller = db.Controller<RecentActivityController>();

                // The second call with the same case must find case 9 already in
                // WebUser.SearchCases.
                controller.AddSearchCase(9, "2020-CV-9");
                controller.AddSearchCase(9, "2020-CV-9");

                var recent = Assert.Single(WebUser.SearchCases);
                Assert.Equal(9, recent.CaseId);
                Assert.Equal("2020-CV-9", recent.CaseNumber);
                // CaseStyle may be null, so it is read as empty; the check guards against an error
                // text stored in place of a style.
                Assert.DoesNotContain("Error", recent.CaseStyle ?? "");
                // Single shows the case was read from the server only once across both calls, with
                // @id 9.
                Assert.Equal(9, db.Calls.Single(c => c.Text == "EXEC Web_GetCase").Values["@id"]);
            }
        }

        [Fact]
        public void A_case_of_a_court_type_the_user_has_no_right_to_is_not_added_to_the_recent_searches()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 45, server: Court.Server))
            {
                // An empty list for role 45, so the user has no right to any court type.
                Site.Cached("Role.45.User.CourtTypes", new Benchmark.Core.CourtCaseCourtTypes());
                Court.Answer = c => c.Text == "EXEC Web_GetCase" ? Case(10) : null;
                var controller = db.Controller<RecentActivityController>();

                controller.AddSearchCase(10, "2020-CV-10");

                Assert.Empty(WebUser.SearchCases);
            }
        }

        [Fact]
        public void A_session_without_its_own_connection_uses_the_site_connection_after_one_with_it()
        {
            // The site's own connection string from the test configuration, to compare against.
            string site = System.Configuration.ConfigurationManager.AppSettings["ConnectionString"];
            using (new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                // While the session holds UserConnectionString, Current.ConnectionInfo points at
                // the fake server, not at the site setting.
                Assert.NotEqual(site, Current.ConnectionInfo.ConnectionString);

                // Site.Request makes a new request whose fresh session has no
                // UserConnectionString, so the connection falls back to the site's configured one.
                Site.Request();

                Assert.Equal(site, Current.ConnectionInfo.ConnectionString);
            }
        }
    }
}

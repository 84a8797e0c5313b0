/*
 * Each test checks what one action sends to the database and what it leaves in shared state, such
 * as WebUser preferences, the session or the log, in the same way as the other job tests.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.Web;
using System.Web.Mvc;
using BenchmarkWeb.Application;
using BenchmarkWeb.Controllers;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>More of the site's jobs, one each, as in <see cref="JobTests"/>.</summary>
    public class JobTests4
    {
        [Fact]
        public void Calendar_preferences_are_saved_for_the_party_and_used_at_once()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<CurrentUserController>();

                controller.ChangePrefsCalendar("#aa0000", "month");

                var save = db.Calls.Single(c => c.Text.StartsWith("INSERT INTO tblUserPreference"));
                Assert.Equal(5, save.Values["@PartyId"]);
                Assert.Contains("<CalendarColor>#aa0000</CalendarColor><DefaultCalendarView>month</DefaultCalendarView>", (string)save.Values["@xml"]);
                Assert.Equal("month", WebUser.WebPreferences.DefaultCalendarView);
            }
        }

        /// <summary>
        /// deed of trust gives DEED OF TRUST for display, deed,of,trust as the phrases, and each
        /// word quoted and joined by AND as the exact phrase.
        /// </summary>
        [Fact]
        public void A_full_text_search_shows_the_words_in_capitals_and_searches_each_word()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<N2OController>();

                var result = Assert.IsType<ViewResult>(controller.Search("deed of trust"));

                Assert.Equal("DEED OF TRUST", result.ViewData["SearchWords"]);
                var search = db.Calls.Single(c => c.Text == "EXEC Web_SearchTextInDocuments");
                Assert.Equal("deed,of,trust", search.Values["@PhrasesSent"]);
                Assert.Equal("\"deed\" AND \"of\" AND \"trust\"", search.Values["@ExactPhraseSent"]);
                Assert.Equal(5, search.Values["@PartyId"]);
            }
        }

        /// <summary>
        /// The session's unsubscribe list is cleared once case 9 is unsubscribed for party 5.
        /// </summary>
        [Fact]
        public void Unsubscribing_from_a_case_tells_the_database_and_reloads_the_list()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                HttpContext.Current.Session["User.CaseUnsubscribeList"] = new Benchmark.Core.SearchCases();
                var controller = db.Controller<CaseSubscriptionListController>();

                controller.CaseUnsubscribeList(9);

                var call = db.Calls.Single(c => c.Text == "EXEC Web_CaseSubscriptionUnsubscribeForParty");
                Assert.Equal(9, call.Values["@CaseID"]);
                Assert.Equal(5, call.Values["@PartyID"]);
                Assert.Null(HttpContext.Current.Session["User.CaseUnsubscribeList"]);
            }
        }

        [Fact]
        public void An_unhandled_error_is_logged_with_the_user_and_a_forged_form_token_is_not()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                MvcApplication.LogError(new InvalidOperationException("disk full"));
                MvcApplication.LogError(new HttpAntiForgeryException("forged"));

                var entry = db.Calls.Single(c => c.Text == "EXEC Web_InsertLogEntry");
                Assert.Equal("UNHANDLED ERROR", entry.Values["@Action"]);
                Assert.StartsWith("System.InvalidOperationException: disk full", (string)entry.Values["@ErrorInfo"]);
                Assert.Equal(5, entry.Values["@PartyId"]);
            }
        }

        /// <summary>
        /// The question reads like 12 + 7 = ?, with a one-digit second number, and the session key
        /// CaptchaSearch holds their sum, 19 in that example. The image starts with the JPEG marker
        /// FF D8, and no statement is sent.
        /// </summary>
        [Fact]
        public void The_captcha_image_asks_a_sum_whose_answer_the_session_keeps()
        {
            using (var db = new SiteDatabase(partyId: 0, userRoleId: 0))
            {
                var controller = db.Controller<CourtCaseController>();

                var image = Assert.IsType<FileContentResult>(controller.CaptchaImage("Search"));

                var question = Regex.Match(controller.CaptchaQuestion(), @"^(\d+) \+ (\d) = \?$");
                Assert.True(question.Success, controller.CaptchaQuestion());
                Assert.Equal(int.Parse(question.Groups[1].Value) + int.Parse(question.Groups[2].Value), Current.Session.Get<int>("CaptchaSearch"));
                Assert.Equal(new byte[] { 0xFF, 0xD8 }, image.FileContents.Take(2).ToArray());
                Assert.Empty(db.Sql);
            }
        }

        /// <summary>
        /// Only a day text is given, with no event, case ids or digest, and the action still
        /// returns a view.
        /// </summary>
        [Fact]
        public void The_court_dockets_of_a_day_open_without_an_event()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<CourtDocketController>();

                Assert.IsType<ViewResult>(controller.Cases(null, null, "03/03/2020", null, digest: null));
            }
        }
    }
}

/*
 * Exercises site controllers on paths that end before their services are used, so most services
 * are passed as null. Each test starts a fresh request through Site.Request. Where digests are
 * made or checked, a county key is cached first. The assertions then check the answer each rule
 * gives.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web.Mvc;
using Benchmark.Core;
using BenchmarkWeb.Application;
using BenchmarkWeb.Controllers;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>The site's controllers on the rules they check before (or without) their 016 services.</summary>
    public class ControllerTests
    {
        [Fact]
        public void Changing_the_password_with_nobody_signed_in_answers_why()
        {
            Site.Request();
            // The service is built from empty lists and nulls. The expected message requires
            // ChangePassword to answer before any of these are used.
            var service = new Benchmark.Business.CurrentUser(new ConnectionInfo(), Current.User, new List<IUserRepository>(),
                new List<ISettings>(), new List<ILog>(), null, new List<IUserRepository>(), new List<IParty>(), new List<IWorkQueue>(),
                null, new Application.Settings(), new CacheManager(), new SessionManager());
            var controller = Site.Run(new CurrentUserController(service, null, null, null, null, null));

            Assert.Equal("User Not Logged in.", controller.ChangePassword("old", "new", "new"));
        }

        [Fact]
        public void The_docket_filters_of_a_case_are_refused_to_a_forged_digest()
        {
            Site.Request();
            Site.Cached("Current.CountyKey", "TEST");
            var request = new FakeContext("POST");
            var controller = new CaseDocketsController(null, null, null, null);
            controller.ControllerContext = request.For(controller);
            request.Request.Form["caseId"] = "5";
            // The form names case 5 but the digest is made for 6, so GetFilters must return null.
            request.Request.Form["digest"] = Helpers.Helpers.GetDigest(null, "6");

            Assert.Null(controller.GetFilters(5, null));
        }

        [Fact]
        public void A_personal_entry_dropped_on_the_calendar_lasts_to_the_next_day_when_its_end_is_not_later()
        {
            Site.Request();
            var controller = Site.Run(new CourtDocketController(null, null, null, null, null));

            // Dropped with an empty end on 2020-05-01: the end is not later than the start, so the
            // entry must run to 2020-05-02.
            var result = Assert.IsType<PartialViewResult>(controller.DropCalendarEvent("personal", "", "2020-05-01"));

            var entry = Assert.IsType<PersonalCalendarEvent>(result.Model);
            Assert.Equal("Calendar/Personal/CalendarPersonalEvent", result.ViewName);
            Assert.Equal(new DateTime(2020, 5, 2), Convert.ToDateTime(entry.end));
            Assert.Equal("personal_event", entry.className);
            // An unknown kind of entry yields null.
            Assert.Null(controller.DropCalendarEvent("unknown", "", "2020-05-01"));
        }

        [Fact]
        public void The_docket_codes_of_a_filing_leave_out_its_exhibits()
        {
            Site.Request();
            var filing = new eFile { CaseId = 12 };
            filing.Documents.Add(new eFileDocument { Type = 0, EFileDescription = "Complaint" });
            filing.Documents.Add(new eFileDocument { Type = (int)eFileDocumentType.ExhibitDocument, EFileDescription = "Exhibit" });
            // The controller reads the filing from WebUser, not from an argument.
            WebUser.eFiling = filing;
            var controller = Site.Run(new eFileController(null, null, null, null));

            // Of the two documents, the exhibit is left out, so only the Complaint remains.
            var documents = (IEnumerable<eFileDocument>)controller.DocketCodes().Data;

            Assert.Equal("Complaint", documents.Single().EFileDescription);
        }

        [Fact]
        public void Signing_for_another_party_with_a_forged_digest_is_refused()
        {
            Site.Request();
            Site.Cached("Current.CountyKey", "TEST");
            var controller = Site.Run(new DocumentTemplatesController(null, null, null, null));

            // Party 7 with the digest "forged" must throw ArgumentException with the message "No
            // access".
            var error = Assert.Throws<ArgumentException>(() =>
                controller.SignDocumentTemplateVersion(1, true, 2, "2020-CV-1", "Order", "", "{}", "", partyId: 7, digest: "forged"));

            Assert.Equal("No access", error.Message);
        }

        [Fact]
        public void The_e_mail_form_takes_its_case_and_template_from_the_document_link_and_signs_the_case()
        {
            Site.Request();
            Site.Cached("Current.CountyKey", "TEST");
            var controller = Site.Run(new CourtCaseController(null, null, null, null, null, null, null, null, null, null, null));

            // The link's parts are separated by three underscores: caseId=9, templateId=4 and
            // title=Order.
            var form = (CourtCaseEmail)Assert.IsType<ViewResult>(controller.EmailForm(3, "caseId=9___templateId=4___title=Order")).Model;

            Assert.Equal(9, form.CaseId);
            Assert.Equal(4, form.DocumentTemplateId);
            Assert.Equal("Order", form.DocumentTemplate);
            Assert.Equal(Helpers.Helpers.GetDigest(null, "9"), form.Digest);
            // The form's digest is the one made for case 9. Sending for case 9 with the digest
            // made for 3 is answered with an error string, not an exception.
            Assert.Equal("Error: No access", controller.SendEmail(new Models.Case.EmailRequest { caseid = 9, digest = Helpers.Helpers.GetDigest(null, "3") }));
        }
    }
}

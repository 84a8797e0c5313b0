/*
 * Runs the site's authorize attributes against controllers as MVC does before an action. A null
 * Result on the returned context means the request may proceed. SiteDatabase, Site and
 * Application.Current supply the request, session and signed-in user that the attributes read.
 */
using System.Web;
using System.Web.Mvc;
using BenchmarkWeb.Controllers;
using BenchmarkWeb.Security;
using Xunit;

namespace BenchmarkWeb.Tests
{
    /// <summary>The site's access rules (its authorize attributes) on a request, as MVC runs them before an action.</summary>
    public class AuthorizationTests
    {
        private static AuthorizationContext Authorize(AuthorizeAttribute attribute, Controller controller, string action)
        {
            // Builds the descriptor for the named action method. GetMethod throws
            // AmbiguousMatchException if the controller has overloads of that name.
            var context = new AuthorizationContext(controller.ControllerContext,
                new ReflectedActionDescriptor(controller.GetType().GetMethod(action), action, new ReflectedControllerDescriptor(controller.GetType())));
            attribute.OnAuthorization(context);
            return context;
        }

        [Fact]
        public void A_case_page_opened_without_passing_the_home_page_is_refused_until_the_session_has_been_there()
        {
            using (var db = new SiteDatabase(partyId: 0, userRoleId: 0, url: "http://localhost/CourtCase.aspx/Details/9"))
            {
                var controller = db.Controller<CourtCaseController>();
                // The first request is for the case page itself, with no earlier visit in the
                // session, and it is answered with a 401 result.
                Assert.IsType<HttpUnauthorizedResult>(Authorize(new GlobalAuthorizeAttribute(), controller, "Details").Result);

                Site.Request("http://localhost/Home.aspx");
                var home = Site.Run(new HomeController());
                Assert.Null(Authorize(new GlobalAuthorizeAttribute(), home, "Index").Result);
                // The value the home page visit left in the session. It is copied into the next
                // request's session so that both requests act as one session.
                object visit = HttpContext.Current.Session["User.UniqueGUID"];

                Site.Request("http://localhost/CourtCase.aspx/Details/9");
                HttpContext.Current.Session["User.UniqueGUID"] = visit;
                Assert.Null(Authorize(new GlobalAuthorizeAttribute(), Site.Run(controller), "Details").Result);
            }
        }

        [Fact]
        public void Only_an_administrator_may_change_the_web_links()
        {
            using (var db = new SiteDatabase(partyId: 5, userRoleId: 1))
            {
                var controller = db.Controller<WebLinkController>();
                Application.Current.User = new Application.CurrentUser { PartyId = 5, UserRoleId = 1, PrimaryPartyType = "ATY" };
                // The same party and role are refused while the primary party type is ATY and let
                // through once it is SYS.
                Assert.IsType<HttpUnauthorizedResult>(Authorize(new WebLinkAdminAuthorizeAttribute(), controller, "RemoveWebLink").Result);

                Application.Current.User = new Application.CurrentUser { PartyId = 5, UserRoleId = 1, PrimaryPartyType = "SYS" };
                Assert.Null(Authorize(new WebLinkAdminAuthorizeAttribute(), controller, "RemoveWebLink").Result);
                // The decision came from the current user alone: no SQL reached the site database.
                Assert.Empty(db.Sql);
            }
        }
    }
}

using System.Web.Mvc;
using BenchmarkWeb.Application;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// The site's front pages: the home page (the default route and Default.aspx), the sign-in page, the public
    /// case search, and the pages that Global.asax and the controllers send a request to when it fails
    /// (Home.aspx/Error, Home.aspx/AccessDenied, Home.aspx/PageNotFound).
    /// </summary>
    [GlobalAuthorize]
    public class HomeController : Controller
    {
        /// <summary>The home page: the user's own start page, or the sign-in form for a visitor.</summary>
        public ActionResult Index()
        {
            ViewData["Title"] = "Home";
            return View(Current.User);
        }

        /// <summary>The sign-in page; the form posts to CurrentUser.aspx/Login.</summary>
        public ActionResult Login()
        {
            if (Current.User.PartyId > 0)
            {
                return RedirectToAction("Index");
            }
            ViewData["Title"] = "Sign in";
            return View();
        }

        /// <summary>The case search form (posts to CourtCase.aspx/CaseSearch); the message says why a search was sent back.</summary>
        public ActionResult Search(string message)
        {
            ViewData["Title"] = "Case search";
            ViewData["Message"] = message;
            return View();
        }

        /// <summary>The site's error page, where Application_Error sends a request after logging its error.</summary>
        public ActionResult Error()
        {
            Response.StatusCode = 500;
            Response.TrySkipIisCustomErrors = true;
            ViewData["Title"] = "An error occurred. The activity that caused the error has been logged and is being investigated.  We apologize for any inconvenience.";
            return View("Error");
        }

        /// <summary>Where a request without the right (a 401) is sent.</summary>
        public ActionResult AccessDenied()
        {
            Response.StatusCode = 403;
            Response.TrySkipIisCustomErrors = true;
            ViewData["Title"] = "Access denied";
            return View();
        }

        /// <summary>Any URL that no route matches.</summary>
        public ActionResult PageNotFound()
        {
            Response.StatusCode = 404;
            Response.TrySkipIisCustomErrors = true;
            ViewData["Title"] = "The page you requested was not found";
            return View();
        }
    }
}

using BenchmarkWeb.Application;
using BenchmarkWeb.Security;
using System.Web.Mvc;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    public class ErrorController : Controller
    {
        #region [ Methods ]

        /// <summary>
        /// Default error when the page is not found
        /// </summary>
        /// <returns></returns>
        public ActionResult Http404()
        {
            ViewData["Title"] = "The page you requested was not found";
            return View("Error");
        }

        /// <summary>
        /// Application error page.
        /// </summary>
        /// <returns></returns>
        public ActionResult HttpError()
        {
            System.Exception exception = null;

            try
            {
                exception = HttpContext.Application[Request.UserHostAddress.ToString()] as System.Exception;
            }
            catch
            {
                // don't catch, for some reason this method fails during functional testing.
            }

            if (exception != null)
            {
                ViewData["Description"] = exception.Message;
            }
            else
            {
                ViewData["Description"] = "An error occurred.";
            }
            ViewData["Title"] = "An error occurred. The activity that caused the error has been logged and is being investigated.  We apologize for any inconvenience.";
            return View("Error");
        }

        /// <summary>
        /// Default error to transfer to the Home controller
        /// </summary>
        /// <returns></returns>
        public ActionResult Index()
        {
            return RedirectToAction("Index", "Home");
        }

        /// <summary>
        /// Is assigned to the Application Error, just return a blank view.
        /// </summary>
        /// <returns></returns>
        public ActionResult NoAccess()
        {
            return View();
        }

        #endregion
    }
}

using System.Reflection;
using System.Web.Mvc;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    ///   Controller for the footer
    /// </summary>
    [GlobalAuthorize]
    public class FooterController : Controller
    {
        /// <summary>
        ///   Returns the version of the website.
        /// </summary>
        /// <returns>Version number</returns>
        [HttpGet]
        public string GetVersion()
        {
            return Assembly.GetExecutingAssembly().GetName().Version.ToString();
        }

        /// <summary>
        ///   Prepares the footer and shows it
        /// </summary>
        public ActionResult Index()
        {
            return View();
        }
    }
}

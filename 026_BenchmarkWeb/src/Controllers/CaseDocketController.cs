/*
 * Loads case dockets by id for the docket viewer, the index page and a JSON list of pages, and
 * records view-on-request submissions. Every action goes through the injected CaseDocket service.
 * Request also reads the current user's party id and the client address before delegating.
 */
using System;
using System.Web;
using System.Web.Mvc;
using Benchmark.Business;
using BenchmarkWeb.Application;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    public class CaseDocketController : Controller
    {
        private CaseDocket _service;
        public CaseDocketController(CaseDocket service)
        {
            _service = service;
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult DocketViewer(int did)
        {
            // Passes three extra flags after did, while Index passes only the first and leaves the
            // others to the method's defaults.
            var docket = _service.LoadCaseDocket(did, true, false, false);
            return View(docket);
        }

        public ActionResult Index(int did)
        {
            var docket = _service.LoadCaseDocket(did, true);
            return View(docket);
        }

        public JsonResult Pages(int did)
        {
            var pages = _service.LoadCaseDocket(did, true).Documents;
            // AllowGet is needed because MVC refuses JSON for GET requests by default. The second
            // argument is used as the response content type.
            return Json(pages,"json", JsonRequestBehavior.AllowGet);
        }

        public void Request(int caseDocketID, string email)
        {

            var partyId = Current.User.PartyId;

            // The email is stored in session under ViewOnRequestEmail, so it outlives this
            // request.
            System.Web.HttpContext.Current.Session["ViewOnRequestEmail"] = email;
            string ipAddress = System.Web.HttpContext.Current.Request.UserHostAddress;

            _service.ViewOnRequest(caseDocketID, email, partyId, ipAddress);

        }
        
        public ActionResult Requested()
        {
            return null;
        }

    }
}

/*
 * Serves the web-link pages and the AJAX calls that change links. The two authorization attributes
 * read Application.Current.User: one needs an admin and the other the "WebViewLinks" right. Every
 * action needs the view right and the global check. Add, edit and remove also need admin, accept
 * only POST, and return the service result as JSON.
 */
using System;
using System.Web;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Security;
using WebLink = Benchmark.Business.WebLink;

namespace BenchmarkWeb.Controllers
{
	public class WebLinkAdminAuthorizeAttribute : AuthorizeAttribute
	{
		protected override bool AuthorizeCore(System.Web.HttpContextBase httpContext)
		{
			// A missing context throws instead of denying access; beyond that the context is not
			// used, because the decision rests on the application's current user.
			if (httpContext == null)
				throw new ArgumentException("httpContext");

			return Application.Current.User != null && Application.Current.User.IsAdmin;
		}
	}

	public class WebLinkAuthorizeAttribute : AuthorizeAttribute
	{
		protected override bool AuthorizeCore(System.Web.HttpContextBase httpContext)
		{
			if (httpContext == null)
				throw new ArgumentException("httpContext");

			return Application.Current.User != null && Application.Current.User.CanAccess("WebViewLinks");
		}
	}

	[WebLinkAuthorize]
	[GlobalAuthorize]
	public class WebLinkController : Controller
	{
		private WebLink _service;

		public WebLinkController(WebLink webLinkService)
		{
			_service = webLinkService;
		}

		[AcceptVerbs(HttpVerbs.Post)]
		[WebLinkAdminAuthorize]
		public JsonResult AddWebLink(string linkGroup, string linkName, string linkURL, string linkDescription)
		{
			// DenyGet makes the JSON result refuse GET requests, and "json" is passed as the
			// response content type.
			return Json(_service.AddWebLink(linkGroup, linkName, linkURL, linkDescription), "json", JsonRequestBehavior.DenyGet);
		}

		[AcceptVerbs(HttpVerbs.Post)]
		[WebLinkAdminAuthorize]
		public JsonResult EditWebLink(int linkId, string linkGroup, string linkName, string linkURL, string linkDescription)
		{
			return Json(_service.EditWebLink(linkId, linkGroup, linkName, linkURL, linkDescription), "json", JsonRequestBehavior.DenyGet);
		}

		public ActionResult Index()
		{
			return View(_service.WebLinks());
		}

		[AcceptVerbs(HttpVerbs.Get)]
		[WebLinkAuthorize]
		public PartialViewResult ReloadWebLinks()
		{
			return PartialView("WebLinks", _service.WebLinks());
		}

		[AcceptVerbs(HttpVerbs.Post)]
		[WebLinkAdminAuthorize]
		public JsonResult RemoveWebLink(int linkId)
		{
			return Json(_service.RemoveWebLink(linkId), "json", JsonRequestBehavior.DenyGet);
		}
	}
}

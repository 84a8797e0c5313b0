/*
 * Toggles a case on the current user's watch list. The cached list on Application.WebUser decides
 * whether to remove or add, the service makes the change, and then the cached list is set to null.
 */
using System;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using Benchmark.Business;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
	[WatchListAuthorize]
	public class WatchListController : Controller
	{
		#region Private Member Variables

		private WatchList _watchListService;

		#endregion

		#region Constructors

		public WatchListController(WatchList watchListService)
		{
			_watchListService = watchListService;
		}

	    #endregion

		#region Controller Methods

		public ActionResult Index()
	    {
			return View();
	    }

		public string AddRemoveWatchListCase(int caseId)
		{
			// A case already in the cached list is removed and any other is added, so repeated
			// calls alternate; the returned word reports which branch ran.
			bool cbAdd = Application.WebUser.WatchList.Any(x => x.CaseId == caseId);

			if (cbAdd)
				_watchListService.RemoveWatchListCaseForCurrentUser(caseId);
			else
				_watchListService.AddWatchListCaseForCurrentUser(caseId);

			// Force reload of WatchList next time
			Application.WebUser.WatchList = null;

			return cbAdd ? "removed" : "added";
		}

		#endregion
	}
}

/*
 * Lets users search the web request log and view single entries. Index sends visitors to Search
 * unless the request carries newsearch=true. Both Search actions build their filter from
 * Request.Params in GetSearchData, and the web-log service's result becomes the view model.
 * WebLogThumbnail fetches one entry by id and indents its Results XML through FormatXml.
 */
using System;
using System.Web;
using System.Web.Mvc;
using Benchmark.Core;
using BenchmarkWeb.Security;
using System.IO;
using System.Text;
using System.Xml;
using System.Web.UI;

namespace BenchmarkWeb.Controllers
{
	[GlobalAuthorize]
	public class WebLogController : Controller
	{
		public ActionResult Index()
		{
			var collection = Request.Params;

			var searched = false;
			// A missing or unparseable value leaves searched false, so only a "true" value (in any
			// case) shows the view.
			bool.TryParse(collection["newsearch"], out searched);

			if (searched == false)
			{
				return RedirectToAction("Search");
			}

			return View();
		}

		[AcceptVerbs(HttpVerbs.Get)]
		public ActionResult Search()
		{
			return View(GetSearchData(false));
		}

		[AcceptVerbs(HttpVerbs.Post)]
		public ActionResult Search(string createdFromDate, string createdToDate)
		{
			return Search();
		}

		[AcceptVerbs(HttpVerbs.Get)]
		public ActionResult WebLogThumbnail(int id)
		{
			// Asks for page 1 with page size 1, with the id in the web-log id slot and every other
			// filter null.
			var results = Application.DataAccess.GetWebLogService()
				.GetLogEntriesForSearch(Application.Current.ConnectionInfo, Application.Current.User, 1, 1, 1,
				  null, null, null, id, null, null, null, null, null, null, null, null, null, null, null, null, null, null, null
				 );

			// When nothing matches, an empty result object is used so the view still gets a model.
			var wlResult = results.LogEntries.Count > 0 ? results.LogEntries[0] : new WebLogSearchResult();
			wlResult.Results = FormatXml(wlResult.Results);

			return View(wlResult);
		}

		/// <summary>
		/// Parses the text and writes it back indented. Closing the writer in finally flushes its
		/// output into the StringBuilder before the builder is read.
		/// </summary>
		string FormatXml(string sUnformattedXml)
		{
			XmlDocument xd = new XmlDocument();
			try
			{
				xd.LoadXml(sUnformattedXml);
			}
			catch
			{
				// unparseable xml, just return as is.
				return sUnformattedXml;
			}
			StringBuilder sb = new StringBuilder();
			StringWriter sw = new StringWriter(sb);
			XmlTextWriter xtw = null;
			try
			{
				xtw = new XmlTextWriter(sw);
				xtw.Formatting = System.Xml.Formatting.Indented;
				xd.WriteTo(xtw);
			}
			finally
			{
				if (xtw != null)
					xtw.Close();
			}
			return sb.ToString();
		}

		private WebLogSearchResultFilter GetSearchData(bool getAllData)
		{
			#region Web Log Search

			var collection = Request.Params;
			var actionName = collection["actionName"];
			var actionParms = collection["actionParameters"];
			var actionResult = collection["actionResult"];
			var results = collection["results"];
			var errorInfo = collection["errorInfo"];
			var userAgent = collection["userAgent"];
			var userHostAddress = collection["userHostAddress"];
			var userHostName = collection["userHostName"];
			var rawUrl = collection["rawURL"];
			var actionUrl = collection["actionUrl"];
			var urlReferrer = collection["urlReferrer"];
			var appPath = collection["applicationPath"];
			var userName = collection["displayName"];
			var webSessionId = collection["sessionID"];

			var webLogId = 0;
			int.TryParse(collection["webLogId"], out webLogId);

			var partyId = 0;
			int.TryParse(collection["partyID"], out partyId);

			var userLogin = collection["userLogin"];

			DateTime createdFromValue;
			// cfWasParsed is kept because a session-id search without a from date drops the lower
			// bound further down.
			var cfWasParsed = DateTime.TryParse(collection["createdFromDate"], out createdFromValue);
			if (cfWasParsed == false)
				createdFromValue = DateTime.Today;

			// Rebuilding the date as month/day/year text moves any time of day to midnight. The
			// parse goes through the current culture.
			createdFromValue =
				Convert.ToDateTime(createdFromValue.Month + "/" + createdFromValue.Day + "/" + createdFromValue.Year +
								   " 0:00:00 AM");

			DateTime createdToValue;
			if (DateTime.TryParse(collection["createdToDate"], out createdToValue) == false)
				createdToValue = DateTime.Today;

			// The to date is likewise moved to 11:59:59 PM, so the whole last day is included.
			createdToValue =
				Convert.ToDateTime(createdToValue.Month + "/" + createdToValue.Day + "/" + createdToValue.Year +
								   " 11:59:59 PM");

			DateTime? createdFrom = createdFromValue;
			DateTime? createdTo = createdToValue;

			// A session-id search with no from date has no lower bound, while the upper bound
			// stays at the end of the given day or of today.
			if (String.IsNullOrEmpty(webSessionId) == false && cfWasParsed == false)
				createdFrom = null;

			// A page above 0 selects that page, -2 switches on all-data mode, and 0 or any other
			// negative keeps page 1. Text that is not a number makes Convert.ToInt32 throw.
			int currentPage = 1;
			if (collection["page"] != null && collection["page"] != String.Empty)
			{
				if (Convert.ToInt32(collection["page"]) > 0)
					currentPage = Convert.ToInt32(collection["page"]);

				if (Convert.ToInt32(collection["page"]) == -2)
					getAllData = true;

			}

			int pageSize = 50;
			if (collection["pageSize"] != null && collection["pageSize"] != String.Empty && Convert.ToInt32(collection["pageSize"]) > 0)
				pageSize = Convert.ToInt32(collection["pageSize"]);

			// All-data mode reads up to 10000 rows as a single first page.
			if (getAllData == true)
			{
				currentPage = 1;
				pageSize = 10000;
			}

			var searchResult = Application.DataAccess.GetWebLogService()
				.GetLogEntriesForSearch(Application.Current.ConnectionInfo, Application.Current.User, currentPage, pageSize, 10000,
				  createdFrom, createdTo, partyId, webLogId, actionName, actionParms, actionResult, results, errorInfo, userAgent, userHostAddress,
				  userHostName, rawUrl, actionUrl, urlReferrer, appPath, webSessionId, userName, userLogin
				 );

			#endregion

			return searchResult;
		}
	}
}

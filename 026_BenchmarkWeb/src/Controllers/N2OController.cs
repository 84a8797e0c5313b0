using System;
using System.Collections.Generic;
using System.Web;
using System.Web.Mvc;
using Benchmark.Business;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
	[GlobalAuthorize]
	public class N2OController : Controller
	{
		#region Member Variables

		private Nitrous _service;

		#endregion

		#region Constructors

		public N2OController(Nitrous nitrousService)
		{
			_service = nitrousService;
		}

		#endregion

		#region Controller Methods

		/// <summary>
		/// The nitrous home section
		/// </summary>
		public ActionResult Index()
		{
			return View();
		}

		/// <summary>
		/// Perform actual search of nitrous service to return globar search result results models.
		/// </summary>
		public ActionResult Search(string words)
		{
			// A null words shows as empty; the upper-cased copy is only for display, and the search
			// gets the original text.
			ViewData["SearchWords"] = (words ?? string.Empty).ToUpper();
			// Empty filter, zeros and a null list of pairs ask for the plain word search without
			// extra criteria.
			return View(_service.Search(words, string.Empty, 0, 0, (List<KeyValuePair<int, int>>)null));
		}

		#endregion

	}
}

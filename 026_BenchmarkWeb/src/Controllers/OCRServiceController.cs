using System;
using System.Web.Mvc;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Provides a controller for OCR Service integration.
    /// </summary>
    [GlobalAuthorize]
    public class OCRServiceController : Controller
    {
        #region [ Actions ]
        
        public ActionResult Index()
        {
            return View();
        }
        
        #endregion
    }
}

/*
 * Serves the in-court document screens. Page actions render views, POST-only actions return JSON
 * after counting, rejecting or signing pending documents through the injected InCourt service, and
 * ShowDocument streams a PDF built by the document template service. The controller keeps no state
 * of its own beyond the two services handed to its constructor.
 */
using System;
using System.Linq;
using System.Web.Mvc;
using Benchmark.Core;
using BenchmarkWeb.Application;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Models;
using BenchmarkWeb.Security;
using System.Web;
using Benchmark.Business;
using BenchmarkWeb.Helpers;
using System.Drawing.Imaging;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    public class InCourtController : Controller
    {
        private InCourt _service;
        private DocumentTemplateInfo _documentTemplateService;

        public InCourtController(Benchmark.Business.InCourt inCourtService, DocumentTemplateInfo documentTemplateInfo)
        {
            _service = inCourtService;
            _documentTemplateService = documentTemplateInfo;
        }

        public ActionResult Documents()
        {
            return View(_service.Documents());
        }


        [AcceptVerbs(HttpVerbs.Post)]
        public JsonResult InCourtDocumentCount()
        {
            // Anonymous users get a count of 0 without the service being called at all.
            if(WebUser.IsAnonymous)
            {
                return Json(0, "json", JsonRequestBehavior.AllowGet);
            }

            // Count() runs over the full Documents() result on every call, the same data the
            // Documents page renders.
            return Json(_service.Documents().Count(), "json", JsonRequestBehavior.AllowGet);
        }

        public ActionResult Index()
        {
            return View();
        }

        /// <summary>
        /// Pending Documents tab to list documents which need clerk review.  
        /// 
        /// NOTE: if not clerk, they will just not see documents.
        /// </summary>
        /// <returns></returns>
        public ActionResult PendingDocuments()
        {
            return View();
        }

        [AcceptVerbs(HttpVerbs.Post)]
        public JsonResult RejectDocument(int qshId, string rejectReason)
        {
            // The service's result for the rejection is serialized as-is, so the caller sees
            // whatever the service returns for that qshId.
            return Json(_service.RejectPendingDocument(qshId, rejectReason), "json", JsonRequestBehavior.AllowGet);
        }

        /// <summary>
        /// Show's original (unsigned) PDF to Judge
        /// </summary>
        /// <returns></returns>
        public ActionResult ShowDocument(int queryId, int qshId)
        {
            var document = _documentTemplateService.ShowDocument(queryId, qshId);
            // Shows the document bytes for the given query and pending-document pair inside the
            // PDF viewer result.
            return new PDFResult { Document = document, Title = "Court Document" };
        }


        [AcceptVerbs(HttpVerbs.Post)]
        public JsonResult SignDocument(int qshId)
        {
            // The signer is always the logged-in user's party id from Current.User; the other two
            // arguments are passed as null.
            return Json(_service.SignPendingDocument(qshId, null, Current.User.PartyId, null), "json", JsonRequestBehavior.AllowGet);
        }
    }
}

using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Application;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Models;
using BenchmarkWeb.Security;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    [SessionState(System.Web.SessionState.SessionStateBehavior.ReadOnly)]
    public class ImageAsyncController : Controller
    {
		private readonly Benchmark.Business.CaseDocket _caseService;

		public ImageAsyncController(Benchmark.Business.CaseDocket caseDocketService)
		{
			_caseService = caseDocketService;
		}

        /// <summary>
        /// Asynchronous request version of multiple image viewer.
        /// </summary>
        /// <param name="cid">The case docket id.</param>
        /// <param name="digest">The digest.</param>
        /// <param name="redacted">if set to <c>true</c> [redacted].</param>
        /// <returns></returns>
        public string GetPDFRequestGuid(int cid, string digest, bool redacted = false)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), cid.ToString(), digest))
            {
                return null;
            }

            var guid = Guid.NewGuid().ToString();
            AddPDFRequest(guid, new PDFRequest { CaseDocketId = cid, Redacted = redacted });
            Session["CaseDocketViewed_" + cid] = true;
            return guid;
        }

        /// <summary>
        /// Asynchronous request version of multiple image viewer.
        /// </summary>
        /// <param name="guid">The guid.</param>
        /// <returns></returns>
        public ActionResult GetPDF(string guid)
        {
            var request = GetPDFRequest(guid);
            if (request != null)
            {
                try
                {
                    var id = request.CaseDocketId;
                    var isReceipt = false;
                    if (WebUser.CaseDocketReceiptIds.Contains(id))
                    {
                        isReceipt = true;
                    }

                    var data = _caseService.GetPdf(id, request.Redacted, progress =>
                    {
                        var cancel = false;
                        UpdatePDFRequest(guid, x =>
                        {
                            x.Progress = progress;
                            cancel = x.Cancel;
                        });
                        return !cancel;
                    }, isReceipt);

                    return new PDFResult { Document = data, Title = "Case Docket Viewer" };
                }
                finally
                {
                    RemovePDFRequest(guid);
                }
            }
            return null;
        }

        /// <summary>
        /// Gets the PDF progress.
        /// </summary>
        /// <param name="guid">The guid.</param>
        /// <returns></returns>
        public int GetPDFProgress(string guid)
        {
            var request = GetPDFRequest(guid);
            return request != null ? request.Progress : 0;
        }

        /// <summary>
        /// Cancels the PDF request.
        /// </summary>
        /// <param name="guid">The guid.</param>
        public void CancelPDFRequest(string guid)
        {
            UpdatePDFRequest(guid, x => x.Cancel = true);
        }

        /// <summary>
        /// Gets the PDF request.
        /// </summary>
        /// <param name="guid">The unique user + the guid identifier.</param>
        /// <returns></returns>
        private PDFRequest GetPDFRequest(string guid)
        {
            return BenchmarkWeb.Application.Current.Cache.Get<PDFRequest>("User.PDFRequest" + guid);
        }

        /// <summary>
        /// Removes the PDF request.
        /// </summary>
        /// <param name="guid">The unique user + the guid identifier.</param>
        private void RemovePDFRequest(string guid)
        {
            BenchmarkWeb.Application.Current.Cache.Remove("User.PDFRequest" + guid);
        }

        /// <summary>
        /// Adds the PDF request.
        /// </summary>
        /// <param name="guid">The unique user + the guid identifier.</param>
        /// <param name="request">The request.</param>
        private void AddPDFRequest(string guid, PDFRequest request)
        {
            BenchmarkWeb.Application.Current.Cache.Insert("User.PDFRequest" + guid, request, DateTime.UtcNow.AddMinutes(30), TimeSpan.Zero);
        }

        /// <summary>
        /// Updates the PDF request.
        /// </summary>
        /// <param name="guid">The unique user + the guid identifier.</param>
        /// <param name="request">The request.</param>
        private void UpdatePDFRequest(string guid, Action<PDFRequest> request)
        {
            var pdf = BenchmarkWeb.Application.Current.Cache.Get<PDFRequest>("User.PDFRequest" + guid);
            if (pdf != null)
            {
                request(pdf);
                BenchmarkWeb.Application.Current.Cache.Update("User.PDFRequest" + guid, pdf);
            }
        }

    }
}

/*
 * Serves court case documents to the browser as thumbnails, page images, PDFs and HTML fragments,
 * and keeps a per-user image viewer list and a multi-case search list. Most document actions first
 * pass the requested id and its digest to Helpers.IsQueryStringParamsTampered, and return nothing,
 * empty content or a redirect when they don't match. The viewer list is the dictionary
 * Application.Current.ImageViewerIds, mapping document id to case docket id. AddToImageViewer,
 * _AddPageToViewer and _DeleteFromViewer edit it, and _AppendToImageViewer renders it into HTML.
 * Thumbnail actions open a bitmap through Helpers.GetImage, scale it with GetThumbnailImage, then
 * close the stream that GetImage hands back. Evidence downloads take two calls that share a token
 * kept in Session.
 */
using BenchmarkWeb.Security;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using BenchmarkWeb.Models;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Extensions;
using System.Text;
using Benchmark.Business;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    public class ImageController : Controller
    {
        /// <summary>
        /// Services come from the constructor. Some actions skip them and call
        /// Application.DataAccess.GetCaseDocketService() instead. _annotationService and
        /// _packageService are read only by GetDocumentPage, and _notesService only by CaseNoteDoc.
        /// </summary>
        private readonly Benchmark.Business.CaseDocket _caseService;
        private readonly Benchmark.Business.CourtCase _courtCaseService;
        private readonly Benchmark.Business.Nitrous _nitrousService;
        private readonly Benchmark.Business.Notes _notesService;
        private Benchmark.Business.Annotation _annotationService;
        private Benchmark.Business.Package _packageService;

        /// <summary>
        /// Stores each service without checking it, so a null argument only shows up when an action
        /// uses that field.
        /// </summary>
        public ImageController(Benchmark.Business.CourtCase courtCaseService, Benchmark.Business.CaseDocket caseDocketService, Benchmark.Business.Nitrous nitrousService, 
            Benchmark.Business.Notes notesService, Benchmark.Business.Annotation annotationService, Benchmark.Business.Package packageService)
        {
            _courtCaseService = courtCaseService;
            _caseService = caseDocketService;
            _nitrousService = nitrousService;
            _notesService = notesService;
            _annotationService = annotationService;
            _packageService = packageService;
        }

        /// <summary>
        /// GetThumbnailImage needs an abort delegate. This one wraps ThumbnailCallback, which
        /// always returns true, and the same instance is passed to every thumbnail call here and to
        /// Helpers.GetDocumentImage.
        /// </summary>
        private System.Drawing.Image.GetThumbnailImageAbort thumbnailImageAbortDelegate = new System.Drawing.Image.GetThumbnailImageAbort(ThumbnailCallback);

  

        public ActionResult MultiDocumentPDFViewer()
        {
            // Request.Params reads the query string, form, cookies and server variables. The value
            // goes to the view unchanged and is null when absent.
            ViewData["tableIndex"] = Request.Params["tableIndex"];
            return View();
        }

        public ActionResult MultiPDF(int[] docketIds)
        {
            // All requested dockets are merged into one PDF buffer, with both GetPdf flags false.
            // None of these ids is checked against a digest.
            byte[] buffer = _caseService.GetPdf(docketIds, false, false);

            return new Extensions.PDFResult()
            {
                Document = buffer,
                Title = "Documents"
            };
        }

        /// <summary>
        /// Returns a 150x113 PNG thumbnail of one document, with no digest check.
        /// </summary>
        public ActionResult PartyImage(int did)
        {
            System.Drawing.Image image = null;
            System.IO.MemoryStream myStream = null;

            try
            {
                // The thumbnail is taken inside the using block, while the bitmap and the stream
                // under it are still open. After that only the separate thumbnail Image is needed,
                // so the bitmap can be disposed.
                using (System.Drawing.Bitmap bmp = Helpers.Helpers.GetImage(did, _caseService, out myStream))
                {
                    image = bmp.GetThumbnailImage(150, 113, thumbnailImageAbortDelegate, IntPtr.Zero);
                }
            }
            finally
            {
                // Runs whether or not the thumbnail call threw. The null check covers the case
                // where GetImage never set the out stream.
                if (myStream != null)
                {
                    myStream.Close();
                    myStream.Dispose();
                    myStream = null;
                }
            }

            return new Extensions.ImageResult()
            {
                Image = image,
                ImageFormat = System.Drawing.Imaging.ImageFormat.Png
            };
        }

        public ActionResult CaseNoteDoc(int cndid, string digest, bool client)
        {
            // The digest must match the note document id as text. For example, cndid 15 is checked
            // as "15". On a mismatch the response is empty.
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), cndid.ToString(), digest))
                return new EmptyResult();

            Benchmark.Core.CaseNoteDocument doc = _notesService.GetNoteDocumentByID(cndid, client);

            // A stored DocumentPath is served straight from that path. Otherwise the bytes come
            // from GetNotePage for the note's DocumentId. Both branches send the content type
            // application/txt under DocumentName.
            if (!string.IsNullOrWhiteSpace(doc.DocumentPath))
                return File(doc.DocumentPath, "application/txt", doc.DocumentName);
            else
                return File(Application.DataAccess.GetCaseDocketService().GetNotePage(doc.DocumentId, false, false).Document, "application/txt", doc.DocumentName);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult CaseNoteDocViewer(int cndid, string digest, bool client)
        {
            // No digest check happens here. The viewer page receives cndid, digest and client and
            // must pass them back to CaseNoteDoc, which does the check.
            ViewData["cndid"] = cndid;
            ViewData["digest"] = digest;
            ViewData["client"] = client;

            return View();
        }


        public FileResult DocumentMobile(int cid, string print, string digest, bool redacted = false)
        {
            // A mismatch returns a null FileResult, which MVC treats as an empty response.
            if (Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), cid.ToString(), digest))
                return null;

            // Inline = false makes the header an attachment, so cid 42 yields "attachment;
            // filename=42.pdf". File is called without a download name, so this header is the only
            // place the name is set.
            var cd = new System.Net.Mime.ContentDisposition
            {
                FileName = cid.ToString() + ".pdf",
                Inline = false
            };

            var document = _caseService.GetPdf(cid, redacted);

            Response.AppendHeader("Content-Disposition", cd.ToString());
            return File(document, "application/pdf");
        }

        public ActionResult Document(int cid, string print, string digest, bool redacted = false)
        {
            // The PDF is built only when the digest matches. Otherwise null is returned and MVC
            // sends an empty response. The empty Title is passed to PDFResult as is.
            if (!Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), cid.ToString(), digest))
            {
                return new Extensions.PDFResult()
                {
                    Document = _caseService.GetPdf(cid, redacted),
                    Title = ""
                };

            }
            return null;
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult PDFViewer2(int cid, string print, string digest, bool redacted = false)
        {
            if (!Helpers.Helpers.IsQueryStringParamsTampered(Helpers.Helpers.GetHtmlHelper(this), cid.ToString(), digest))
            {
                // Renders the shared "PDFViewer" view with the docket loaded under the same
                // redacted flag as Document.
                var _model = _caseService.LoadCaseDocket(cid, redacted: redacted);

                return View("PDFViewer", _model);
            }

            return null;
        }

        public ActionResult ShowImage(int did, int dr)
        {
            // Builds a PNG from GetDocumentImage without a digest check. ShowPage calls this with
            // the fixed arguments -2 and -1 as its fallback image.
            return new Extensions.ImageResult()
            {
                Image = Helpers.Helpers.GetDocumentImage(did, dr, thumbnailImageAbortDelegate, _caseService),
                ImageFormat = System.Drawing.Imaging.ImageFormat.Png
            };
        }

        public ActionResult ImageViewer()
        {

            // An empty viewer list gets the _NoImages partial instead of the full view.
            if (Application.Current.ImageViewerIds.Count == 0)
                return PartialView("_NoImages");

            return View();
        }

        /// <summary>
        /// Builds one HTML response for every entry in the viewer list. The first document's
        /// extension decides whether an entry uses the image partial or the PDF partial. Image
        /// fragments collect in contentsTif and PDF fragments in contentsPdf, and they are joined
        /// in that order. So all image entries come before all PDF entries, whatever the dictionary
        /// order. A script then chains the client-side Promises calls so the PDF entries load one
        /// after another.
        /// </summary>
        public ActionResult _AppendToImageViewer()
        {
            StringBuilder contentsTif = new StringBuilder();
            StringBuilder contentsPdf = new StringBuilder();
            List<ImageViewerPDFViewModel> pdfModel = new List<ImageViewerPDFViewModel>();
            int pageIndex = 0;
            // ToList takes a snapshot of the dictionary's pairs (Key is the document id, Value is
            // the case docket id) before any service calls run.
            Application.Current.ImageViewerIds.ToList().ForEach(entry =>
            {
                Benchmark.Core.CourtCaseDocket docket = _caseService.LoadCaseDocket(entry.Value);

                bool pdf = false;
                // First() needs the docket to have at least one document. An empty Documents list
                // throws InvalidOperationException and fails the whole response.
                if (docket.Documents.First().DocumentExtension.ToLower() == "pdf")
                {
                    pdf = true;
                }

                if (!pdf)
                {
                    ImageViewerViewModel imageModel = new ImageViewerViewModel();
                    imageModel.DocumentId = entry.Key;
                    imageModel.CaseDocketId = entry.Value;
                    imageModel.DocketDate = docket.DocketDate;

                    imageModel.DocketText = docket.DocketText;
                    imageModel.TotalPages = docket.Documents.Count;

                    // The shown sequence number comes from the CCIS number or the docket number,
                    // depending on the application setting.
                    imageModel.Sequence = Application.Current.DisplayFCTCNumberInFirstColumn ? docket.CCISSequenceNumber : docket.DocketSequenceNumber;

                    if (docket.Documents.Count > 0)
                    {
                        // A key of zero or less means no particular page. The lowest PageSequence
                        // document is used, and its real id replaces the key in the model. A
                        // positive key must belong to this docket, or First() throws.
                        if (entry.Key <= 0)
                        {
                            var document = docket.Documents.OrderBy(x => x.PageSequence).First();
                            imageModel.MyPageNumber = document.PageSequence;
                            imageModel.DocumentId = document.DocumentId;
                        }
                        else
                        {
                            imageModel.MyPageNumber = docket.Documents.Where(d => d.DocumentId == entry.Key).First().PageSequence;
                        }

                    }
                    Benchmark.Core.CourtCase case1 = GetCourtCase(docket.CaseId);
                    // Formats as "CaseNumber - CaseStyle", for example "CV-15 - A v. B".
                    imageModel.CaseInfo = string.Format("{0} - {1}", case1.CaseNumber, case1.CaseStyle);
                    // The wrapper id is built from the model's DocumentId, which may differ from
                    // the dictionary key after the fallback above. For document 1234 it is
                    // div_1234, the same format _AddPageToViewer writes.
                    contentsTif.Append(string.Format("<div id='div_{0}' class='Image-PlaceHolder'>", imageModel.DocumentId.ToString()));
                    contentsTif.Append(this.PartialViewToString("_ImageViewer", imageModel));

                    contentsTif.Append("</div>");

                }
                else
                {
                    ImageViewerPDFViewModel pdfViewerModel = new ImageViewerPDFViewModel();
                    pdfViewerModel.DocumentId = entry.Key;
                    pdfViewerModel.CaseDocketId = entry.Value;
                    pdfViewerModel.CaseId = docket.CaseId;
                    pdfViewerModel.ShowImage = docket.ShowImage;
                    // The digest is computed over the case docket id, so the client can make later
                    // digest-checked calls such as GetDocumentsForCaseDocket for this docket.
                    pdfViewerModel.DocketDigest = Helpers.Helpers.GetDigest(digest: entry.Value.ToString());
                    pdfViewerModel.DocketDate = docket.DocketDate;
                    pdfViewerModel.DocketText = docket.DocketText;
                    // Post-increment gives the first PDF entry index 0 and the next 1. When the
                    // loop ends, pageIndex equals the number of PDF entries and the number of
                    // items in pdfModel.
                    pdfViewerModel.pageIndex = pageIndex++;
                    pdfViewerModel.TotalPages = docket.Documents.Count;

                    pdfViewerModel.Sequence = Application.Current.DisplayFCTCNumberInFirstColumn ? docket.CCISSequenceNumber : docket.DocketSequenceNumber;

                    if (docket.Documents.Count > 0)
                    {
                        if (entry.Key <= 0)
                        {
                            var document = docket.Documents.OrderBy(x => x.PageSequence).First();
                            pdfViewerModel.MyPageNumber = document.PageSequence;
                            pdfViewerModel.DocumentId = document.DocumentId;
                        }
                        else
                        {
                            pdfViewerModel.MyPageNumber = docket.Documents.Where(d => d.DocumentId == entry.Key).First().PageSequence;
                        }

                    }
                    Benchmark.Core.CourtCase case1 = GetCourtCase(docket.CaseId);
                    pdfViewerModel.CaseInfo = string.Format("{0} - {1}", case1.CaseNumber, case1.CaseStyle);
                    pdfModel.Add(pdfViewerModel);
                    contentsPdf.Append(string.Format("<div id='div_{0}' class='Image-PlaceHolder'>", pdfViewerModel.DocumentId.ToString()));
                    // Each PDF fragment is preceded by the jsBaseUrl output for the current
                    // HtmlHelper.
                    contentsPdf.Append(Helpers.Helpers.jsBaseUrl(Helpers.Helpers.GetHtmlHelper(this)));
                    contentsPdf.Append(this.PartialViewToString("_PDFViewer", pdfViewerModel));

                    contentsPdf.Append("</div>");
                }
            });
            string script = String.Empty;
            // For three PDF entries with arguments a, b and c the script reads "Promises[0](a)
            // .then( val => Promises[1](b) .then( val => Promises[2](c) ))". The loop opens two
            // .then calls, and the pageIndex - 1 closing parentheses close them. With one PDF
            // entry no .then is added and no parenthesis is appended.
            if (pageIndex > 0)
            {
                // The arguments are the case docket id, the case id, the digest in single quotes,
                // the document id, true and false. For example: (88,12,'xyz',501, true, false).
                string promiseArgs = "(" + pdfModel[0].CaseDocketId.ToString() + "," + pdfModel[0].CaseId.ToString() + ",'" + pdfModel[0].DocketDigest + "'," + pdfModel[0].DocumentId.ToString() + ", true, false) ";
                script = "<script type='text/javascript'>";
                script += "Promises[0]" + promiseArgs;
                for (int i = 1; i < pageIndex; i++)
                {
                    promiseArgs = "(" + pdfModel[i].CaseDocketId.ToString() + "," + pdfModel[i].CaseId.ToString() + ",'" + pdfModel[i].DocketDigest + "'," + pdfModel[i].DocumentId.ToString() + ", true, false) ";
                    script += ".then( val => Promises[" + i + "]" + promiseArgs;
                }

                script += new string(')', pageIndex - 1);
                script += "</script>";
            }
            return Content(contentsTif?.ToString() + contentsPdf?.ToString() + script);
        }


        /// <summary>
        /// Toggles a docket in the viewer list and returns "added" or "removed". A docket is
        /// present when any entry has it as its value. Removal drops every entry for that docket.
        /// Adding stores only its lowest PageSequence document.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public string AddToImageViewer(int caseDocketId, bool removeAll = false, bool retrieveAll = false)
        {

            string imageViewerStatus = "";

            Dictionary<int, int> imageViewerIds = Application.Current.ImageViewerIds;

            if (removeAll)
            {
                // With removeAll, the current list is written to ImageViewerIdsSave before the
                // local dictionary is emptied. Because the emptied dictionary then has no entry
                // for caseDocketId, the toggle below always adds it.
                Application.Current.ImageViewerIdsSave = Application.Current.ImageViewerIds;


                List<int> documentClearList = new List<int>();
                // Keys are copied out first because removing from a Dictionary while a foreach
                // runs over it throws InvalidOperationException.
                foreach (var item in imageViewerIds)
                {
                    documentClearList.Add(item.Key);

                }

                foreach (var item in documentClearList)
                {
                    imageViewerIds.Remove(item);
                }


                Application.Current.ImageViewerIds = new Dictionary<int, int>();

            }

            if (imageViewerIds.Any(x => x.Value == caseDocketId))
            {
                List<int> documentRemovalList = new List<int>();
                // Same two-pass removal as above. It collects every document id whose value is
                // this docket, so a docket with several pages open is removed completely.
                foreach (var item in imageViewerIds)
                {
                    if (item.Value == caseDocketId)
                        documentRemovalList.Add(item.Key);

                }

                foreach (var item in documentRemovalList)
                {
                    imageViewerIds.Remove(item);
                }


                imageViewerStatus = "removed";

            }
            else
            {
                // FirstOrDefault returns null for a docket with no documents, and reading
                // DocumentId then throws. Add throws ArgumentException if that document id is
                // already a key.
                int documentId = _caseService.LoadCaseDocket(caseDocketId, true).
                    Documents.OrderBy(x => x.PageSequence).FirstOrDefault().DocumentId;
                imageViewerIds.Add(documentId, caseDocketId);

                imageViewerStatus = "added";
            }

            if (retrieveAll)
            {
                // With retrieveAll, the saved list replaces the result of the toggle before it is
                // stored, yet the returned status still reports the toggle.
                imageViewerIds = Application.Current.ImageViewerIdsSave;

            }



            // The local dictionary is written back to the application state holding the viewer
            // list, so the changes are stored here.
            Application.Current.ImageViewerIds = imageViewerIds;


            return imageViewerStatus;
        }


        /// <summary>
        /// Inserts one page of a docket into the viewer list right after an entry for that docket,
        /// and returns its HTML fragment. A failure returns a JSON object with a message, so the
        /// caller must tell HTML from JSON.
        /// </summary>
        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult _AddPageToViewer(int documentId, int casedocketId, int page)
        {
            var sbContents = new StringBuilder();

            try
            {
                // Get the current Viewer dictionary
                Dictionary<int, int> dict = Application.Current.ImageViewerIds;

                // Find the index in the Viewer for the casedocketid
                int index = dict.ToList().IndexOf(new KeyValuePair<int, int>(documentId, casedocketId));

                // Higlight page exists for this particular documrnt
                if (index < 0)
                {
                    // Maps each position to its index when the value matches casedocketId, and to
                    // -1 otherwise, then takes the first non-negative one. With values [10, 20,
                    // 20] and casedocketId 20 this gives [-1, 1, 2], so the index is 1.
                    index = dict.Select((x, i) => (x.Value == casedocketId) ? i : -1).FirstOrDefault(x => x >= 0);
                    if (index < 0)
                    {
                        // This is an error condition... shouldn't happen since the docment was already displayed in the viewer
                        throw new ApplicationException("Could not locate document");
                    }
                }

                ImageViewerViewModel imageModel = new ImageViewerViewModel();
                Benchmark.Core.CourtCaseDocket docket = _caseService.LoadCaseDocket(casedocketId, true);
                imageModel.DocketDate = docket.DocketDate;
                imageModel.DocketText = docket.DocketText;
                imageModel.TotalPages = docket.Documents.Count;
                // page is a PageSequence value, not a list position. If no document has that
                // sequence, First() throws and the outer catch returns the JSON error.
                imageModel.MyPageNumber = page;
                var documentId2 = docket.Documents.Where(d => d.PageSequence == page).First().DocumentId;
                imageModel.DocumentId = documentId2;

                imageModel.CaseDocketId = casedocketId;

                Benchmark.Core.CourtCase case1 = GetCourtCase(docket.CaseId);
                imageModel.CaseInfo = string.Format("{0} - {1}", case1.CaseNumber, case1.CaseStyle);

                // Insert the new document into the viewer dictionary directly after the start document
                var list = dict.ToList();
                // The dictionary is rebuilt from a list with the new pair inserted at index + 1.
                // The new entry's place in the viewer order comes from that list.
                list.Insert(index + 1, new KeyValuePair<int, int>(documentId2, casedocketId));
                try
                {
                    // ToDictionary throws ArgumentException on a repeated key, which means the
                    // page is already in the viewer. The stored list is left unchanged because it
                    // is only reassigned after this succeeds.
                    dict = list.ToDictionary(k => k.Key, v => v.Value);
                }
                catch (ArgumentException)
                {
                    return Json(new { result = "Document already exists in the viewer" });
                }

                Application.Current.ImageViewerIds = dict;

                sbContents.Append(string.Format("<div id='div_{0}' class='Image-PlaceHolder'>", documentId2.ToString()));
                sbContents.Append(this.PartialViewToString("_ImageViewer", imageModel));
                sbContents.Append("</div>");
            }
            catch (Exception)
            {
                // Covers every other failure, including the lookups above and the rendering, with
                // one generic JSON message.
                return Json(new { result = "Could not add new page to viewer" });
            }

            return Content(sbContents.ToString());
        }

        [ActionSessionState(System.Web.SessionState.SessionStateBehavior.Default)]
        public ActionResult _DeleteFromViewer(int documentId, int casedocketId)
        {
            try
            {
                var sbContents = new StringBuilder();
                // Get the current Viewer dictionary
                Dictionary<int, int> dict = Application.Current.ImageViewerIds;
                // An exact document id is removed first. Otherwise the first entry for the docket
                // is removed, which handles a client that only knows the docket. The Any check
                // makes sure FirstOrDefault returns a real entry.
                if (dict.ContainsKey(documentId))
                {
                    dict.Remove(documentId);
                }
                else
                {
                    if (dict.Any(x => x.Value == casedocketId))
                    {
                        dict.Remove(dict.FirstOrDefault(x => x.Value == casedocketId).Key);
                    }
                }

                Application.Current.ImageViewerIds = dict;
            }
            catch (Exception)
            {
                return Json(new { result = "Could not delete document from viewer" });
            }


            // Success returns empty content. Failure returns JSON, so the caller can tell them
            // apart by the response body.
            return Content("");
        }

        [DocumentSearchAuthorize]
        [AcceptVerbs(HttpVerbs.Get)]
        public ActionResult SearchMultipleCases()
        {
            return View(Application.WebUser.SearchCases);
        }

        [DocumentSearchAuthorize]
        [AcceptVerbs(HttpVerbs.Post)]
        public void RemoveCaseFromMultipleCasesSearch(int caseId)
        {
            Benchmark.Core.SearchCase _currentCase = null;
            // The loop runs to the end, so with duplicate ids the last matching case is chosen.
            // List Remove then deletes the first entry equal to it.
            foreach (var _case in Application.WebUser.SearchCases)
            {
                if (_case.CaseId == caseId)
                {
                    _currentCase = _case;
                }
            }
            if (_currentCase != null)
            {
                var _cases = Application.WebUser.SearchCases;
                _cases.Remove(_currentCase);
                // The changed list is assigned back so the user's stored search cases hold the
                // removal.
                Application.WebUser.SearchCases = _cases;
            }
        }

        [DocumentSearchAuthorize]
        [AcceptVerbs(HttpVerbs.Post)]
        public void ClearCasesFromMultipleCasesSearch()
        {
            // Clears the list by setting it to null, not to an empty list.
            Application.WebUser.SearchCases = null;
        }


        public string GetOCRForSection(int documentId, int x, int y, int width, int height, int itemHeight, int itemWidth)
        {
            // Coordinates and item sizes are passed unchanged to the docket service, which returns
            // the OCR text for that region of one document. No digest is checked.
            var service = Application.DataAccess.GetCaseDocketService();
            return service.GetOCRForDocumentId(documentId, x, y, width, height, itemHeight, itemWidth);
        }

        public string GetOCRForSectionCaseDocket(int caseDocketId, int page, int x, int y, int width, int height, int itemHeight, int itemWidth)
        {
            var service = Application.DataAccess.GetCaseDocketService();
            // Same as GetOCRForSection, but the document is found by case docket and page number.
            return service.GetOCRForSection(caseDocketId, page, x, y, width, height, itemHeight, itemWidth);
        }

        [DocumentSearchAuthorize]
        public PartialViewResult GetSearchMultipleInCases()
        {
            return PartialView("SearchMultipleInCases", Application.WebUser.SearchCases);
        }

        /// <summary>
        /// This method was created as an AJAX method due to the fact that the Search Multiple Cases search
        ///   needed to be less exact than the Header Search.  This is because we want to locate any occurence
        ///   of the word or phrase, regardless of the proximity of the terms.  Proximity is extremely important
        ///   when searching a court document.
        /// </summary>
        /// <param name="artifactid"></param>
        /// <param name="casedocketid"></param>
        /// <param name="previousId"></param>
        /// <param name="nextId"></param>
        /// <param name="wordId"></param>
        /// <returns></returns>
        [DocumentSearchAuthorize]
        public string GetMultipleCasesSearchDocumentsForCaseDocket(int artifactid, int casedocketid, int previousId, int nextId, string wordId)
        {
            // Returns the Nitrous service's string as is.
            return _nitrousService.GetDocumentsForCaseDocket(artifactid, casedocketid, previousId, nextId, wordId);
        }

        [HttpPost]
        public JsonResult GetDocumentsForCaseDocket(int caseDocketId, string digest)
        {
            // No HtmlHelper is passed to the tamper check here, unlike in CaseNoteDoc. On a
            // mismatch an empty JsonResult is returned.
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, caseDocketId.ToString(), digest))
                return new JsonResult();

            // Marks in Session that this docket was viewed, under a key such as
            // "CaseDocketViewed_88".
            Session["CaseDocketViewed_" + caseDocketId.ToString()] = true;
            Benchmark.Core.CaseDocketDocuments docs = _caseService.GetCaseDocketDocuments(caseDocketId);
            // A docket with no documents still returns one placeholder entry, with id 0 and
            // extension TIF, so the client always gets at least one item.
            if (docs.Count == 0)
            {
                docs = new Benchmark.Core.CaseDocketDocuments();
                docs.Add(new Benchmark.Core.CaseDocketDocument { DocumentId = 0, DocumentExtension = "TIF" });
            }

            // If not tampered with, need to send the digest for future Ajax calls
            return Json(docs.Select(x => new { did = x.DocumentId, ext = x.DocumentExtension, dig = Helpers.Helpers.GetDigest(null, x.DocumentId.ToString()) }));

        }

        public string GetCaseDocketPages(int caseDocketId, string digest)
        {
            HtmlHelper helper = Helpers.Helpers.GetHtmlHelper(this);
            if (Helpers.Helpers.IsQueryStringParamsTampered(helper, caseDocketId.ToString(), digest))
                return "";

            // Unlike GetDocumentsForCaseDocket, this sets no session flag and adds no placeholder,
            // so an empty docket serialises as {"pages":[]}.
            var pages = Application.DataAccess.GetCaseDocketService().GetCaseDocketDocuments(caseDocketId).Select(x => new { did = x.DocumentId, dig = Helpers.Helpers.GetDigest(helper, x.DocumentId.ToString()) });

            return Newtonsoft.Json.JsonConvert.SerializeObject(new { pages });
        }

        [HttpPost]
        public bool CanViewOriginalCaseDocket(int caseDocketId)
        {
            // Passes the case docket id straight to the service, with no digest check.
            return _caseService.CanViewOriginalCaseDocket(caseDocketId);
        }

        public ActionResult GetDocumentPage(int documentId, string digest, string searchWordId = "",
            string searchPhrase = null, bool redacted = false, int packagecasedocketid = 0, int caseDocketID = 0)
        {
            // The digest must match documentId. On a mismatch the action redirects instead of
            // returning content.
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, documentId.ToString(), digest))
            {
                return RedirectToAction("");
            }
            Benchmark.Core.CaseDocketDocumentResult<byte[]> annotation = null;

            // Annotations are stamped only when the user has the WebAllowDocumentStamping right
            // and a package case docket id is given. Otherwise annotation stays null and the plain
            // page is served.
            if (Application.Current.User.CanAccess("WebAllowDocumentStamping") && packagecasedocketid > 0)
            {
                var pkgCaseDocket = _packageService.GetPackageCaseDocketByID(packagecasedocketid);

                // The document must belong to the package's case docket. If it is not found, no
                // annotation is built.
                var caseDocket = _caseService.GetCaseDocketDocuments(pkgCaseDocket.CaseDocketId).
                FirstOrDefault(x => x.DocumentId == documentId);

                if (caseDocket != null)
                {
                    var annotatedDoc = Application.DataAccess.GetCaseDocketService().GetPage(caseDocket.DocumentId, false, redacted);

                    annotation = new Benchmark.Core.CaseDocketDocumentResult<byte[]>();

                    // A null extension counts as not PDF here and takes the TIF branch.
                    if (caseDocket.DocumentExtension?.ToLower() != "pdf")
                    {
                        annotation.Extension = "TIF";
                        annotation.Document = _annotationService.AddAnnotationsToTif(annotatedDoc.Document, packagecasedocketid, caseDocket.PageSequence, null);
                    }
                    else
                    {
                        annotation.Extension = "PDF";
                        annotation.Document = _annotationService.AddAnnotationsToPdf(annotatedDoc.Document, Benchmark.Core.Entities.DocumentAnnotationType.AnnotationType, packagecasedocketid);
                    }
                }
            }
            // The annotated bytes, or null, are passed on to GetCaseDocketDocument. Its result's
            // extension decides the PDF flag without regard to case, so both "pdf" and "PDF" set
            // it.
            Benchmark.Core.CaseDocketDocumentResult<byte[]> documentResult = SilverlightService.GetCaseDocketDocument(documentId, 0, searchWordId, searchPhrase, redacted, annotation, caseDocketID);
            return new Extensions.ImageResult()
            {
                Bytes = documentResult.Document,
                PDF = documentResult.Extension.ToUpper().Contains("PDF"),
                ImageFormat = System.Drawing.Imaging.ImageFormat.Png
            };
        }

        public ActionResult ImageViewerRotatePDF(int caseDocketId, int page, int rotate)
        {
            // Loads the docket's whole PDF, rotates the given page by the rotate argument, and
            // returns the full document with the PDF flag set. No digest is checked.
            byte[] document = FENRIZA.Shared.ImageManipulation.PDFHelper.Rotate(
                Application.DataAccess.GetCaseDocketService().GetPdf(caseDocketId), page, rotate);

            return new Extensions.ImageResult()
            {
                Bytes = document,
                PDF = true,
                ImageFormat = System.Drawing.Imaging.ImageFormat.Png
            };
        }

        [HttpPost]
        public string DownloadEvidenceToken(string documentId, string digest)
        {
            // documentId holds the JSON list of evidence documents that DownloadEvidence reads
            // later. The digest is checked against that whole string.
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, documentId, digest))
                return null;

            // Each call makes a new GUID and overwrites both session values, so a session holds
            // only one pending evidence download at a time.
            string token = Guid.NewGuid().ToString();
            Session["EvidenceToken"] = token;
            Session["EvidenceDocuments"] = documentId;

            return token;
        }

        public FileResult DownloadEvidence(string token)
        {
            // The token must equal the one stored in Session. It stays there after the download,
            // so the same token works again until DownloadEvidenceToken replaces it.
            if (token != Convert.ToString(Session["EvidenceToken"]))
                return null;


            List<Benchmark.Core.EvidenceDocument> documentLists = Newtonsoft.Json.JsonConvert.DeserializeObject<List<Benchmark.Core.EvidenceDocument>>(Convert.ToString(Session["EvidenceDocuments"]));

            // documentLists[0] requires at least one document. An empty list throws
            // ArgumentOutOfRangeException.
            var Extension = documentLists[0].DocumentExtension;
            var documentId = documentLists[0].DocumentID;

            // Only the first document's extension decides the branch. A PDF type merges every
            // listed document into one PDF. Any other type returns just the first document's
            // bytes.
            if (Benchmark.Core.CourtCaseEvidences.PDFTypes.Contains(documentLists.FirstOrDefault()?.DocumentExtension))
            {

                return File(_caseService.GetEvidencePDf(documentLists), "application/pdf", "Evidence-" + documentId + ".pdf");
            }

            // For document 77 with extension "jpg" the download name is "Evidence-77.jpg".
            return File(_caseService.GetPageBytes(documentLists[0].DocumentID), "application/octet-stream", "Evidence-" + documentId + "." + Extension);

        }

        [DocumentSearchAuthorize]
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult PerformMultipleCasesSearch(BenchmarkWeb.Models.Requests.MultipleCaseSearchRequest request)
        {
            // Runs the query over the requested case ids. The empty string, 0 and null are passed
            // through as they stand.
            Benchmark.Core.NitrousDocuments search = _nitrousService.SearchCases(
                 request.Query,
                 string.Empty,
                 request.CaseIds,
                 0,
                 null);

            // Set the background color for each of the document
            search.ForEach(x => x.BackgroundColor = Benchmark.Business.CourtCase.GetBackGroundColor(x.Highlight, x.HighlightArgb, Application.Current.User.IsAnonymous));


            // Reduce the results down to one instance of each casedocketid, 
            // but capture all search word ids in SearchWordId for highlighting all matching search words in result.
            if (search.Count > 0)
            {
                // GroupBy keeps groups in order of first appearance, and each group's first result
                // is changed in place. Three hits on docket 9 with word ids 4, 7 and 12 become one
                // result whose SearchWordId is "4,7,12".
                search = new Benchmark.Core.NitrousDocuments(search.GroupBy(x => x.CaseDocketID).Select(x =>
                        {
                            var document = x.First();
                            document.SearchWordId = String.Join(",", x.Select(y => y.SearchWordId));
                            return document;
                        }));
            }

            // When deep-linking, the first query doesn't define unique cases in this search.  
            // Use the results to build the list of cases that are in the search
            if (request.CaseIds.Count == 0)
            {
                // New cases are appended to the existing list without checking for duplicates, one
                // per distinct case id found in the results.
                var cases = Application.WebUser.SearchCases;

                cases.AddRange(Helpers.Helpers.DistinctBy(search, x => x.CaseID).Select(x => new Benchmark.Core.SearchCase
                {
                    CaseId = x.CaseID,
                    CaseNumber = x.CaseNumber,
                    CaseStyle = x.CaseStyle,
                    Judge = x.Judge
                }));

                Application.WebUser.SearchCases = cases;
            }

            return PartialView("_SearchMultipleCases", search);
        }

        /// <summary>
        /// p is a 1-based page position, so p = 1 reads Documents[0]. LoadCaseDocket runs outside
        /// the try, so its failures still propagate. Failures inside it, including a p out of
        /// range, return ShowImage's fallback image.
        /// </summary>
        public ActionResult ShowPage(int cid, int p)
        {
            Benchmark.Core.CourtCaseDocket docket = _caseService.LoadCaseDocket(cid);

            System.IO.MemoryStream myStream = null;

            try
            {
                int documentId = docket.Documents[p - 1].DocumentId;
                System.Drawing.Image image = null;
                using (System.Drawing.Bitmap bmp = Helpers.Helpers.GetImage(documentId, _caseService, out myStream))
                {
                    image = bmp.GetThumbnailImage(500, 735, thumbnailImageAbortDelegate, IntPtr.Zero);
                }

                return new Extensions.ImageResult()
                {
                    Image = image,
                    ImageFormat = System.Drawing.Imaging.ImageFormat.Png
                };
            }
            catch
            {
                // The finally block still runs after this return, so the stream is closed on the
                // fallback path too.
                return ShowImage(-2, -1);
            }
            finally
            {
                if (myStream != null)
                {
                    myStream.Close();
                    myStream.Dispose();
                    myStream = null;
                }
            }

        }
        /// <summary>
        /// Returns a 136x200 PNG thumbnail. It has no catch, so a failed load reaches the caller,
        /// though the stream is still closed in finally.
        /// </summary>
        public ActionResult ShowThumbnail(int did)
        {
            System.Drawing.Image image = null;
            System.IO.MemoryStream myStream = null;

            try
            {

                using (System.Drawing.Bitmap bmp = Helpers.Helpers.GetImage(did, _caseService, out myStream))
                {
                    image = bmp.GetThumbnailImage(136, 200, thumbnailImageAbortDelegate, IntPtr.Zero);
                }
            }
            finally
            {
                if (myStream != null)
                {
                    myStream.Close();
                    myStream.Dispose();
                    myStream = null;
                }
            }

            return new Extensions.ImageResult()
            {
                Image = image,
                ImageFormat = System.Drawing.Imaging.ImageFormat.Png
            };
        }

        /// <summary>
        /// Loads the case with the Case tab details. The two viewer actions use it to build their
        /// "CaseNumber - CaseStyle" caption.
        /// </summary>
        Benchmark.Core.CourtCase GetCourtCase(int caseId)
        {
            return _courtCaseService.LoadCase(caseId, Benchmark.Core.Enums.CaseDetailsTab.Case);
        }

        /// <summary>
        /// Always returns true. It is only reached through thumbnailImageAbortDelegate.
        /// </summary>
        private static bool ThumbnailCallback()
        {
            return true;
        }

    }
}

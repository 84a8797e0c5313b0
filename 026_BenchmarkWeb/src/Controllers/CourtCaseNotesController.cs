/*
 * Serves the MVC pages and AJAX endpoints for reading, counting, adding, editing and deleting
 * notes on court cases and dockets. It forwards the work to two injected business services: the
 * notes service for docket notes, and the court case service for case notes and their documents.
 * Insert and update posts pass through ProcessCaseNote, which turns the posted document strings
 * and uploaded files into the lists the notes service takes. Both then redirect to the court case
 * details page.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Security;
using BenchmarkWeb.Models;
using System.Linq;
using System.Web;
using CourtCase = Benchmark.Business.CourtCase;

namespace BenchmarkWeb.Controllers
{
    [GlobalAuthorize]
    public class CourtCaseNotesController : Controller
    {
        /// <summary>
        /// Used for case-level lookups: viewable case notes, selectable documents and user-uploaded
        /// note documents.
        /// </summary>
        private CourtCase _ccService;
        /// <summary>
        /// Used for note persistence and docket note queries.
        /// </summary>
        private Notes _service;

        public CourtCaseNotesController(Notes notesService, CourtCase courtCaseService)
        {
            this._service = notesService;
            this._ccService = courtCaseService;
        }

        [AcceptVerbs(HttpVerbs.Post)]
        public void DeleteCaseNote(int noteId)
        {
            this._service.DeleteCaseNote(noteId);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public int DocketNoteCount()
        {
            // The id comes from the raw request, not a bound parameter. A missing id becomes 0,
            // because Convert.ToInt32 of a null string returns 0, while non-numeric text throws.
            int docketId = Convert.ToInt32(Request["id"]);
            return _service.GetDocketNoteCount(docketId);
        }

        [AcceptVerbs(HttpVerbs.Get)]
        public JsonResult GetCaseNotes(int caseId)
        {
            // AllowGet is needed because MVC refuses to return JSON to a GET request without it.
            return Json(this._ccService.ViewableCaseNotes(caseId),"json", JsonRequestBehavior.AllowGet);           
        }

        public ActionResult Index(int id)
        {
            // The view reads the docket id from ViewData, since the model is only the note list.
            ViewData["Id"] = id;
            return View(this._service.ViewableCaseDocketNotes(id));
        }

        public ActionResult EditCaseNote(int id, int noteId)
        {
            // First throws InvalidOperationException if the note id is not among the case's
            // viewable notes, so a hidden or foreign note cannot be loaded here.
            var model = new CaseNoteModel(_ccService.ViewableCaseNotes(id).First(n => n.CaseNoteId == noteId));

            return View(model);
        }

        public ActionResult AddCaseNote(int id)
        {
            var model = new CaseNoteModel();
            model.CaseId = id;
            return View(model);
        }

        [AcceptVerbs(HttpVerbs.Post)]
        public RedirectToRouteResult Index(FormCollection noteForm)
        {
            int id = 0;
            // Missing or malformed numeric fields fall back to 0 instead of throwing.
            int.TryParse(noteForm["id"], out id);
            int securityLevel = 0;
            int.TryParse(noteForm["caseSecurityDropDown"], out securityLevel);
            int noteId = 0;
            int.TryParse(noteForm["noteId"], out noteId);
            string note = noteForm["caseNote"] != null ? noteForm["caseNote"] : string.Empty;
            DateTime caseDate = DateTime.Now;
            // If the date field is empty, the current time is kept. A date that fails to parse
            // becomes DateTime.MinValue, because TryParse overwrites its out value.
            if (!string.IsNullOrEmpty(noteForm["noteDate"]))
                DateTime.TryParse(noteForm["noteDate"], out caseDate);

            var docList = GetNoteDocuments(noteForm, id);
            // Redirects to the GET Index for the same id. With an unparsable id, that is 0.
            return RedirectToAction("Index", new { id });
        }

        private CaseDocumentList GetNoteDocuments(FormCollection noteForm, int caseId)
        {
            var docList = new CaseDocumentList();
            // The literal text "null" is treated like an empty field.
            if (!string.IsNullOrEmpty(noteForm["documents"]) &&
                noteForm["documents"] != "null")
            {
                var docs = _ccService.GetSelectableDocuments(caseId);
                // Empty entries are dropped, so "4,,9" yields ids 4 and 9. An entry that is not
                // numeric throws in Convert.ToInt32. Ids that are not among the case's selectable
                // documents are skipped.
                foreach (var docIdText in noteForm["documents"].Split(new[] {','}, StringSplitOptions.RemoveEmptyEntries))
                {
                    int docId = Convert.ToInt32(docIdText);
                    var sd = docs.Where(d => d.DocumentId == docId).FirstOrDefault();
                    if (sd != null)
                    {
                        docList.Add(sd);
                    }
                }
            }
            return docList;
        }
        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult UpdateCaseNote(CaseNoteModel model)
        {
            CaseDocumentList docList = null;
            List<UploadedFile> uploadedFiles = null;

            ProcessCaseNote(model, out docList, out uploadedFiles);
            // DateTime.Parse throws if NoteDate is null or unparsable, so the note is not saved in
            // that case.
            _service.UpdateCaseNote(model.CaseNoteId, DateTime.Parse(model.NoteDate), model.NoteText, model.PrivateNote, docList, uploadedFiles, model.CaseId, model.SharedWith);
            // rtoken is computed by GetDigest from the case id and sent along with the id to the
            // details page.
            return RedirectToAction("Details", "CourtCase", new { id = model.CaseId, rtoken = BenchmarkWeb.Helpers.Helpers.GetDigest(null, model.CaseId.ToString()) });
        }

        [AcceptVerbs(HttpVerbs.Post)]
        public ActionResult InsertCaseNote(CaseNoteModel model)
        {
            CaseDocumentList docList = null;
            List<UploadedFile> uploadedFiles = null;

            ProcessCaseNote(model, out docList, out uploadedFiles);
            _service.AddCaseNote(model.CaseId, DateTime.Parse(model.NoteDate), model.NoteText, model.PrivateNote, docList, uploadedFiles, model.SharedWith);
            return RedirectToAction("Details", "CourtCase", new { id = model.CaseId, rtoken = BenchmarkWeb.Helpers.Helpers.GetDigest(null, model.CaseId.ToString()) });
        }

        private void ProcessCaseNote(CaseNoteModel model, out CaseDocumentList docList, out List<UploadedFile> uploadedFiles)
        {
            docList = new CaseDocumentList();

            // Lazy makes the uploaded-document query run at most once, and only if a user-uploaded
            // entry is posted.
            var uploadedDocuments = new Lazy<CourtCaseNoteDocumentList>(() =>
            {
                return _ccService.GetUserUploadedCaseNoteDocuments(model.CaseNoteId);
            });

            foreach (var docString in model.CaseDocumentIdList)
            {
                // Each entry holds fields separated by "|*|*|". For example,
                // "12|*|*|Motion|*|*|345|*|*|true" gives a document with DocumentId 345 and Client
                // true.
                var docData = docString.Split(new string[] { "|*|*|" }, StringSplitOptions.None);


                //Build the doc list
                if (docData.Length > 2) //Local documents and client documents will always have an id
                {
                    docList.Add(new CaseDocument { DocumentId = Convert.ToInt32(docData[2]), Client = docData.Length > 3 ? Convert.ToBoolean(docData[3]) : false });
                }
                else
                {
                    // Entries with two or fewer fields and no "-" are docket documents. For
                    // example, "77|*|*|Order" gives CaseDocketId 77 with text "Order".
                    if (docData[0].Contains("-") == false)
                    {
                       
                        var docketDownloaderModel = new CaseDocument { CaseDocketId = int.Parse(docData[0]), DocketText = docData[1] };

                        docketDownloaderModel.IsUserUploaded = false;
                        docList.Add(docketDownloaderModel);
                    }
                    else
                    {
                        // User-uploaded entries are resolved only for an existing note, because
                        // the lookup is keyed by CaseNoteId.
                        if (model.CaseNoteId > 0)
                        {

                            //If it contains -, for form input name purposes, it is user uploaded.
                            var idArray = docData[0].Split(new char[] { '-' });

                            if (uploadedDocuments.Value.Count != 0)
                            {

                                // The part before "-" is the CaseNoteDocumentID. For example,
                                // "5-x" looks up document 5.
                                var objdocument = uploadedDocuments.Value.FirstOrDefault(m => m.CaseNoteDocumentID == int.Parse(idArray[0]));

                                var document = new CaseDocument
                                {
                                    CaseDocketId = objdocument.CaseDocketID,
                                    DocumentPath = objdocument.DocumentPath,
                                    DocketText = objdocument.DocumentName,
                                    DocumentId = 0
                                    ,IsUserUploaded = true
                                };
                                docList.Add(document);
                            }
                        }
                    }
                    }
            }
            // Files are given paths under the current user's upload folder. This method only
            // records the path and stream; it does not write the file.
            var path = Application.Current.User.UploadPath;
            string fileName = String.Empty;
            uploadedFiles = new List<UploadedFile>();
            if (model.LocalDocuments != null)
            {
                foreach (HttpPostedFileBase file in model.LocalDocuments)
                {
                    //Make sure there is a file to be uploaded
                    if (file != null && file.ContentLength > 0)
                    {
                        // GetFileName strips any client-side directory that a browser may include
                        // in the posted name.
                        fileName = Path.GetFileName(file.FileName);
                        // A file is marked serviceable when the request also carries a field named
                        // after that file.
                        bool serviceable = Request[fileName] == null ? false : true;
                        string pathFile =  Path.Combine(path, fileName);
                        uploadedFiles.Add(new UploadedFile { Path = pathFile, Name = fileName, Serviceable = serviceable, InputStream = file.InputStream });
                    }
                }
            }
        }
    }
}

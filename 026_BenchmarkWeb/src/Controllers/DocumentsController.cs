/*
 * Runs the documents work area of the web app. It loads and saves Word document templates and
 * their versions, serves their files and PDFs, and manages attachments and annotations. It also
 * lists pending, completed, in-process and email documents for a party's queue. Batch actions such
 * as sign, reject, forward, review and set work queue route each selected item to the in-court or
 * package service according to its DocumentType. Most actions that take a digest first check it
 * with IsQueryStringParamsTampered against one id and stop early on a mismatch. List actions build
 * row models and render partial views into HTML string properties, sharing one view cache
 * dictionary across all rows of a request.
 */
using System;
using System.Collections.Generic;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using Benchmark.Business;
using Benchmark.Core;
using Benchmark.Core.Entities;
using BenchmarkWeb.Application;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Models.Documents;
using BenchmarkWeb.Security;
using FENRIZA.Shared.ImageManipulation;
using DocumentAnnotation = Benchmark.Core.Entities.DocumentAnnotation;
using DocumentType = BenchmarkWeb.Models.Documents.DocumentType;
using Party = Benchmark.Business.Party;
using Annotation = Benchmark.Business.Annotation;
using CurrentUser = Benchmark.Business.CurrentUser;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Besides the injected services below, actions read the signed-in user, settings and lists
    /// from the static Application.Current and Application.WebUser. The static SaveDocument and
    /// AddAttachment's case docket branch fetch services through DataAccess instead.
    /// </summary>
    [GlobalAuthorize]
    [DocumentsAuthorize]
    public class DocumentsController : Controller
    {
        /// <summary>
        /// These business services are set once by the constructor and never reassigned. Each
        /// action works from its arguments, these services and the static application state.
        /// </summary>
        readonly InCourt _inCourtService;
        readonly Benchmark.Business.CourtCase _caseService;
        readonly Benchmark.Business.Package _packageService;
        readonly DocumentTemplateInfo _documentTemplateService;
        readonly DocumentTemplateHelper _documentTemplateHelperService;
        readonly WorkQueue _workQueueService;
        readonly Party _partyService;
        readonly Annotation _annotationService;
        readonly CaseDocket _caseDocketService;
        readonly CurrentUser _currentUser;

        /// <summary>
        /// Stores each dependency as given. The parameter order differs from the field order, and
        /// caseService comes last.
        /// </summary>
        public DocumentsController(InCourt inCourtService, Benchmark.Business.Package packageService, DocumentTemplateInfo documentTemplateService, 
        DocumentTemplateHelper documentTemplateHelperService, WorkQueue workQueueService, 
        Party partyService, Annotation annotationService, CaseDocket caseDocketService, CurrentUser currentUser,Benchmark.Business.CourtCase caseService)
        {
            _inCourtService = inCourtService;
            _packageService = packageService;
            _documentTemplateService = documentTemplateService;
            _documentTemplateHelperService = documentTemplateHelperService;
            _workQueueService = workQueueService;
            _partyService = partyService;
            _annotationService = annotationService;
            _caseDocketService = caseDocketService;
            _currentUser = currentUser;
            _caseService = caseService;
        }


        /// <summary>
        /// Passes getfilecontent as false, so GetTemplate skips the Word merge but still records
        /// the chosen fields. When the digest does not match templateid, the action returns null,
        /// which MVC turns into an empty response.
        /// </summary>
        public ActionResult EditDocumentCallback(int templateid,string digest,int caseid,bool isversion)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, templateid.ToString(), digest))
            {
                return null;
            }
            return PartialView("EditDocumentPartial", GetTemplate(templateid,caseid,isversion,null,false));
        }

        /// <summary>
        /// Reloads the template with the posted fields merged into its Word content, then saves it
        /// through the static overload. The reply carries template.Id and IsVersion as they are
        /// after the save, because saving as a version replaces both. With caseId 0 no merge runs,
        /// and the stored content is saved as loaded.
        /// </summary>
        public JsonResult SaveDocument(int templateId,bool isversion, bool version, int caseId=0,string fields=null){

            var template = GetTemplate(templateId,caseId,isversion,fields);
            SaveDocument(template,template.FileContent,version);
            return Json(new {templateid=template.Id,template.IsVersion});
        }

        /// <summary>
        /// A Word template gets the EditDocument partial with merged content. Any other
        /// DocumentTypeEnum gets the EditDocumentNonWord view, with no model.
        /// </summary>
        public ActionResult EditDocument(int templateId,int caseId,bool isversion,string fields, string digest = null, int queryId = 0)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, templateId.ToString(), digest))
            {
                return null;
            }
            var template = GetTemplate(templateId, caseId, isversion, fields);
            return template.DocumentTypeEnum == Benchmark.Core.DocumentType.Word ? PartialView("EditDocument", template) : View("EditDocumentNonWord");
        }

        /// <summary>
        /// Loads either a saved version (isversion true) or the base template. Only the base
        /// template has CaseNumber and CaseId overwritten from the case; a version keeps the values
        /// it was loaded with. When the case is missing or the type is not Word, the template comes
        /// back as loaded, and any posted fields are not applied to it.
        /// </summary>
        private DocumentTemplate GetTemplate(int templateId,int caseId,bool isversion,string fields,bool getfilecontent = true)
        {

            // A caseId of 0 or less means no case. In that case nothing is copied from a case and
            // the Word merge below is skipped.
            Benchmark.Core.CourtCase c = caseId > 0 ? _caseService.LoadCaseL(caseId) : null;
            DocumentTemplate dt = null;
            if (isversion)
            {
                dt = _documentTemplateService.GetDocumentTemplateVersion(templateId, true);
            }
            else
            {
                dt = _documentTemplateService.GetDocumentTemplate(templateId, true);

                if (c != null)
                {
                    dt.CaseNumber = c.CaseNumber;
                    dt.CaseId = c.CaseId;
                }
            }

            // Posted fields win. Otherwise the stored FieldValues are used, and only when those
            // are null does FieldList apply. A whitespace-only string counts as blank.
            if(string.IsNullOrWhiteSpace(fields)){

                fields = dt.FieldValues ?? dt.FieldList;
                
            }
            if (c != null && dt.DocumentTypeEnum == Benchmark.Core.DocumentType.Word)
            {
                // When getfilecontent is false, FileContent stays as loaded, but FieldValues is
                // still set to the chosen fields on the next line.
                if (getfilecontent)
                {
                    dt.FileContent = _documentTemplateHelperService.GetWordFromTemplate(dt, dt.FileContent,
                        fields
                        , false, dt.IsSigned);
                }
                dt.FieldValues = fields;
                
            }
            return dt;
        }

        /// <summary>
        /// Static so it can run without a controller instance, so it takes its services from
        /// DataAccess rather than the injected fields. With version true it writes a version and
        /// replaces template.Id with the id returned, then sets IsVersion, so callers must read Id
        /// afterwards. With version false it updates the template itself, regenerating the
        /// thumbnail and field list from the given bytes.
        /// </summary>
        public static void SaveDocument(DocumentTemplate template, byte[] filecontent, bool version)
        {
 
            if (version)
            {
                // The flag argument is true when the source is the base template rather than a
                // version. The type argument is always word, whatever DocumentTypeEnum holds.
                template.Id = DataAccess.GetDocumentTemplateService().UpdateDocumentTemplateVersion(template.Id, template.CaseId, template.CaseNumber, template.Title, template.Description,
                    filecontent, !template.IsVersion,
                    template.FieldList, "word");
                template.IsVersion = true;
            }
            else
            {
                var service = DataAccess.GetDocumentTemplateService();
                var helper = DataAccess.GetDocumentTemplateHelperService();
                service.UpdateDocumentTemplate(template,filecontent,helper.GetThumbnailFromFile(filecontent), helper.GetFieldListFromWord(filecontent,template));
            }
            
        }

        public ActionResult Index()
        {
            return View("Documents");
        }

        /// <summary>
        /// The user may act on a party's queue when that party is in the user's PartyQueueList or
        /// is the user's own party. GetEmails, GetPendingDocuments and GetCompletedDocuments return
        /// null when this check fails.
        /// </summary>
        bool CanDoQueueAction(int partyId)
        {
            return Application.Current.PartyQueueList.Any(x => x.PartyID == partyId) || partyId == Application.Current.User.PartyId;
        }

        /// <summary>
        /// A partyID of -1 means the current user. A partyID of 0 means the web user's default
        /// judge, falling back to the current user when no default judge is set. Any other value is
        /// used as given. For example, 0 with a default judge whose PartyId is 42 loads the queue
        /// types for 42.
        /// </summary>
        [HttpPost]
        public JsonResult GetWorkQueueTypes(int partyID, string digest)
        {
            if (partyID == -1)
            {
                partyID = Application.Current.User.PartyId;
            }
            else if (partyID == 0)
            {
                if (Application.WebUser.DefaultJudge != null)
                {
                    partyID = Application.WebUser.DefaultJudge.PartyId;
                }
                else
                {
                    partyID = Application.Current.User.PartyId;
                }
            }
            return Json(_workQueueService.GetWorkQueueTypes(partyID));
        }


        /// <summary>
        /// The current user is inserted at index 0, ahead of the parties from
        /// DocumentTemplateAccess, so the first entry is always the current user with their own
        /// HasSignature flag.
        /// </summary>
        [HttpPost]
        public JsonResult GetSignatureParties()
        {
            var result = new DocumentTemplateAccesses();
            result.AddRange(Application.WebUser.DocumentTemplateAccess);
            result.Insert(0, new DocumentTemplateAccess() { PartyDisplayName = Application.Current.User.DisplayName, PartyId = Application.Current.User.PartyId, HasSignature = Application.Current.User.HasSignature });
            return Json(result);
        }

        /// <summary>
        /// Returns Application.Current.PartyQueueList unchanged. The same list decides
        /// CanDoQueueAction.
        /// </summary>
        [HttpPost]
        public JsonResult GetPartyQueueList()
        {
            return Json(Application.Current.PartyQueueList);

        }

        /// <summary>
        /// Returns the forwarding list from Application.Current unchanged.
        /// </summary>
        [HttpPost]
        public JsonResult GetForwardingList()
        {
            return Json(Application.Current.ForwardingList);
        }


        /// <summary>
        /// On a digest mismatch the action returns silently, so the client gets the same empty
        /// response whether or not anything was deleted.
        /// </summary>
        [HttpPost]
        public void DeleteInProcessDocument(int id, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, id.ToString(), digest))
            {
                return;
            }
            _documentTemplateService.DeleteDocumentTemplateVersion(id);
        }


        /// <summary>
        /// The digest is checked against sourceId, and sourceId is the version that gets deleted.
        /// </summary>
        [HttpPost]
        public void DeleteDocument(int id,int sourceId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, sourceId.ToString(), digest))
            {
                return;
            }
            _documentTemplateService.DeleteDocumentTemplateVersion(sourceId);
        }

        /// <summary>
        /// A signed version is returned from its stored FileContent unchanged. An unsigned one is
        /// rendered to PDF from its FieldValues for the current user's party. On a digest mismatch
        /// the action redirects instead of returning bytes.
        /// </summary>
        public ActionResult GetAttachmentDocument(int queryId, string digest,int templateId)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, templateId.ToString(), digest))
            {
                return RedirectToAction("");
            }

            
            var document = _documentTemplateService.GetDocumentTemplateVersion(templateId, true);

            byte[] result;

            if (document.IsSigned)
            {
                result = document.FileContent;
            }
            else
            {

                result = _documentTemplateHelperService.GetPDFFromTemplate(document, Application.Current.User.PartyId,
                    document.FileContent, document.FieldValues, false, false, null,
                    document.DocumentTypeEnum, null, false);
            }

            return new ImageResult() { Bytes = result, PDF = true, ImageFormat = ImageFormat.Png };


        }
        /// <summary>
        /// The file name is Title plus an extension taken from DocumentType, with word mapped to
        /// docx so MimeMapping returns the Word MIME type. For example, a word document titled
        /// Order downloads as Order.docx, and a pdf one as Order.pdf.
        /// </summary>
        public FileResult DownloadAttachment(int templateid,string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, templateid.ToString(), digest))
            {
                return null;
            }
            var document = _documentTemplateService.GetDocumentTemplateVersion(templateid,true);

            var doctype = document.DocumentType;
            if (doctype == "word") { doctype = "docx"; }
            var docname = document.Title + "." + doctype;

            return File(document.FileContent, MimeMapping.GetMimeMapping(docname), docname);
        }

        /// <summary>
        /// Checks run in this order: digest, name, type, then the content source. The first failure
        /// is returned as JSON with an error text, and success returns success = true.
        /// </summary>
        [HttpPost]
        public JsonResult AddAttachment(int id,       int sourceid ,string digest,
                string name, int casedocket, string type, HttpPostedFileBase file, int linkType)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, sourceid.ToString(), digest))
            {
                return Json(new {error="Invalid digest"});
            }
            if (string.IsNullOrWhiteSpace(name))
            {
                return Json(new { error = "Name is required" });
            }

            // Only upload and casedocket pass this check, so the two branches below cover every
            // type value that gets through.
            if (type != "upload" && type != "casedocket")
            {
                return Json(new { error = "Attachment type is required" });
            }

            byte[] doccontent = null;
            string doctype = null;
            if (type == "upload")
            {
                if (file == null || file.ContentLength == 0)
                {
                    return Json(new { error = "File is required" });
                }
                // The whole upload is copied into memory before it is stored.
                using (var ms = new MemoryStream())
                {
                    file.InputStream.CopyTo(ms);
                    doccontent = ms.ToArray();
                }
                // Takes the extension without its dot, so brief.docx gives docx. A file name with
                // no extension gives an empty string.
                doctype = Path.GetExtension(file.FileName).Replace(".","");
            }
            else if (type == "casedocket")
            {
                // A case docket attachment needs a positive docket id.
                if (casedocket <= 0)
                {
                    return Json(new { error = "CaseDocket is required" });
                }
                // A case docket is fetched as PDF bytes, so its type is fixed to pdf.
                doccontent = DataAccess.GetCaseDocketService().GetPdf(casedocket, true, null, false, 0, true);
                doctype = "pdf";
            }

            // Both doc and docx are stored as word, the type name that SaveDocument and
            // DownloadAttachment use for Word content. Any other extension is stored as it came.
            if (doctype == "doc" || doctype == "docx") { doctype = "word"; }
            else if (doctype == "pdf") { doctype = "pdf"; }

            _documentTemplateService.AddAttachmentToTemplate(sourceid,name,doctype,doccontent,linkType);
            return Json(new { success = true });

        }

        /// <summary>
        /// Each item is routed by type to the in-court or the package call. Items of any other type
        /// are skipped. A null items list throws NullReferenceException in the foreach.
        /// </summary>
        [HttpPost]
        public void SetWorkQueueForDocuments(List<DocumentsInput> items,int value)
        {
            foreach (var x in items)
            {
                if (x.type == DocumentType.InCourt)
                {
                    _workQueueService.SetWorkQueueTypeInCourt(x.id, value);
                }
                else if (x.type == DocumentType.Package)
                {
                    _workQueueService.SetWorkQueueTypePackage(x.id, value);
                }
            }
        }


        /// <summary>
        /// Dispatches on item.type in the same way as the batch actions. Any other type does
        /// nothing.
        /// </summary>
        [HttpPost]
        public void UnRejectDocument(DocumentsInput item)
        {
            if (item.type == DocumentType.InCourt)
            {
                _inCourtService.UnRejectPendingDocument(item.id);
            }
            else if (item.type == DocumentType.Package)
            {
                _packageService.UnRejectDocument(item.id);
            }
        }

        /// <summary>
        /// Mirrors UnRejectDocument for un-signing. Any other type does nothing.
        /// </summary>
        [HttpPost]
        public void UnSignDocument(DocumentsInput item)
        {
            if (item.type == DocumentType.InCourt)
            {
                _inCourtService.UnSignPendingDocument(item.id);
            }
            else if (item.type == DocumentType.Package)
            {
                _packageService.UnSignDocument(item.id);
            }
        }

        /// <summary>
        /// After the digest and queue access checks, each row gets its case number and service
        /// columns rendered to HTML strings. The same controlCache instance is passed to every
        /// render in the loop.
        /// </summary>
        [HttpPost]
        public JsonResult GetEmails(DateTime start, DateTime end, string casenumber, int partyId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, partyId.ToString(), digest))
            {
                return null;
            }
            if (!CanDoQueueAction(partyId))
            {
                return null;
            }
            var controlCache = new Dictionary<string, Tuple<ViewEngineResult, ViewContext>>();
            var documents = _inCourtService.GetOpenCaseEmailDocumentDetails(start, end, casenumber, partyId);

            foreach (var document in documents)
            {
                document.CaseNumberS = Helpers.Helpers.RenderPartialToString(this,"EmailCaseNumberColumn",document,controlCache);
                document.IsServiceableS = Helpers.Helpers.RenderPartialToString(this,"EmailServiceColumn",document, controlCache);
            }
            return Json(documents);
        }

        /// <summary>
        /// A null followup is passed through as is. The last argument is true only for package
        /// documents.
        /// </summary>
        [HttpPost]
        public void SetFollowUp(int id,DocumentType type,bool? followup, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, id.ToString(), digest))
            {
                return;
            }
            _inCourtService.SetFollowUpFlag(id,followup,type == DocumentType.Package);
        }


        /// <summary>
        /// Works like SetFollowUp, passing the review flag and a package flag derived from type.
        /// </summary>
        [HttpPost]
        public void SetReviewed(int id, DocumentType type, bool review,string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, id.ToString(), digest))
            {
                return;
            }
            _inCourtService.SetReviewed(id,review,type == DocumentType.Package);
        }



        /// <summary>
        /// A null date is sent as DateTime.MinValue, the value this controller treats as no date
        /// when building package rows.
        /// </summary>
        [HttpPost]
        public void SetOverride(int id,DocumentType type,DateTime? date)
        {
            _inCourtService.OverridePendingDocumentDueDate(id, date??DateTime.MinValue, type == DocumentType.Package);
        }
 


        /// <summary>
        /// The in-court service is given a callback, which it calls with the template input and an
        /// id. The callback signs the template version through a DocumentTemplatesController taken
        /// from DataAccess, passing the signature box size, position and page from value.signature,
        /// each null when no signature was posted. Package items are signed by status instead.
        /// </summary>
        [HttpPost]
        public void SignDocuments(List<DocumentsInput> items,DocumentSignatureInput value)
        {

            foreach (var x in items)
            {
                if (x.type == DocumentType.InCourt)
                {
                    // A new controller is fetched from DataAccess for each in-court item inside
                    // the loop.
                    var ctl = DataAccess.GetController<DocumentTemplatesController>();
                    _inCourtService.SignPendingDocument(x.id,value.comment,value.partyid,
                        (input,id)=> ctl.SignDocumentTemplateVersion(input.Id, true,input.CaseId,input.CaseNumber,
                            input.Title,
                            input.Description,
                            input.FieldValues,
                            string.Empty,
                            value.signature?.height,
                            value.signature?.width,
                            value.signature?.x,
                            value.signature?.y,
                            value.signature?.pageNum,
                            id,value.partyid,"-skipdigest-"));
                }
                else if (x.type == DocumentType.Package)
                {
                    // Package signing passes the Signed status with signmethod and signdata. The
                    // signature box values are used only for in-court items.
                    _packageService.SignDocument((int) PackageDocumentStatuses.Signed, x.id,value.signmethod,value.signdata,
                        value.comment,value.partyid);
                }
            }

        }


        /// <summary>
        /// Only package items are handled, which matches GetInCourtModel always setting
        /// ReviewVisibility to false. The reviewer is the current user's party, not a posted one.
        /// </summary>
        [HttpPost]
        public void ReviewDocument(List<DocumentsInput> items)
        {
            foreach (var x in items)
            {
                if (x.type == DocumentType.Package)
                {
                    _packageService.SetPackageDocumentStatus((int)PackageDocumentStatuses.Reviewed, x.id,Application.Current.User.PartyId);
                }
            }

        }


        /// <summary>
        /// The same value text is passed as the reason for every item.
        /// </summary>
        [HttpPost]
        public void RejectDocuments(List<DocumentsInput> items, string value)
        {
            foreach (var x in items)
            {
                if (x.type == DocumentType.InCourt)
                {
                    _inCourtService.RejectPendingDocument(x.id, value);
                }
                else if (x.type == DocumentType.Package)
                {
                    _packageService.RejectDocument((int) PackageDocumentStatuses.Rejected, x.id, value);
                }
            }
        }

        /// <summary>
        /// The same integer value is passed as the forwarding target for every item.
        /// </summary>
        [HttpPost]
        public void ForwardDocuments(List<DocumentsInput> items,int value)
        {
            foreach (var x in items)
            {
                if (x.type == DocumentType.InCourt)
                {
                    _inCourtService.ForwardPendingDocument(x.id,value);
                }
                else if (x.type == DocumentType.Package)
                {
                    _packageService.ForwardPackageDocument(x.id,value);
                }
            }
        }

        /// <summary>
        /// In-court rows are first reduced to one per QuerySaveHeaderID and built with actions
        /// enabled. Nulls are dropped; these are documents linked to another template version,
        /// which appear nested under their parent instead. The full incourt list is passed so the
        /// parent can find its children. Package rows are built with completedVisible false and
        /// then reduced to one per ID.
        /// </summary>
        [HttpPost]
        public JsonResult GetPendingDocuments(int partyId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, partyId.ToString(), digest))
            {
                return null;
            }
            if (!CanDoQueueAction(partyId))
            {
                return null;
            }
            var controlCache = new Dictionary<string, Tuple<ViewEngineResult, ViewContext>>();
            var result = new List<BaseCaseDocument>();
            var incourt = _inCourtService.Documents(partyId);
            result.AddRange(incourt.DistinctBy(document => document.QuerySaveHeaderID).Select(document => GetInCourtModel(document, true,controlCache,incourt)).Where(x=>x != null));
            result.AddRange(_packageService.GetPackagesIncompleted(partyId).Select(package => GetPackageModel(package,false,controlCache)).DistinctBy(doc=>doc.ID));
            return Json(result);
        }


        /// <summary>
        /// Uses the same pipeline as GetPendingDocuments, but completed in-court rows are built
        /// with actionVisibility false. This turns off sign, reject and forward and allows
        /// un-reject and un-sign. Packages are built with completedVisible true, for the same
        /// effect.
        /// </summary>
        [HttpPost]
        public JsonResult GetCompletedDocuments(DateTime start, DateTime end, string casenumber, int partyId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, partyId.ToString(), digest))
            {
                return null;
            }
            if (!CanDoQueueAction(partyId))
            {
                return null;
            }
            var controlCache = new Dictionary<string, Tuple<ViewEngineResult, ViewContext>>();
            
            var result = new List<BaseCaseDocument>();
            var incourt = _inCourtService.GetCompletedInCourtDocumentsByDateRange(start, end, casenumber, partyId);
            result.AddRange(incourt.DistinctBy(document => document.QuerySaveHeaderID).Select(document => GetInCourtModel(document, false, controlCache,incourt)).Where(x=>x != null));
            result.AddRange(_packageService.GetCompletedPackagesByDateRange(start,end,casenumber,partyId).Select(package => GetPackageModel(package,true,controlCache)).DistinctBy(doc=>doc.ID));
            return Json(result);
        }


        /// <summary>
        /// Lists every template version the service returns, each built as an in-process row by
        /// GetDocumentTemplateModel. The action takes no party or digest argument.
        /// </summary>
        [HttpPost]
        public JsonResult GetInProcessDocuments()
        {

            var controlCache = new Dictionary<string, Tuple<ViewEngineResult, ViewContext>>();
            var result = new List<BaseCaseDocument>();
            result.AddRange(_documentTemplateService.SelectAllDocumentTemplateVersions().Select(document => GetDocumentTemplateModel(document, controlCache)));
            return Json(result);
        }


        /// <summary>
        /// Insert passes false as the third argument, as Update does, and flags package documents
        /// in the fourth. Update and delete act on the comment id alone.
        /// </summary>
        [HttpPost]
        public void InsertComment(DocumentCommentInput item)
        {
            _inCourtService.InsertOrderComment(item.id, item.content, false, item.type == DocumentType.Package);
        }

        [HttpPost]
        public void UpdateComment(DocumentCommentInput item)
        {
            _inCourtService.UpdateOrderComment(item.id, item.content, false);
        }

        [HttpPost]
        public void RemoveComment(DocumentCommentInput item)
        {
            _inCourtService.DeleteOrderComment(item.id);
        }

        /// <summary>
        /// The package flag decides which comment set is loaded for item.id.
        /// </summary>
        [HttpPost]
        public JsonResult GetComments(DocumentsInput item)
        {
            return Json(_inCourtService.GetOrderComments(item.id, item.type == DocumentType.Package));
        }

        /// <summary>
        /// When packageCaseDocket is true, documentId is read as a package case docket id and that
        /// docket's PDF is served. Otherwise ShowDocument gets a renderer that turns the template
        /// into a PDF for the current party. The annotation flag is passed both to that renderer
        /// and to ShowDocument.
        /// </summary>
        public ActionResult GetInCourtDocument(int queryId, int documentId, string digest, bool showAnnotate = true, bool packageCaseDocket = false, bool annotation =false)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, documentId.ToString(), digest))
            {
                return RedirectToAction("");
            }

            byte[] result;
            if (packageCaseDocket)
            {
                var doc = _packageService.GetPackageCaseDocketByID(documentId);
                result = _caseDocketService.GetPdf(doc.CaseDocketId, false, null, false, 0, false);
            }
            else
            {
                result = _documentTemplateService.ShowDocument(queryId, documentId, x =>
                    _documentTemplateHelperService.GetPDFFromTemplate(x, Application.Current.User.PartyId,
                        x.FileContent, x.FieldValues, false, false, null,
                        x.DocumentTypeEnum, null, annotation),annotation);
            }

            // Every result goes through exactly one PDF/A step chosen by the StripPDFAForDownloads
            // setting: it is stripped when the setting is on and converted to PDF/A otherwise.
            if (Application.Current.Settings.StripPDFAForDownloads)
            {
                result = PDFHelper.StripPDFA(result);
            }
            else
            {
                result = PDFHelper.PDFToPDFA(result, false, false);
            }
            return new ImageResult() { Bytes = result, PDF = true, ImageFormat = ImageFormat.Png };
        }

        /// <summary>
        /// Builds an in-process row for a template version. The row is typed InCourt but flagged
        /// DocumentTemplate and InProcess. ID and SourceID are both the version id, and
        /// ActionRequiredByDate holds DateModified. The digests are computed over the version id
        /// and case id, for use on later requests about this row.
        /// </summary>
        BaseCaseDocument GetDocumentTemplateModel(DocumentTemplate document, Dictionary<string, Tuple<ViewEngineResult, ViewContext>> cache)
        {
            var result = new BenchmarkWeb.Models.Documents.InCourtDocument
            {
                CaseID = document.CaseId,
                CaseNumber = document.CaseNumber,
                Date = document.DateCreated,
                ID = document.Id,
                CommentsText = document.Description,
                Subject = document.Title,
                ActionVisibility = true,
                DeleteVisibility = true,
                EditVisibility = true,
                Type = DocumentType.InCourt,
                DocumentTemplate = true,
                DocumentTemplateList = true,
                SentBy = document.SentBy,
                SourceID = document.Id,
                ActionRequiredByDate = document.DateModified,
                QueryID = -100,
                InProcess = true,
                digest = Helpers.Helpers.GetDigest(null,document.Id.ToString()),
                casedigest = Helpers.Helpers.GetDigest(null,document.CaseId.ToString())
            };

            result.CaseNumberS = Helpers.Helpers.RenderPartialToString(this, "DocumentCaseNumberColumn", result, cache);

            return result;
        }

        /// <summary>
        /// DateTime.MinValue in ReviewDate, RejectDate and SignDate means that step has not
        /// happened yet. Review needs neither a review nor a reject; reject needs nothing done at
        /// all; sign needs neither a signature nor a reject. For example, a reviewed but unsigned
        /// package that allows both sign and reject shows sign but hides reject.
        /// </summary>
        BaseCaseDocument GetPackageModel(Benchmark.Core.Package package, bool completedVisible, Dictionary<string, Tuple<ViewEngineResult, ViewContext>> cache)
        {
            bool reviewVisibility = package.Review && package.ReviewDate == DateTime.MinValue && package.RejectDate == DateTime.MinValue;
            bool rejectVisibility = package.Reject && package.RejectDate == DateTime.MinValue && package.SignDate == DateTime.MinValue && package.ReviewDate == DateTime.MinValue;
            bool signVisibility = package.Sign && package.SignDate == DateTime.MinValue && package.RejectDate == DateTime.MinValue;
            // Every action flag also needs Edit. Sign, reject, review and forward appear only in
            // pending lists. Un-reject and un-sign appear only in completed lists, for packages
            // that are not finalized and have the matching date set. The digest is computed over
            // CaseDocketId and packagedigest over PackageCaseDocketId.
            var document = new BenchmarkWeb.Models.Documents.PackageDocument()
            {
                CaseID = package.CaseId,
                PackageID = package.PackageId,
                DocketID = package.CaseDocketId,
                CaseNumber = package.CaseNumber,
                Date = package.CreateDate,
                ID = package.PackageCaseDocketId,
                Subject = package.Subject + Environment.NewLine + package.DocketText,
                ForwardVisibility = package.Edit && !completedVisible,
                CommentsVisibility = package.Edit,
                SignVisibility = package.Edit && signVisibility && !completedVisible,
                RejectVisibility = package.Edit && rejectVisibility && !completedVisible,
                ReviewVisibility = package.Edit && reviewVisibility && !completedVisible,
                UnRejectVisibility = package.Edit && !package.Finalized && package.RejectDate > DateTime.MinValue && completedVisible,
                UnSignVisibility = package.Edit && !package.Finalized && package.SignDate > DateTime.MinValue && completedVisible,
                ActionVisibility = package.Edit,
                Type = DocumentType.Package,
                DefendantName = package.DefendantName,
                AttorneyName = package.AttorneyName,
                ActionRequiredByDate = package.ActionRequiredBy,
                FollowUp = package.FollowUp,
                Reviewed = package.Reviewed,
                ActionType = package.ActionType,
                ActionTypeDate = package.ActionTypeDate,
                ActionTypeParty = package.ActionTypeParty,
                CommentCount = package.CommentCount,
                CommentsText = "Comments (" + package.CommentCount + ")",
                SentBy = package.SentBy,
                WorkQueueTypeDescription = package.WorkQueueTypeDescription,
                WorkQueueTypeID = package.WorkQueueTypeID,
                RejectDate = package.RejectDate == DateTime.MinValue ? (DateTime?)null : package.RejectDate,
                RejectDateS = package.RejectDate == DateTime.MinValue ? "" : package.RejectDate.ToShortDateString(),
                RejectReason = package.RejectReason,
                SetWorkQueueVisibility = true,
                digest = Helpers.Helpers.GetDigest(null,package.CaseDocketId.ToString()),
                packagedigest = Helpers.Helpers.GetDigest(null,package.PackageCaseDocketId.ToString()),
                            Annotation = package.Annotation,
                WorkQueueOrder = package.WorkQueueOrder,
                ServiceSentBy = package.ServiceSentBy,
                ServiceSentDate = package.ServiceSentDate,
                PromptEmail = package.PromptEmail
            };

            // The checkbox column is rendered only for rows the user can act on. For other rows
            // CheckedColumn stays unset.
            if(document.ActionVisibility){
             document.CheckedColumn = Helpers.Helpers.RenderPartialToString(this, "CheckedColumn", document,cache);
            }

            document.CaseNumberS = Helpers.Helpers.RenderPartialToString(this, "DocumentCaseNumberColumn", document, cache);
            document.FollowUpColumn = Helpers.Helpers.RenderPartialToString(this, "FollowUpColumn", document, cache);


            return document;
        }

        /// <summary>
        /// On a digest mismatch the action returns an empty JsonResult with no data. Each
        /// attachment gets a digest over its own Id, for use on later per-attachment requests.
        /// </summary>
        [HttpPost]
        public JsonResult GetAttachments(int id,string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, id.ToString(), digest))
            {
                return new JsonResult();
            }
            var result = _documentTemplateService.GetAttachmentsFromTemplate(id);
            foreach (var attachment in result)
            {
                attachment.Digest = Helpers.Helpers.GetDigest(null,attachment.Id.ToString());
            }
            return Json(result);
        }

        /// <summary>
        /// Maps one in-court document to a row. With actionVisibility true, used for pending lists,
        /// sign, reject and forward are enabled when Edit is set; with false, used for completed
        /// lists, un-reject and un-sign are allowed instead. A non-null cache marks a top-level
        /// row. Its linked documents and attachments are built by recursive calls with a null
        /// cache, so those calls neither recurse further nor render their own columns.
        /// </summary>
        private BaseCaseDocument GetInCourtModel(Benchmark.Core.InCourtDocument document, bool actionVisibility, Dictionary<string, Tuple<ViewEngineResult, ViewContext>> cache, InCourtDocuments incourtDocuments)
        {
            var result = new BenchmarkWeb.Models.Documents.InCourtDocument()
            {
                RequestID = document.RequestID,
                CaseID = document.CaseID,
                CaseNumber = document.CaseNumber,
                QueryID = document.QueryID,
                Date = document.CreateDate,
                ID = document.QuerySaveHeaderID,
                Subject = document.Description,
                SignVisibility = document.Edit && actionVisibility,
                RejectVisibility = document.Edit && actionVisibility,
                ReviewVisibility = false,
                ForwardVisibility = document.Edit && actionVisibility,
                CommentsVisibility = document.Edit

            };
            // Un-reject and un-sign need Edit, a completed list and a FinalizeStatus other than 3.
            // Un-sign is also withheld from rows whose source is DocumentTemplateVersion.
            result.UnRejectVisibility = document.Edit && !actionVisibility && document.FinalizeStatus != 3 && document.Rejected;
            result.UnSignVisibility = document.Edit && !actionVisibility && document.FinalizeStatus != 3 && document.Signed && document.SourceTableName != "DocumentTemplateVersion";
            // Rows whose SourceTableName is DocumentTemplateVersion get the email, edit and
            // add-attachment options, and the DocumentTemplate and DocumentTemplateNoSignature
            // flags.
            result.EmailVisibility = document.SourceTableName == "DocumentTemplateVersion";
            // IsWord also depends on a global setting, so a word document shows as non-Word while
            // WebShowDocumentTemplateWordEditOnView is off.
            result.IsWord = (document.DocumentType == "word" && Application.Current.WebShowDocumentTemplateWordEditOnView);
            result.DocumentType = document.DocumentType;
            result.ActionVisibility = document.Edit;
            result.Type = DocumentType.InCourt;
            result.DefendantName = document.DefendantName;
            result.AttorneyName = document.AttorneyName;
            result.ActionRequiredByDate = document.ActionRequiredByDate;
            result.DocumentTemplateNoSignature = document.SourceTableName == "DocumentTemplateVersion" && !document.HasSignature;
            result.DocumentTemplate = document.SourceTableName == "DocumentTemplateVersion";
            result.FollowUp = document.FollowUp;
            result.Reviewed = document.Reviewed;
            result.CommentCount = document.CommentCount;
            result.CommentsText = "Comments (" + document.CommentCount + ")";
            result.SentBy = document.SentBy;
            result.ActionType = document.ActionType;
            result.ActionTypeDate = document.ActionTypeDate;
            result.ActionTypeParty = document.ActionTypeParty;
            result.WorkQueueTypeDescription = document.WorkQueueTypeDescription;
            result.WorkQueueTypeID = document.WorkQueueTypeID;
            result.SourceID = document.SourceTableID;
            result.RejectDate = document.RejectDate == DateTime.MinValue ? (DateTime?)null : document.RejectDate;
            result.RejectDateS = document.RejectDate == DateTime.MinValue ? "" : document.RejectDate.ToShortDateString();
            result.RejectReason = document.RejectReason;
            result.FilingResponse = document.FilingResponse;
            result.SetWorkQueueVisibility = true;
            result.EditVisibility = document.SourceTableName == "DocumentTemplateVersion" && actionVisibility;
            result.digest = Helpers.Helpers.GetDigest(null,document.QuerySaveHeaderID.ToString());
            result.Annotation = document.Annotation;
            result.WorkQueueOrder = document.WorkQueueOrder;
            result.ServiceSentBy = document.ServiceSentBy;
            result.ServiceSentDate = document.ServiceSentDate;
            result.PromptEmail = document.PromptEmail;
            result.Unopposed = document.Unopposed;
            result.AddAttachmentVisibility = document.SourceTableName == "DocumentTemplateVersion" && actionVisibility && document.Edit;

            if (cache != null)
            {
                // This is the only path that returns null. A top-level document that is linked to
                // another template version is left out; the list actions drop these nulls.
                if (document.LinkDocumentTemplateVersionID > 0) {
                    return null;
                }

                // Children point back to this row's SourceTableID through
                // LinkDocumentTemplateVersionID. A LinkType above 0 marks an attachment and 0
                // marks a linked document. A SourceTableID of 0 or less gives no children.
                var attachments = incourtDocuments
                    .Where(x => x.LinkDocumentTemplateVersionID == document.SourceTableID && document.SourceTableID > 0 && x.LinkType > 0)
                    .ToList();

                 var linked = incourtDocuments
                    .Where(x => x.LinkDocumentTemplateVersionID == document.SourceTableID && document.SourceTableID > 0 && x.LinkType == 0)
                    .ToList();

                 if (linked.Count > 0)
                 {
                     foreach (var d in linked)
                     {
                         // Newlines become spaces, then three passes that halve runs of spaces
                         // leave single-line HTML. Runs of up to eight spaces end as one: 8 goes
                         // to 4, then 2, then 1, while a run of 9 ends as 2.
                         result.LinkedDocuments.Add(
                             Helpers.Helpers.RenderPartialToString(this, "LinkedDocumentRow", GetInCourtModel(d, false, null, incourtDocuments),
                                 cache)
                                 .Replace(Environment.NewLine, " ")
                                 .Replace("  ", " ")
                                 .Replace("  ", " ")
                                 .Replace("  ", " ")
                             );
                     }
                 }

                 if (attachments.Count > 0)
                 {
                     foreach (var a in attachments)
                     {
                         result.LinkedDocuments.Add(
                             Helpers.Helpers.RenderPartialToString(this, "AttachmentDocumentRow", GetInCourtModel(a, false, null, incourtDocuments),
                                 cache)
                                 .Replace(Environment.NewLine, " ")
                                 .Replace("  ", " ")
                                 .Replace("  ", " ")
                                 .Replace("  ", " ")
                             );
                     }
                 }

                // Column HTML is rendered only for top-level rows. Nested rows are rendered whole
                // by their parent as LinkedDocumentRow or AttachmentDocumentRow.
                if (result.ActionVisibility)
                {
                    result.CheckedColumn = Helpers.Helpers.RenderPartialToString(this, "CheckedColumn", result, cache);
                }
                result.CaseNumberS = Helpers.Helpers.RenderPartialToString(this, "DocumentCaseNumberColumn", result, cache);
                result.FollowUpColumn = Helpers.Helpers.RenderPartialToString(this, "FollowUpColumn", result, cache);
            }
            return result;
        }

        /// <summary>
        /// Returns the annotation presets from Application.Current unchanged.
        /// </summary>
        public JsonResult LoadAnnotationPresets()
        {
            return Json(Application.Current.AnnotationPresets);
        }

        /// <summary>
        /// Only text containing {{ is sent to ParseAnnotation with the case id. Any other text,
        /// including null, is returned unchanged; for example, text without braces is echoed back
        /// as posted.
        /// </summary>
        [HttpPost]
        public string LoadAnnotationPreset(string text, int caseid)
        {
            return text?.Contains("{{") == true ? _documentTemplateService.ParseAnnotation(text, caseid) : text;
        }

        /// <summary>
        /// Users without the WebAllowDocumentStamping right get an empty JsonResult. Each loaded
        /// annotation gets the requested id, in QuerySaveHeaderId for templates or in
        /// PackageCaseDocketId for packages. Only annotations with Edit set are returned.
        /// </summary>
        [HttpPost]
        public JsonResult LoadAnnotation(int id, DocumentAnnotationType type)
        {
            if (!Application.Current.User.CanAccess("WebAllowDocumentStamping"))
            {
                return new JsonResult();
            }
            var result = new DocumentAnnotations();
            if (type == DocumentAnnotationType.Template)
            {
                result = _annotationService.GetDocumentAnnotationForTemplate(id);
            }
            else
            {
                result = _annotationService.GetDocumentAnnotationForPackage(id);
            }
            // A null from the service becomes an empty list, so the id stamping and the Edit
            // filter below never see null.
            if (result == null)
            {
                result = new DocumentAnnotations();
            }
            if (type == DocumentAnnotationType.Template)
            {
                result.ForEach(x => x.QuerySaveHeaderId = id);
            }
            else
            {
                result.ForEach(x => x.PackageCaseDocketId = id);
            }
            return Json(result.Where(x=>x.Edit).ToList());
        }

        /// <summary>
        /// Applies the same right check as LoadAnnotation. Without the right, the call returns
        /// silently and nothing is saved.
        /// </summary>
        [HttpPost]
        public void SaveAnnotation(List<DocumentAnnotation> annotations)
        {
            if (!Application.Current.User.CanAccess("WebAllowDocumentStamping"))
            {
                return;
            }
            _annotationService.UpdateDocumentAnnotations(annotations);
        }

        /// <summary>
        /// Accepts a POST and does nothing, so the client gets an empty response.
        /// </summary>
        [HttpPost]
        public void PassThruNoAction()
        {
        }

        /// <summary>
        /// Every call to Json in this controller ends here, so replies are serialized by the
        /// Newtonsoft-based JsonResult with the given content type, encoding and request behavior.
        /// The empty JsonResult objects built directly with new do not pass through this method.
        /// </summary>
        protected override JsonResult Json(object data, string contentType, System.Text.Encoding contentEncoding,
            JsonRequestBehavior behavior)
        {
            return new Newtonsoft.JsonResult.JsonResult()
            {
                Data = data,
                ContentType = contentType,
                ContentEncoding = contentEncoding,
                JsonRequestBehavior = behavior
            };
        }
    }
}

/*
 * Serves the document template screens: administrators add, edit and delete templates, template
 * fields and prompts, and users generate documents by filling a template's fields from a case or
 * from the current e-filing. Generation loads either a master template or a saved version, fills
 * its field values and prompts, and returns the GenerateDocumentFromTemplate partial view. Later
 * calls save the edited values as a version, sign it into a PDF, or save it and send it to a work
 * queue, all keyed by the id that the first call returned. The injected services do all storage,
 * and docket codes and shared parties come from the application-wide Application.Current lists.
 */
using System;
using System.Collections.Generic;
using System.Globalization;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using System.Web.UI;
using System.Data.SqlClient;
using System.Data;
using Benchmark.Core;
using Benchmark.Business;
using BenchmarkWeb.Models;

using BenchmarkWeb.Security;
using FENRIZA.Court.Business;
using BenchmarkWeb.Helpers;
using CourtCase = Benchmark.Business.CourtCase;
using DocumentTemplateInformation = Benchmark.Core.DocumentTemplateInformation;
using DocumentTemplateList = Benchmark.Core.DocumentTemplateList;
using DocumentTemplateFieldAndValue = Benchmark.Core.DocumentTemplateFieldAndValue;
using DocumentType = Benchmark.Core.DocumentType;
using SignatureBlockSizeAndLocation = Benchmark.Core.SignatureBlockSizeAndLocation;
using AssignParty = Benchmark.Core.AssignParty;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Both filters apply to every action below, including the void and int-returning endpoints
    /// called directly from the page.
    /// </summary>
    [GlobalAuthorize]
    [DocumentTemplatesAuthorize]
    public class DocumentTemplatesController : Controller
    {
        /// <summary>
        /// Set only by the constructor; _service does template, version, field and prompt storage,
        /// and the helper service parses stored values and renders PDFs.
        /// </summary>
        private DocumentTemplateInfo _service;
        private CourtCase _courtCaseService;
        private DocumentTemplateHelper _documentTemplateHelperService;
        private AuditInfo _auditService;

        public DocumentTemplatesController(DocumentTemplateInfo documentTemplateService, CourtCase courtCaseService, AuditInfo auditService, DocumentTemplateHelper documentTemplateHelperService)
        {
            _service = documentTemplateService;
            _courtCaseService = courtCaseService;
            _documentTemplateHelperService = documentTemplateHelperService;
            _auditService = auditService;
        }

        /// <summary>
        /// templateId here is a version id; a void action sends back an empty response.
        /// </summary>
        public void SaveDocumentTemplateVersionPrompts(int templateId, string promptInfo)
        {
            _service.UpdateDocumentTemplateVersionPromptInfo(templateId, promptInfo);
        }

        /// <summary>
        /// With version false, templateId is a master template id and a new version is created at
        /// once; with version true, templateId is an existing version id.
        /// </summary>
        public PartialViewResult GetDocumentTemplateInfoWithCase(int templateId, int caseId, bool version = false, string fields = null)
        {
            // The case is loaded first because both branches need its CaseId and CaseNumber.
            var ccase = _courtCaseService.LoadCaseL(caseId);
            DocumentTemplate template = null;
            if (!version)
            {
                template = _service.GetDocumentTemplate(templateId, true);
                template.CaseNumber = ccase.CaseNumber;
                template.CaseId = ccase.CaseId;
                // A non-null fields argument replaces the template's own field list when values
                // are computed from the case.
                template.FieldAndValues = _service.GetFieldAndValuesForDocumentTemplate(template, fields ?? template.FieldList, ccase.CaseId);
                template.ShowPrompts = true;
                // The new version is stored straight away with the computed values, and
                // template.Id now holds the id returned by the service, so the audit lookup below
                // uses that id.
                template.Id = _service.UpdateDocumentTemplateVersion(template.Id, caseId, ccase.CaseNumber, template.Title, template.Description, template.FileContent, isNew: true, values: template.FieldAndValues.ToJson(), docType: "word");
                template.IsVersion = true;
            }
            else
            {
                template = _service.GetDocumentTemplateVersion(templateId);
                // Values freshly computed from the case are combined with the values saved on the
                // version.
                template.FieldAndValues = _service.Combine(_service.GetFieldAndValuesForDocumentTemplate(template, template.FieldList, ccase.CaseId), _documentTemplateHelperService.GetFieldValues(template.FieldValues));
                template.IsVersion = true;
            }
            _service.LoadPrompts(template, caseId);
            // An empty value set lets the view read Lists and SingleValues without null checks.
            if(template.FieldAndValues == null)
            {
                template.FieldAndValues = new DocumentTemplateInformation();
                template.FieldAndValues.Lists = new List<DocumentTemplateList>();
                template.FieldAndValues.SingleValues = new List<DocumentTemplateFieldAndValue>();
            }
            if (template.IsVersion)
            {
                template.Audits = _auditService.GetAuditForDocumentTemplateVersion(template.Id);
            }
            else
            {
                template.Audits = new Audits();
            }

            // A case with a judge name but no judge id gets the id of the first shared party whose
            // DisplayName matches exactly; no match leaves 0.
            if(!string.IsNullOrWhiteSpace(ccase.Judge) && ccase.JudgeID == 0)
            {
                ccase.JudgeID = Application.Current.SharedWithParties.FirstOrDefault(x => x.DisplayName == ccase.Judge)?.PartyId ?? 0;
            }

            template.JudgeId = ccase.JudgeID;
            // Events run from seven days before now up to midnight at the end of today. Because
            // they are sorted newest first before grouping, First() in each group is that judge's
            // latest event, giving one entry per judge; events on day-1 and day-3 for judge 5
            // yield a single entry taken from the day-1 event.
            template.RecentEventJudges = _courtCaseService.CaseEvents(caseId).Where(x=>x.CaseStartDateTime >= DateTime.Now.AddDays(-7) && x.CaseStartDateTime <= DateTime.Now.Date.AddDays(1)).OrderByDescending(x=>x.CaseStartDateTime).GroupBy(x =>x.JudgeID).Select(x=> new AssignParty
            {
                DisplayName = x.First().JudgeDisplayName,
                PartyId = x.First().JudgeID
            }).ToList();
            return PartialView("GenerateDocumentFromTemplate", template);
        }

        /// <summary>
        /// Fills the template from the current user's e-filing rather than a case; no version is
        /// created, so the audits are empty.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public PartialViewResult GetDocumentTemplateInfoWithEFile(int templateId)
        {
            cEfile ef = null;
            try
            {
                ef = (cEfile)BenchmarkWeb.Application.DataAccess.GetEfileService().SubmitFiling(Application.WebUser.eFiling, true);
                var template = _service.GetDocumentTemplate(templateId, false);
                template.FieldAndValues = _service.GetFieldAndValuesForDocumentTemplateEfile(template, template.FieldList, ef);
                if (template.FieldAndValues == null)
                {
                    template.FieldAndValues = new DocumentTemplateInformation();
                    template.FieldAndValues.Lists = new List<DocumentTemplateList>();
                    template.FieldAndValues.SingleValues = new List<DocumentTemplateFieldAndValue>();
                }
                template.CaseId = Application.WebUser.eFiling.CaseId;
                _service.LoadPrompts(template, Application.WebUser.eFiling.CaseId);
                template.ShowPrompts = true;
                template.EFile = true;
                template.Audits = new Audits();
                return PartialView("GenerateDocumentFromTemplate", template);
            }
            finally
            {
                // ef stays null if SubmitFiling throws, so disposal runs only for a filing that
                // was actually obtained, even when a later step fails.
                if (ef != null)
                {
                    ef.GlobalClass.Dispose();
                }
            }
        }

        /// <summary>
        /// Stores the chosen case event id on the version.
        /// </summary>
        public void SaveDocumentTemplateVersionCaseEventInfo(int templateId, string caseEventId)
        {
            _service.UpdateDocumentTemplateVersionCaseEventInfo(templateId, caseEventId);
        }

        public ActionResult LoadDocumentTemplateItems(string folder, int courtTypeId)
        {
            return PartialView("DocumentTemplateItem", _service.GetDocumentTemplatesByFolderCourtType(folder, courtTypeId));
        }

        /// <summary>
        /// Int32.TryParse leaves 0 when filter is not a number, so non-numeric input falls into
        /// starts-with mode; only -1 returns a JsonResult with no data.
        /// </summary>
        public JsonResult DocketCodes(string search, string filter = "-1")
        {
            int iFilter = -1;
            Int32.TryParse(filter, out iFilter);
            if (iFilter == -1)
            {
                return new JsonResult { JsonRequestBehavior = JsonRequestBehavior.AllowGet };
            }
            return GetDocketCodes(search, iFilter, (x) => new SearchDatum { value = x.Code + (string.IsNullOrWhiteSpace(x.DocketText) ? "" : " - " + x.DocketText), name = x.DocketCodeId.ToString(), tokens = new[] { x.DocketText, x.Code } });
        }

        /// <summary>
        /// Unlike DocketCodes, filter -1 here reaches id lookup mode, and results are shaped as id
        /// and text pairs.
        /// </summary>
        public JsonResult DocketCodesEdit(string search, int filter)
        {
            return GetDocketCodes(search, filter, (x) => new SearchSelect { id = x.DocketCodeId.ToString(), text = x.Code + (string.IsNullOrWhiteSpace(x.DocketText) ? "" : " - " + x.DocketText) });
        }

        /// <summary>
        /// Searches the in-memory docket code list; filter 1 matches anywhere, 0 matches
        /// starts-with, -1 matches the id given in search.
        /// </summary>
        JsonResult GetDocketCodes(string search, int filter, Func<DocketCode, object> builder)
        {
            Func<DocketCode, bool> include = null;
            if (filter == 1) // anywhere in the string
            {
                // Matches culture-aware and case-insensitive against the display text; code MOT
                // with text Motion becomes "MOT - Motion", so a search of "t - m" matches it.
                include = x => CultureInfo.CurrentCulture.CompareInfo.IndexOf(x.Code + (string.IsNullOrWhiteSpace(x.DocketText) ? "" : " - " + x.DocketText), search, CompareOptions.IgnoreCase) > -1;
            }
            else if (filter == 0) // starts with
            {
                // A code counts if its code, its docket text or the combined display text begins
                // with the search.
                include = x => x.Code.StartsWith(search, StringComparison.CurrentCultureIgnoreCase) || (x.DocketText != null && x.DocketText.StartsWith(search, StringComparison.CurrentCultureIgnoreCase)) ||
                                                        (x.Code + (string.IsNullOrWhiteSpace(x.DocketText) ? "" : " - " + x.DocketText)).StartsWith(search, StringComparison.CurrentCultureIgnoreCase);
            }
            else if (filter == -1)
            {
                // A search that is not a number leaves id at 0.
                int id = 0;
                Int32.TryParse(search, out id);
                include = x => x.DocketCodeId == id;
            }
            // At most ten matches are returned, in list order.
            return Json(Application.Current.DocketCodes.Where(x => include(x)).Take(10).Select(x => builder(x)), JsonRequestBehavior.AllowGet);
        }

        public void DeleteDocumentTemplate(int templateId)
        {
            _service.DeleteDocumentTemplate(templateId);
        }

        public ActionResult EditDocumentTemplate(int templateId)
        {
            // Loads the master template without the flag value that generation passes as true.
            var f = _service.GetDocumentTemplate(templateId, false);
            return View(f);
        }

        public int AddDocumentTemplate(string title, string description, string folder, string courtTypes, string parties, bool promptForCaseEvent)
        {
            // A null folder becomes an empty string, and surrounding spaces are trimmed.
            return _service.AddDocumentTemplate(title, description, (folder ?? "").Trim(), courtTypes, parties, promptForCaseEvent);
        }

        public void SaveDocumentTemplate(int templateId, string title, string description, string folder, string courtTypes, string parties, string prompts, int docketCodeId,
                                                                                                    bool promptForCaseEvent, int actionID, int documentTemplateType, int documentWorkQueue, string subfolder = "")
        {
            _service.UpdateDocumentTemplate(templateId, title, description, null, null, null, (folder ?? "").Trim(), courtTypes, parties, prompts, docketCodeId, promptForCaseEvent, actionID, 
                                                                                                    documentTemplateType, documentWorkQueue, subfolder);

            // Both per-user folder lists are set to null after the update, since the folder or
            // subfolder may have changed.
            Application.WebUser.DocumentTemplateFolders = null;
            Application.WebUser.DocumentTemplateSubFolders = null;
        }

        /// <summary>
        /// Returns the id given by the service; with isVersion false a new version is made from the
        /// master, whose file content is passed along.
        /// </summary>
        public int SaveDocumentTemplateVersion(int templateId, bool isVersion, int caseId, string caseNumber, string title, string description, string fieldValues)
        {
            byte[] content = null;
            // New versions start as word; existing versions keep their stored type and pass null
            // content.
            string type = "word";
            DocumentTemplate template = null;
            if (!isVersion)
            {
                template = _service.GetDocumentTemplate(templateId, true);
                content = template.FileContent;
            }
            else
            {
                template = _service.GetDocumentTemplateVersion(templateId);
                type = template.DocumentType;
            }
            // Entries marked Hidden come from the stored values (the version's FieldValues, else
            // the master's FieldList) rather than the request, and are appended without merging by
            // key.
            var userValues = BaseItem<DocumentTemplateInformation>.FromJson(fieldValues);
            var systemValues = BaseItem<DocumentTemplateInformation>.FromJson(template.FieldValues ?? template.FieldList);
            userValues.Lists.AddRange(systemValues.Lists.Where(x => x.Hidden).ToList());
            userValues.SingleValues.AddRange(systemValues.SingleValues.Where(x => x.Hidden).ToList());
            fieldValues = userValues.ToJson();

            return _service.UpdateDocumentTemplateVersion(templateId, caseId, caseNumber, title, description, content, isNew: !isVersion, values: fieldValues, docType: type);
        }

        /// <summary>
        /// Builds a signed PDF from the submitted values and records it; returns 0 without signing
        /// when the version is already signed.
        /// </summary>
        public int SignDocumentTemplateVersion(int templateId, bool isVersion, int caseId, string caseNumber, string title, string description, string fieldValues, 
                                                    string docketText, double? height = null, double? width = null, double? x = null, double? y = null, int? pageNum = null, int qsh = 0, int partyId = 0, string digest = null)
        {
            // The digest check is skipped only when partyId is 0, or when digest is "-skipdigest-"
            // and the party is the current user or appears in the user's DocumentTemplateAccess
            // list; otherwise a failed check throws.
            if (partyId > 0 && (digest != "-skipdigest-" || (partyId != Application.Current.User.PartyId && !Application.WebUser.DocumentTemplateAccess.Any(a => a.PartyId == partyId))) && Helpers.Helpers.IsQueryStringParamsTampered(null, partyId.ToString(), digest))
            {
                throw new ArgumentException("No access");
            }
            byte[] content = null;
            // Master templates render as PDF; versions use their stored document type.
            DocumentType type = DocumentType.PDF;
            DocumentTemplate template = null;
            if (!isVersion)
            {
                template = _service.GetDocumentTemplate(templateId, true);
                content = template.FileContent;
            }
            else
            {
                template = _service.GetDocumentTemplateVersion(templateId, true);
                // The version itself does not carry ActionID, so it is copied from its master.
                var fullTemplate = _service.GetDocumentTemplate(template.DocumentTemplateId, false); // have to load actionId from master template
                template.ActionID = fullTemplate.ActionID;
                content = template.FileContent;
                type = template.DocumentTypeEnum;
                // A positive qsh from the request wins; otherwise the version's stored
                // QuerySaveHeaderID is used.
                if(qsh <= 0)
                {
                    qsh = template.QuerySaveHeaderID;
                }
                if (template.IsSigned)
                {
                    return 0;
                }
            }
            // The first single value flagged UseDocketCode with a non-empty Key supplies the
            // docket code id; Convert.ToInt32 throws if that Key is not numeric.
            var sv = BaseItem<DocumentTemplateInformation>.FromJson(fieldValues).SingleValues.FirstOrDefault(z => z.UseDocketCode && !string.IsNullOrWhiteSpace(z.Key));
            // A signature block is built only when all five of height, width, x, y and pageNum are
            // given; otherwise it is null.
            SignatureBlockSizeAndLocation signatureBlock = height.HasValue && width.HasValue && x.HasValue && y.HasValue && pageNum.HasValue ?
                                                                                    new SignatureBlockSizeAndLocation { Y = y.Value, X = x.Value, Width = width.Value, Height = height.Value, PageNumber = pageNum.Value } : null;
            if (sv != null)
            {
                template.DocketCodeId = Convert.ToInt32(sv.Key);
                // Clearing the text forces the next block to take it from the chosen docket code.
                docketText = null;
            }
            if (template != null && template.DocketCodeId > 0)
            {
                // Request text is kept only when it is non-empty and the user holds the update
                // access; otherwise the code's own text replaces it if the code is found and has
                // text.
                if (string.IsNullOrEmpty(docketText) || !BenchmarkWeb.Application.Current.User.CanAccess("WebDocumentTemplateUpdateDocketCodeAccess"))
                {
                    var dc = Application.Current.DocketCodes.FirstOrDefault(z => z.DocketCodeId == template.DocketCodeId);
                    docketText = dc != null && !string.IsNullOrEmpty(dc.DocketText) ? dc.DocketText : docketText;
                }
            }
            else // remove docket text so min case event will not be created
            {
                // Users holding the update access keep the request's docket text even without a
                // docket code.
                if (!BenchmarkWeb.Application.Current.User.CanAccess("WebDocumentTemplateUpdateDocketCodeAccess"))
                {
                    docketText = null;
                }
            }
            
            // The PDF is rendered for partyId, or for the current user when partyId is 0, with
            // signing on and highlighting off.
            var pdf = _documentTemplateHelperService.GetPDFFromTemplate(template, partyId == 0 ? Application.Current.User.PartyId : partyId, content, fieldValues, highlight: false, sign: true, sizeLoc: signatureBlock, docType: type, casenumber: caseNumber);

            return _service.SignDocumentTemplateVersion(template, docketText, caseId, caseNumber, title, description, fieldValues, isNew: !isVersion, qsh: qsh, fileContent: pdf, partyId: partyId);
        }

        /// <summary>
        /// Always checks the party digest, then saves the version and queues the id that the save
        /// returned.
        /// </summary>
        public int SendDocumentTemplateVersionToQueue(int templateId, bool isVersion, int caseId, string caseNumber, string title, string description, string fieldValues, int partyId, string digest)
        {
            if (Helpers.Helpers.IsQueryStringParamsTampered(null, partyId.ToString(), digest))
            {
                throw new ArgumentException("No access");
            }
            var docId = SaveDocumentTemplateVersion(templateId, isVersion, caseId, caseNumber, title, description, fieldValues);

            // The saved id is used rather than templateId, since saving a master template creates
            // a new version with its own id.
            _service.InjectDocumentTemplateVersionIntoWorkQueue(docId, title, caseId, partyId);

            return docId;
        }

        public ActionResult Index()
        {
            // Index and Generation load the same template list and differ only in their views.
            return View(_service.GetDocumentTemplates());
        }
        public ActionResult Generation()
        {
            return View(_service.GetDocumentTemplates());
        }
        public ActionResult GenerateDocumentTemplate(int templateId, int caseId = 0)
        {
            // With a case, the view gets only the two ids; the template itself is not loaded here.
            if (caseId > 0)
            {
                return View("GenerationItemWithCase", new DocumentTemplate { DocumentTemplateId = templateId, CaseId = caseId });
            }
            return View("GenerationItem", _service.GetDocumentTemplate(templateId, false));
        }

        public ActionResult Fields()
        {
            return View();
        }

        public void AddUpdateDocumentTemplateField(int fieldId, string fieldName, string fieldType, bool prompt, string columns, string comboList, bool useAsDocketCode, bool updateCase)
        {
            // Columns are stored only for prompted fields; a non-prompted field gets an empty
            // string.
            _service.AddUpdateDocumentTemplateField(fieldId, fieldName, fieldType, prompt, prompt? columns : string.Empty, comboList, useAsDocketCode, updateCase);
        }

        public void DeleteDocumentTemplateField(int fieldId)
        {
            _service.DeleteDocumentTemplateField(fieldId);
        }

        public ActionResult Prompts()
        {
            return View();
        }

        /// <summary>
        /// Accepts only POST requests, as does the delete action below.
        /// </summary>
        [AcceptVerbs(HttpVerbs.Post)]
        public void AddUpdateDocumentTemplatePrompt(int promptid, string promptname, string prompttype, string description, string promptcolumns, int selectiontype, string optionalselection)
        {
            _service.AddUpdateDocumentTemplatePrompt(promptid, promptname, prompttype, description, promptcolumns, selectiontype, optionalselection);
        }

        [AcceptVerbs(HttpVerbs.Post)]
        public void DeleteDocumentTemplatePrompt(int promptid)
        {
            _service.DeleteDocumentTemplatePrompt(promptid);
        }

        public ActionResult GetDocumentListPrompt(int caseId, int templateFieldId, string field, string existingIds)
        {
            // existingIds is passed to the service along with the case, field id and field name.
            return PartialView("DocumentListPrompt", _service.GetDocumentListPromptInfo(caseId, templateFieldId, field, existingIds));
        }

        public ActionResult GetDocumentTemplateListForSelectedItems(int caseId, string field, int templateId, string selectedIds)
        {
            // Renders the list of items for the ids selected in the document list prompt.
            return PartialView("DocumentTemplateListItem", _service.GetDocumentTemplateListForSelectedItems(caseId, field, templateId, selectedIds));
        }
    }
}

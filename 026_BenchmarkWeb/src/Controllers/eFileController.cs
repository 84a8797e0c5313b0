/*
 * Runs a multi-page court e-filing wizard around one filing object per user, WebUser.eFiling,
 * which nearly every action reads, changes and assigns back. A filing is started from scratch,
 * from an existing case, from an application group or from an imported spreadsheet, and is then
 * filled with parties, phones, addresses, parcel and foreclosure data, documents, page counts and
 * fees before being validated and submitted through the injected EFile service. Page-rendering
 * actions call SetPreviousAndNextPage, which records the current page and works out the next and
 * previous pages, skipping pages the court type's presentation or the settings turn off. Many
 * actions address Parties, Documents, Phones, Addresses or ReRecordings by positions sent from the
 * client, so those positions must match the lists in the stored filing. Most actions dereference
 * WebUser.eFiling without a null check and expect a filing to be in progress.
 */
using Benchmark.Core;
using Benchmark.Core.Entities;
using Benchmark.Core.Enums;
using Benchmark.Core.Model;
using Benchmark.Core.Model.eFile;
using BenchmarkWeb.Application;
using BenchmarkWeb.Security;
using ExcelToLinq;
using Newtonsoft.Json;
using Newtonsoft.JsonResult;
using FENRIZA.Court.Business;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Net.Mime;
using System.Web;
using System.Web.Mvc;
using System.Web.WebPages;
using JsonResult = System.Web.Mvc.JsonResult;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Every action needs an authorized user, and all of them share the same per-user filing state
    /// through WebUser.eFiling rather than through controller fields.
    /// </summary>
    [GlobalAuthorize]
    public class eFileController : Controller
    {
        /// <summary>
        /// Business service that does the real filing work; most actions simply hand it the current
        /// WebUser.eFiling.
        /// </summary>
        private readonly Benchmark.Business.EFile _service;
        private readonly Benchmark.Business.Settings _settings;
        private readonly Benchmark.Business.DocumentTemplateInfo _documentTemplateInfo;
        private readonly Benchmark.Business.DocumentTemplateHelper _documentTemplateHelper;

        /// <summary>
        /// Only stores the supplied business services; no filing state is touched at construction.
        /// </summary>
        public eFileController(Benchmark.Business.EFile eFileService, Benchmark.Business.Settings settings, Benchmark.Business.DocumentTemplateInfo documentTemplateInfo,
            Benchmark.Business.DocumentTemplateHelper documentTemplateHelper)
        {
            this._service = eFileService;
            this._settings = settings;
            this._documentTemplateInfo = documentTemplateInfo;
            this._documentTemplateHelper = documentTemplateHelper;
        }
        // GET: /eFile/CancelFiling
        [HttpGet]
        public void CancelFiling()
        {
            // The service gets the filing before the reference is cleared, because once
            // WebUser.eFiling is null there is nothing left to cancel.
            _service.CancelFiling(WebUser.eFiling);
            WebUser.eFiling = null;
        }
        public JsonResult CasePartyTypes()
        {
            // The service receives the filing by reference, but the response serializes
            // WebUser.eFiling as stored, so it reflects changes the service makes to that object
            // in place.
            var vm = WebUser.eFiling;
            _service.CasePartyTypes(ref vm);
            return Json(WebUser.eFiling, JsonRequestBehavior.AllowGet);
        }
        [HttpGet]
        public JsonResult CaseTypes(int courtTypeId)
        {
            var vm = WebUser.eFiling;
            // Case types are filtered by the chosen court type and the filing's CrossRefNumber; vm
            // is dereferenced, so a filing must already exist.
            return Json(_service.GetCaseTypes(courtTypeId, vm.CrossRefNumber), "json", JsonRequestBehavior.AllowGet);
        }
        [HttpPost]
        public void ClearFiling()
        {
            // Drops the filing without calling the service, unlike CancelFiling.
            WebUser.eFiling = null;
        }
        // GET: /eFile/CourtTypes
        [HttpGet]
        public JsonResult CourtTypes()
        {
            var vm = WebUser.eFiling;
            return Json(_service.GetCourtTypes(vm.CrossRefNumber), "json", JsonRequestBehavior.AllowGet);
        }
        [HttpGet]
        public string CreateCase()
        {
            // Returns the amount due as plain text once the service has created the case, so the
            // client can display the fee.
            _service.CreateCase(WebUser.eFiling);
            return WebUser.eFiling.AmountDue.ToString();
        }
        public void DeleteDocument(int index)
        {
            // index is the document's position in the filing's Documents list.
            _service.DeleteDocument(WebUser.eFiling, index);
        }
        // POST: /eFile/DeleteParty?index=0
        [HttpPost]
        public void DeleteParty(int index)
        {
            // index is the party's position in the filing's Parties list.
            _service.DeleteParty(WebUser.eFiling, index);
        }

        // POST: /eFile/SaveDocumentTemplateVersionPrompts
        [HttpPost]
        public void SaveDocumentTemplateVersionPrompts(string promptInfo)
        {
            // The raw prompt string is stored as is; SaveDocumentTemplate later copies it into the
            // template's PromptSelection.
            var vm = WebUser.eFiling;
            vm.TemplateSelection = promptInfo;
            WebUser.eFiling = vm;
        }

        #region Applications Methods

        [HttpGet]
        [ApplicationsAuthorize]
        public ActionResult Applications(int? courtTypeID, int? caseTypeID, bool createNew = false)
        {
            // Three cases: a filing exists and createNew is false, so it is shown again; createNew
            // is true but no application group matches, so the existing filing is also shown;
            // otherwise a new application filing is built, its templates are loaded and the
            // request redirects to this action without createNew. Example:
            // Applications?courtTypeID=3&createNew=true with a matching group creates the filing,
            // then redirects to Applications?courtTypeID=3, which renders the view. On the
            // creation path courtTypeID must have a value, since .Value throws
            // InvalidOperationException otherwise.
            CourtTypeApplicationGroup group = Application.Current.CourtTypeApplications.Find(courtTypeID, caseTypeID);
            if (WebUser.eFiling != null)
            {
                if (!createNew)
                {
                    SetPreviousAndNextPage(WebUser.eFiling.PageOrder.Applications);
                    return View(WebUser.eFiling);
                }
                group = Application.Current.CourtTypeApplications.Find(courtTypeID, caseTypeID);
                if (group == null)
                {
                    SetPreviousAndNextPage(WebUser.eFiling.PageOrder.Applications);
                    return View(WebUser.eFiling);
                }
            }
            // The current filing is discarded before the service is asked for a new one; the lines
            // after this read WebUser.eFiling directly, so they rely on the service having stored
            // the new filing.
            WebUser.eFiling = null;
            _service.NewFile(WebUser.eFiling, courtTypeID.Value, caseTypeID.GetValueOrDefault(), true);

            // Get and store templates
            LoadApplicationTemplate(group);
            // Set next/previous
            SetPreviousAndNextPage(WebUser.eFiling.PageOrder.Applications);

            // Redirecting drops createNew, so the next request takes the first branch and renders
            // the freshly built filing.
            return RedirectToAction("Applications", new { courtTypeID, caseTypeID });
        }

        /// <summary>
        /// Puts application templates on the filing, using the application-wide list
        /// CourtTypeApplicationsTemplates as a cache. On a cache miss the service loads the
        /// template, it is appended and the list is assigned back. The templates, the document
        /// template id and docket text, and the application fields are then set on the filing. If
        /// the filing already carries templates, nothing is reloaded or refilled.
        /// </summary>
        private void LoadApplicationTemplate(CourtTypeApplicationGroup group)
        {
            //If we've already found the templates just return
            if (WebUser.eFiling.ApplicationTemplates != null)
                return;

            // The cache entry is matched on CourtTypeID alone, so every case type of a court
            // shares one cached entry.
            var applicationTemplate = Application.Current.CourtTypeApplicationsTemplates.Find(template => template.CourtTypeID == group.CourtTypeID);

            if (applicationTemplate == null)
            {
                applicationTemplate = _service.LoadApplicationTemplate(group);
                var applicationTemplates = Application.Current.CourtTypeApplicationsTemplates;
                applicationTemplates.Add(applicationTemplate);
                Application.Current.CourtTypeApplicationsTemplates = applicationTemplates;
            }

            WebUser.eFiling.ApplicationTemplates = applicationTemplate.Templates;
            FillDocumentTemplateInformation(applicationTemplate);
            _service.FillApplicationFields(WebUser.eFiling, group.Templates);
        }

        /// <summary>
        /// Copies the template's document id to the filing and, when its DocketCodeId is positive,
        /// the matching docket text; if no docket code matches, the ?. leaves the text null.
        /// </summary>
        private static void FillDocumentTemplateInformation(CourtTypeApplicationTemplate temp)
        {
            if (temp.DocumentTemplate != null)
            {
                WebUser.eFiling.DocumentTemplateId = temp.DocumentTemplate.Id;
                if (temp.DocumentTemplate.DocketCodeId > 0)
                    WebUser.eFiling.DocumentTemplateDocketText = Application.Current.DocketCodes.FirstOrDefault(dc => dc.DocketCodeId == temp.DocumentTemplate.DocketCodeId)?.DocketText;
            }
        }

        [ValidateAntiForgeryToken]
        [ApplicationsAuthorize]
        [HttpPost]
        public JsonResult SaveApplication(List<List<ApplicationTemplateItem>> templates)
        {
            // The posted templates replace those on the filing before validation. Item1 is the
            // message and Item2 the flag; the message is kept only when Item2 is true, and Summary
            // redirects back to Applications while it is non-empty. Example: ("Address not found",
            // true) stores the message, so the user is sent back to confirm. ApplicationValidated
            // is set to true whatever the outcome.
            var efile = WebUser.eFiling;
            efile.ApplicationTemplates = templates;
            var result = _service.ValidateApplication(templates, efile, Application.Current.CourtTypeApplications.Find(efile.CourtType, efile.CaseType));
            efile.ApplicationValidated = true;
            efile.ApplicationValidationMessage = result.Item2 ? result.Item1 : null;
            WebUser.eFiling = efile;
            return Json(new { applicationError = result.Item1, bValidated = result.Item2, update = true });
        }

        [ValidateAntiForgeryToken]
        public void ConfirmApplication(bool confirmed)
        {
            // Confirming marks the address as accepted; declining throws the whole filing away, so
            // the user has to start again.
            if (confirmed)
            {
                var efile = WebUser.eFiling;
                efile.ConfirmedAddress = true;
                WebUser.eFiling = efile;
            }
            else
            {
                WebUser.eFiling = null;
            }
        }

        #endregion

        /// <summary>
        /// Builds a PDF from a document template and attaches it to the filing. The template is
        /// loaded with its content and given the case id, the e-file flag and the stored prompt
        /// selection; the PDF bytes are rendered from the field values; the filing is submitted
        /// through the data-access e-file service and that result is updated from the same values.
        /// The PDF is then added as a document named description + ".pdf", tagged with the template
        /// id, and any posted page counts are applied.
        /// </summary>
        public void SaveDocumentTemplate(int templateId, int docketCodeId, int index, string description, string fieldValues, eFileDocuments pages)
        {
            //Create file from information in field values
            var documentTemplate = Application.DataAccess.GetDocumentTemplateService().GetDocumentTemplate(templateId, true);
            documentTemplate.CaseId = WebUser.eFiling.CaseId;
            documentTemplate.EFile = true;
            documentTemplate.PromptSelection = WebUser.eFiling.TemplateSelection;

            var bytes = Application.DataAccess.GetDocumentTemplateHelperService().GetPDFFromTemplate(documentTemplate, Application.Current.User.PartyId, documentTemplate.FileContent, fieldValues);
            //Actually eFile it
            var eFileDoc = (cEfile)Application.DataAccess.GetEfileService().SubmitFiling(WebUser.eFiling, true);
            //Create from values will need to update efile after every document creation
            Application.DataAccess.GetDocumentTemplateService().UpdateEfileFromValuesForDocumentTemplate(eFileDoc, documentTemplate, fieldValues);
            var efile = WebUser.eFiling;
            //Add document
            var doc = (DocketCode)_service.AddDocument(efile, bytes, bytes.Length, "application/pdf", description + ".pdf", docketCodeId, description, index);
            // AddDocument's result is cast to DocketCode so the template id can be recorded on the
            // added entry.
            doc.DocumentTemplateID = templateId;
            // Each page count is written to Documents at its Index, so every posted Index must
            // already exist in the list.
            if (pages != null)
            {
                foreach (var p in pages)
                {
                    efile.Documents[p.Index].PageCount = p.PageCount;
                }
            }

            WebUser.eFiling = efile;
        }

        // POST: /eFile/DocketCodes
        [HttpPost]
        public JsonResult DocketCodes()
        {
            // Docket codes are loaded from the court and case type only for a new filing (CaseId
            // 0); an existing case returns whatever Documents the filing already holds. Exhibit
            // documents are excluded from the result either way.
            var vm = WebUser.eFiling;
            if (vm.CaseId == 0)
                _service.GetDocketCodes(vm.CourtType, vm.CaseType, vm);
            return Json(vm.Documents.Where(x => x.Type != (int)eFileDocumentType.ExhibitDocument), JsonRequestBehavior.AllowGet);
        }
        // GET: /eFile/DocumentTypes
        [HttpGet]
        public JsonResult DocumentTypes()
        {
            // Document types depend on the court type, case type and cross reference number of the
            // current filing.
            var vm = WebUser.eFiling;
            return Json(_service.DocumentTypes(WebUser.eFiling.CourtType, WebUser.eFiling.CaseType, vm.CrossRefNumber), "json", JsonRequestBehavior.AllowGet);
        }
        /// <summary>
        /// Each fee count is recorded under its fee id only when both the id and a count above zero
        /// are supplied. Example: numDefId=12, numDef=3 sets CourtTypeFees[12] to 3; a later call
        /// with numDef=0 leaves the entry at 3 rather than clearing it.
        /// </summary>
        public void UpdateCourtTypeFees(int? numDefId = null, int? numSummonsId = null, int? numPagesId = null, int? numDef = null,
            int? numSummons = null, int? numPages = null)
        {
            // Inserts the id when it is absent and overwrites it otherwise, so repeated calls
            // update the stored count rather than adding a second entry.
            Action<int, int> add = (id, amount) =>
            {
                if (!WebUser.eFiling.CourtTypeFees.Contains(id))
                    WebUser.eFiling.CourtTypeFees.Add(id, amount > 0 ? amount : 0);
                else
                    WebUser.eFiling.CourtTypeFees[id] = amount > 0 ? amount : 0;
            };

            if (numDefId != null && numDef != null && numDef > 0)
                add.Invoke(numDefId.GetValueOrDefault(), numDef.GetValueOrDefault());

            if (numSummonsId != null && numSummons != null && numSummons > 0)
                add.Invoke(numSummonsId.GetValueOrDefault(), numSummons.GetValueOrDefault());

            if (numPagesId != null && numPages != null && numPages > 0)
                add.Invoke(numPagesId.GetValueOrDefault(), numPages.GetValueOrDefault());
        }
        // GET: /eFile/eFileDocuments
        public ActionResult eFileDocuments()
        {
            // Records the documents page as current before the view is rendered, so the wizard's
            // next and previous links are up to date.
            SetPreviousAndNextPage(WebUser.eFiling.PageOrder.Documents);
            var efile = WebUser.eFiling;

            return View("eFileDocuments", WebUser.eFiling);
        }
        // GET: /eFile/ExistingCase
        public ActionResult ExistingCase(int id = 0)
        {
            // The case is reloaded only when there is no filing yet, or when a positive id names a
            // different case than the one loaded. Example: with CaseId 5 loaded, id=7 reloads and
            // id=0 keeps case 5. The two ref strings are filled by the service but not used
            // afterwards.
            string firstCasePartyType = string.Empty;
            string otherwise = string.Empty;
            if (WebUser.eFiling == null || (WebUser.eFiling.CaseId != id && id > 0))
            {
                WebUser.eFiling = new eFile();
                _service.ExistingFile(WebUser.eFiling, id, ref firstCasePartyType, ref otherwise);
            }

            SetPreviousAndNextPage(WebUser.eFiling.PageOrder.ExistingCase);
            return View(WebUser.eFiling);
        }
        // GET: /eFile/File
        [HttpGet]
        public JsonResult File()
        {
            // Returns the whole current filing as JSON for client-side scripts.
            return Json(WebUser.eFiling, "json", JsonRequestBehavior.AllowGet);
        }

        // POST: /eFile/GetParty?index=0
        public JsonResult GetParty(int index)
        {
            // An index of -1 adds a new party and returns it at the position the service reports.
            // For an existing party, ShowOnBehalf is true only when no party of a different party
            // type is marked OnBehalfOf. Example: if a plaintiff is flagged OnBehalfOf, a
            // defendant gets ShowOnBehalf false, while another plaintiff keeps it true.
            if (index == -1)
            {
                var vm = WebUser.eFiling;
                index = _service.AddParty(vm);
            }
            else
            {
                var parties = WebUser.eFiling.Parties;
                var party = WebUser.eFiling.Parties[index];
                // If this is an onbehalf party then we want to remove the onbehalf property for anyone who is the same type
                party.ShowOnBehalf = !parties.Any(x => x.OnBehalfOf && party.CasePartyType.CasePartyTypeId != x.CasePartyType.CasePartyTypeId);
            }
            return Json(WebUser.eFiling.Parties[index], "json", JsonRequestBehavior.AllowGet);
        }
        // POST: /eFile/PartyAddress?index=0
        public ActionResult PartyAddress(int index)
        {
            // Renders the address partial for the party at index; AddPartyAddress and
            // DeletePartyAddress return through here.
            return View("PartyAddress", WebUser.eFiling.Parties[index]);
        }
        // POST: /eFile/PartyPhone?index=0
        public ActionResult PartyPhone(int index)
        {
            // Renders the phone partial for the party at index; the phone add and delete actions
            // return through here.
            return View("PartyPhone", WebUser.eFiling.Parties[index]);
        }
        [HttpPost]
        public ActionResult AddPartyPhone(eFilePartyModel model)
        {
            // The party comes from the first posted phone, so at least one phone must be posted,
            // because First() throws on an empty list. All posted numbers are saved before a blank
            // phone is appended, so edits typed into the form are kept when the partial is
            // re-rendered.
            var partyIndex = model.phones.First().partyindex;
            var eFile = WebUser.eFiling;
            foreach (var phone in model.phones)
            {
                UpdatePartyPhoneInternal(phone, eFile);
            }
            eFile.Parties[partyIndex].Phones.Add(new eFilePartyPhone());
            WebUser.eFiling = eFile;
            return PartyPhone(partyIndex);
        }
        [HttpPost]
        public ActionResult DeletePartyPhone(eFilePartyModel model)
        {
            // Nothing changes unless deleteIndex is non-negative and phones were posted. The
            // posted edits are saved before RemoveAt, so their indices refer to positions before
            // the removal.
            var partyindex = -1;
            if (model.deleteIndex >= 0 && model.phones != null && model.phones.Count > 0)
            {
                partyindex = model.phones.FirstOrDefault().partyindex;
                var eFile = WebUser.eFiling;
                foreach (var phone in model.phones)
                {
                    UpdatePartyPhoneInternal(phone, eFile);
                }
                eFile.Parties[partyindex].Phones.RemoveAt(model.deleteIndex);
                WebUser.eFiling = eFile;
            }
            return PartyPhone(partyindex);
        }
        [HttpPost]
        public ActionResult AddPartyAddress(eFilePartyModel model)
        {
            // Works like AddPartyAddress's phone counterpart: posted addresses are saved first,
            // then a blank address is appended for the party named by the first posted row.
            var partyIndex = model.addresses.First().partyindex;
            var eFile = WebUser.eFiling;
            foreach (var address in model.addresses)
            {
                UpdatePartyAddressInternal(address, eFile);
            }
            eFile.Parties[partyIndex].Addresses.Add(new eFilePartyAddress());
            WebUser.eFiling = eFile;
            return PartyAddress(partyIndex);
        }
        [HttpPost]
        public ActionResult DeletePartyAddress(eFilePartyModel model)
        {
            // The posted address edits are applied before the row at deleteIndex is removed, so
            // the indices in the model match the list as it was before the removal.
            var partyindex = -1;
            if (model.deleteIndex >= 0 && model.addresses != null && model.addresses.Count > 0)
            {
                partyindex = model.addresses.FirstOrDefault().partyindex;
                var eFile = WebUser.eFiling;
                foreach (var address in model.addresses)
                {
                    UpdatePartyAddressInternal(address, eFile);
                }
                eFile.Parties[partyindex].Addresses.RemoveAt(model.deleteIndex);
                WebUser.eFiling = eFile;
            }
            return PartyAddress(partyindex);
        }

        /// <summary>
        /// Writes only the phone number, located by the model's party index and phone index.
        /// </summary>
        private void UpdatePartyPhoneInternal(eFilePartyPhoneModel phoneModel, eFile efile)
        {
            efile.Parties[phoneModel.partyindex].Phones[phoneModel.index].PhoneNumber = phoneModel.phoneNumber;
        }

        /// <summary>
        /// Overwrites all five address fields of the addressed entry, including with nulls when the
        /// posted fields are empty.
        /// </summary>
        private void UpdatePartyAddressInternal(eFilePartyAddressModel addressModel, eFile efile)
        {
            var address = efile.Parties[addressModel.partyindex].Addresses[addressModel.index];
            address.Address = addressModel.address;
            address.Address2 = addressModel.address2;
            address.City = addressModel.city;
            address.State = addressModel.state;
            address.Zip = addressModel.zip;
        }

        [HttpPost]
        public ActionResult UpdatePartyAddress(eFilePartyAddressModel addressModel)
        {
            // Saves a single address and returns the refreshed address partial for its party.
            var eFile = WebUser.eFiling;
            UpdatePartyAddressInternal(addressModel, eFile);
            WebUser.eFiling = eFile;
            return PartyAddress(addressModel.partyindex);
        }

        [HttpPost]
        public ActionResult AddParty()
        {
            // Renders the party editor for a party that has already been appended to the filing.
            return View("Party", NewParty());
        }
        /// <summary>
        /// The new party's index is the current count, which is its position once it is added.
        /// UpdateParties runs before the Add, so that pass does not see the new party.
        /// </summary>
        private static eFileParty NewParty()
        {
            var eFile = WebUser.eFiling;
            var party = new eFileParty(eFile.Parties.Count, true);
            eFile.Parties.UpdateParties();
            eFile.Parties.Add(party);
            WebUser.eFiling = eFile;
            return party;
        }
        [HttpPost]
        public ActionResult EditParty(int index)
        {
            return View("Party", WebUser.eFiling.Parties[index]);
        }
        [HttpPost]
        public void CancelParty(eFilePartyModel model)
        {
            // Removes the party at model.index when the index is non-negative; UpdateParties runs
            // either way, even when nothing was removed.
            var eFile = WebUser.eFiling;
            eFileParty party = null;
            if (model.index >= 0)
            {
                party = eFile.Parties[model.index];
            }

            if (party != null)
            {
                eFile.Parties.Remove(party);
            }
            eFile.Parties.UpdateParties();
            WebUser.eFiling = eFile;
        }

        // GET: /eFile/
        public ActionResult Index()
        {
            // Users without the eFileDocuments permission are sent to the home page instead.
            if (!Application.Current.User.eFileDocuments)
                return RedirectToAction("Index", "Home");
            return View();
        }

        public ActionResult GetMyFilings(DateTime fromDate, DateTime toDate)
        {
            // Lists the filings the service finds for the given date range.
            var filings = _service.eFilingsForPartyDateRange(fromDate, toDate);
            return View(filings);
        }

        public ActionResult MyFilings()
        {
            return View();
        }
        public ActionResult ResubmiteFile(int eFileId)
        {
            return View();
        }

        /// <summary>
        /// A new filing is started only when courtType is given, with a missing caseType passed as
        /// 0; without it the current filing continues. When WebNewEfileSkipParties is set, the page
        /// is still recorded, but the user goes straight to documents.
        /// </summary>
        public ActionResult NewFile(int? courtType, int? caseType)
        {
            if (courtType.HasValue)
                NewFile(courtType.GetValueOrDefault(), caseType.GetValueOrDefault());

            SetPreviousAndNextPage(WebUser.eFiling.PageOrder.NewFile);

            if (Application.Current.WebNewEfileSkipParties)
                return RedirectToAction("eFileDocuments");

            return View(WebUser.eFiling);
        }

        public void ImportNewFile()
        {
            // Starts a new filing from an uploaded spreadsheet and form values. Blank or literal
            // "null" courtType and caseType values become 0. The reader is XLSX when the file
            // extension contains "xlsx" and XLS otherwise. The rows are then imported into the new
            // filing and the wizard page is set.
            var file = Request.Files[0];
            var ct = string.IsNullOrWhiteSpace(Request.Form["courtType"]) || Request.Form["courtType"] == "null" ? 0 : Convert.ToInt32(Request.Form["courtType"]);
            var cat = string.IsNullOrWhiteSpace(Request.Form["caseType"]) || Request.Form["caseType"] == "null" ? 0 : Convert.ToInt32(Request.Form["caseType"]);
            NewFile(ct, cat);

            List<eFileImportExcel> rows = new List<eFileImportExcel>();
            using (file.InputStream)
            {
                ExcelToEntity reader = null;
                if (Path.GetExtension(file.FileName).Contains("xlsx"))
                {
                    reader = new ExcelToEntity(file.InputStream, ExcelType.XLSX);
                }
                else
                {
                    reader = new ExcelToEntity(file.InputStream, ExcelType.XLS);
                }
                rows = reader.Read<eFileImportExcel>(1, 1).ToList();
            }

            ImportExcelRows(rows);

            SetPreviousAndNextPage(WebUser.eFiling.PageOrder.NewFile);
        }

        private void ImportExcelRows(List<eFileImportExcel> rows)
        {
            // The first row supplies the parcel and foreclosure data, the attorney and both
            // beneficiaries; grantors are gathered from all rows. rows[0] means the sheet must
            // hold at least one data row. Unparseable dates become DateTime.MinValue and
            // unparseable amounts become 0.
            var firstRow = rows[0];
            Func<string, DateTime> parseDate = (d) =>
            {
                var date = DateTime.MinValue;
                DateTime.TryParse(d, out date);
                return date;
            };
            Func<string, decimal> parseDecimal = (d) =>
            {
                var amount = (decimal)0;
                decimal.TryParse(d, out amount);
                return amount;
            };

            // PropertyType is matched to a code by trimmed, case-insensitive description, giving
            // null if none matches. Portion is true for any value other than "ALL", including an
            // empty cell.
            ParcelPostInternal(new eFileParcelModel()
            {
                AttorneyFileNumber = firstRow.AttyFileNumber,
                County = firstRow.County,
                LegalDescription = firstRow.LegalDescription,
                OriginalNoteAmount = parseDecimal.Invoke(firstRow.OriginalPrincipalBal),
                UnpaidPrincipalBalance = parseDecimal.Invoke(firstRow.UnpaidPrincipalBal),
                InterestRate = parseDecimal.Invoke(firstRow.CurrentInterestRate),
                DateOfDeedOfTrust = parseDate.Invoke(firstRow.DateofDOT),
                ReceptionNumber = firstRow.DOTReceptionNumber,
                RecordingDate = parseDate.Invoke(firstRow.RecordingDateDOT),
                LoanType = firstRow.LoanType,
                BreachStatement = firstRow.BreachStatement,
                PropertyType = Application.Current.PropertyTypes.FirstOrDefault(x => string.Compare(x.Description?.Trim(), firstRow.PropertyType?.Trim(), true) == 0)?.Code,
                Portion = firstRow.AllorPortion?.Trim()?.ToUpper() != "ALL"
            }
            );

            // Re-recordings are added before the parties, using the same date parser.
            AddReRecordingsForImport(rows, parseDate);
            AddPartyForImport(firstRow.AttyFirstName, firstRow.AttyLastName, firstRow.AttyMiddleName, "FATT", firstRow, true);
            AddPartyForImport("", firstRow.CurrentBeneficiary, "", "CURBENEF", firstRow);
            AddPartyForImport("", firstRow.OriginalBeneficiary, "", "ORBENEF", firstRow);
            // firstGrantor becomes true only when AddPartyForImport reports that it reused an
            // existing GRANTOR party; after that every later name is added as a new COGRANTOR.
            // Distinct compares the trimmed name triples by value, so rows repeating grantor A
            // give one party. Rows with a blank last name are skipped.
            var firstGrantor = false;
            foreach (var grantor in rows.Select(x => new { first = x.GrantorFirstName?.Trim(), last = x.GrantorLastorBusinessName?.Trim(), middle = x.GrantorMiddleName?.Trim() })
                .Where(x => !string.IsNullOrWhiteSpace(x.last)).Distinct())
            {
                firstGrantor |= AddPartyForImport(grantor.first, grantor.last, grantor.middle, !firstGrantor ? "GRANTOR" : "COGRANTOR", firstRow, false, firstGrantor);
            }
        }

        private void AddReRecordingsForImport(List<eFileImportExcel> rows, Func<string, DateTime> parseDate)
        {
            // Keeps later rows whose recording date and reception number both differ from the
            // first row's, once each pair. Example: rows (D1,R1), (D2,R2), (D2,R2), (D3,R1) yield
            // only (D2,R2), because the last row shares R1. Index counts from 0 within this batch.
            var reRecordings = rows.Skip(1).Where(x => x.RecordingDateDOT?.Trim() != rows[0].RecordingDateDOT?.Trim()
                                                       && x.DOTReceptionNumber?.Trim() != rows[0].DOTReceptionNumber?.Trim())
                .Select(x => new { date = x.RecordingDateDOT?.Trim(), number = x.DOTReceptionNumber?.Trim() }).Distinct();
            var f = WebUser.eFiling;
            f.Foreclosure.ReRecordings.AddRange(
                reRecordings.Select((x,index) => new eFileReRecording()
                {
                    Index = index,
                    ReRecordingDate = parseDate.Invoke(x.date),
                    ReRecordingNumber = x.number
                })
            );
            WebUser.eFiling = f;
        }

        /// <summary>
        /// Returns true only when an existing party of partyType was reused; otherwise a new party
        /// is appended. Attorney rows are resolved to a PartyId by case-insensitive first and last
        /// name, defaulting to 0, and their name fields are cleared. Grantor and co-grantor parties
        /// get the property address from the first row.
        /// </summary>
        private bool AddPartyForImport(string firstName, string lastName, string middleName, string partyType, eFileImportExcel firstRow,
            bool attorney = false, bool alwaysAdd = false)
        {
            var addedParty = false;
            // With alwaysAdd the lookup is skipped and 0 is assigned, but the branch below still
            // adds a new party because it also tests !alwaysAdd.
            var existingGrantor = alwaysAdd ? 0 : WebUser.eFiling.Parties.Select((x, index) => new { item = x, index }).FirstOrDefault(x => x.item.CasePartyType.CasePartyType == partyType)?.index;
            var index = 0;
            if (existingGrantor != null && !alwaysAdd)
            {
                index = existingGrantor.Value;
                addedParty = true;
            }
            else
            {
                index = NewParty().index;
            }

            var model = new eFilePartyModel()
            {
                index = index,
                partyType = partyType,
                firstname = firstName,
                lastname = lastName,
                middle = middleName,
                addresses = new List<eFilePartyAddressModel>() { new eFilePartyAddressModel() },
                phones = new List<eFilePartyPhoneModel>() { new eFilePartyPhoneModel() }
            };
            if(attorney)
            {
                model.attorney = Application.Current.Attorneys.FirstOrDefault(x => string.Compare(x.FirstName, firstName?.Trim(), true) == 0
                                                                                && string.Compare(x.LastOrBusinessName, lastName?.Trim(), true) == 0)?.PartyId ?? 0;
                model.firstname = model.lastname = model.middle = null;
            }
            if (partyType == "GRANTOR" || partyType == "COGRANTOR")
            {
                model.addresses[0].address = firstRow.PropertyAddress1;
                model.addresses[0].address2 = firstRow.PropertyAddress2;
                model.addresses[0].city = firstRow.City;
                model.addresses[0].state = firstRow.State;
                model.addresses[0].zip = firstRow.Zip;
            }
            UpdatePartyInternal(model);
            return addedParty;
        }

        /// <summary>
        /// Clears the current filing, then asks the service to start one for the given court and
        /// case types.
        /// </summary>
        private void NewFile(int courtType, int caseType)
        {
            WebUser.eFiling = null;
            _service.NewFile(WebUser.eFiling, courtType, caseType);
        }

        /// <summary>
        /// The current page is set first. If no presentation exists for the filing, the method
        /// returns there, so NextPage and PreviousPage keep their earlier values and the write-back
        /// at the end is skipped.
        /// </summary>
        private void SetPreviousAndNextPage(eFilePage page)
        {
            var efile = WebUser.eFiling;
            // Current
            efile.CurrentPage = page;

            var presentation = GetPresentationForFile();

            if (presentation == null)
                return;

            // Next
            efile.NextPage = GetAccessPage(efile, page, (p) => efile.PageOrder.Next(p), presentation);

            // Previous
            efile.PreviousPage = GetAccessPage(efile, page, (p) => efile.PageOrder.Previous(p), presentation);
            
            WebUser.eFiling = efile;
        }

        /// <summary>
        /// Steps through the page order with getPage until it reaches a page that is not skipped,
        /// or returns null past either end. Parcel is skipped when the presentation has no
        /// eFileParcel, and NewFile when WebNewEfileSkipParties is set. Example: if Next(NewFile)
        /// is Parcel and parcels are off, the method recurses from Parcel and returns the page
        /// after it.
        /// </summary>
        private eFilePage GetAccessPage(eFile file, eFilePage page, Func<eFilePage, eFilePage> getPage, CourtTypePresentation presentation)
        {
            var newPage = getPage.Invoke(page);
            if (newPage == null)
                return null;
            //Temporary for parcel. Will need to move the presentation within the page order to better fit other pages.
            else if ((newPage == file.PageOrder.Parcel && !presentation.eFileParcel)
                || (newPage == file.PageOrder.NewFile && Application.Current.WebNewEfileSkipParties))
                return GetAccessPage(file, newPage, getPage, presentation);
            return newPage;
        }

        [HttpPost]
        public void SetPayment(string time, string paymentType, string ccNum, string ccExpDate, string ccv)
        {
            // Hands payment type and card details to the service for the current filing.
            _service.SetPayment(WebUser.eFiling, paymentType, ccNum, ccExpDate, ccv);
        }

        #region Parcel methods
        [HttpPost]
        public ActionResult AddDOTReRecording(eFileParcelModel model)
        {
            var eFile = WebUser.eFiling;
            ParcelPostReRecordings(eFile, model.dotReRecordings);
            var re = new eFileReRecording() { Index = eFile.Foreclosure.ReRecordings.Count };
            eFile.Foreclosure.ReRecordings.Add(re);
            WebUser.eFiling = eFile;
            return View("ReRecording", eFile.Foreclosure.ReRecordings);
        }
        [HttpPost]
        public ActionResult DeleteDOTReRecording(eFileParcelModel model)
        {
            var eFile = WebUser.eFiling;
            ParcelPostReRecordings(eFile, model.dotReRecordings);
            eFile.Foreclosure.ReRecordings.RemoveAt(model.deleteIndex);
            WebUser.eFiling = eFile;
            return View("ReRecording", eFile.Foreclosure.ReRecordings);
        }

        [HttpPost]
        public string Submit()
        {
            // Application filings need their court and case type templates attached before
            // submission; if none are found an exception is thrown and nothing is submitted. The
            // response is the generated document as Base64, or an empty string when the service
            // produced none.
            if (WebUser.eFiling.Application)
            {
                var templates = Application.Current.CourtTypeApplications.Find(WebUser.eFiling.CourtType, WebUser.eFiling.CaseType)?.Templates;
                if (templates == null)
                    throw new Exception("Could not find Court Type Template, cannot submit application.");
                WebUser.eFiling.CourtTypeApplicationTemplates = templates;
            }

            _service.SubmitFiling(WebUser.eFiling);
            if (WebUser.eFiling.GenerateDocumentTemplate != null)
                return Convert.ToBase64String(WebUser.eFiling.GenerateDocumentTemplate);
            else
                return "";
        }

        /// <summary>
        /// Called after Submit; this is the step that clears the per-user filing.
        /// </summary>
        public ActionResult SubmitFiling()
        {
            // Save submitted filing so we can still display the details after the filing has been reset
            var eFiling = WebUser.eFiling;
            // The local reference keeps the submitted data for the view after the stored filing is
            // reset.
            WebUser.eFiling = null;
            return View(eFiling);
        }

        #endregion

        /// <summary>
        /// Sets up the fees for display and records Summary as the current page.
        /// </summary>
        public ActionResult Summary()
        {
            // Validation before submit, for now is just for the application file so that it will redirect back to Applications page to confirm the address again.
            if (WebUser.eFiling.Application && WebUser.eFiling.ApplicationValidated 
                && !string.IsNullOrWhiteSpace(WebUser.eFiling.ApplicationValidationMessage))
                return RedirectToAction("Applications");
            
            // Fees are prepared on every visit, so changes made on earlier pages show up here.
            _service.SetupFeesForSummaryScreen(WebUser.eFiling);

            SetPreviousAndNextPage(WebUser.eFiling.PageOrder.Summary);
            return View(WebUser.eFiling);
        }

        /// <summary>
        /// Resolves the presentation once and stores it on the filing. Application filings get a
        /// blank CourtTypePresentation rather than a configured one. If the lookup returns null
        /// nothing is stored, so the next call tries the lookup again.
        /// </summary>
        public CourtTypePresentation GetPresentationForFile()
        {
            var eFile = WebUser.eFiling;
            if (eFile.Presentation == null)
            {
                if (eFile.Application)
                    eFile.Presentation = new CourtTypePresentation() { };
                else
                    eFile.Presentation = Application.Current.Presentations.GetPresentation(eFile.CourtType, eFile.CaseType);
                WebUser.eFiling = eFile;
            }
            return eFile.Presentation;
        }

        #region Parcel methods

        /// <summary>
        /// Courts whose presentation has no parcel page are redirected to Index. Otherwise the
        /// address is pre-filled from the grantor before the page order is updated.
        /// </summary>
        public ActionResult Parcel()
        {
            var presentation = GetPresentationForFile();
            if (presentation == null || !presentation.eFileParcel)
                return RedirectToAction("Index");
            SetParcelAddress();
            SetPreviousAndNextPage(WebUser.eFiling.PageOrder.Parcel);
            return View(WebUser.eFiling);
        }

        public string GetPartiesByName(string term)
        {
            // Returns the parties matching term as a JSON string.
            return Application.DataAccess.GetCurrentUserService().GetPartiesByName(term).ToJson();
        }

        /// <summary>
        /// Copies the first GRANTOR party's address into the parcel on every visit, replacing any
        /// parcel address entered earlier. Nothing changes when there is no grantor.
        /// </summary>
        private void SetParcelAddress()
        {
            var file = WebUser.eFiling;
            var grantor = file.Parties.FirstOrDefault(x => x.CasePartyType?.CasePartyType == "GRANTOR");
            if (grantor != null)
            {
                file.Parcel.PropertyAddress = grantor.Party.Address1;
                file.Parcel.PropertyAddress2 = grantor.Party.Address2;
                file.Parcel.City = grantor.Party.City;
                file.Parcel.State = grantor.Party.State;
                file.Parcel.Zip = grantor.Party.Zip;
            }
        }

        /// <summary>
        /// Sends the uploaded document as an attachment named by its TempFileName. The file is read
        /// from uploads/{PartyId}/{TempFileName}, which Server.MapPath resolves relative to the
        /// current request path. When there is no temp name, the header is still appended but an
        /// empty result is returned.
        /// </summary>
        public ActionResult GeteFileDocument(int index)
        {
            var doc = WebUser.eFiling.Documents[index];
            var cd = new ContentDisposition
            {
                FileName = doc.TempFileName,
                Inline = false
            };
            Response.AppendHeader("Content-Disposition", cd.ToString());
            if (!string.IsNullOrWhiteSpace(doc.TempFileName))
                return File(System.IO.File.ReadAllBytes(Server.MapPath($"uploads/{Application.Current.User.PartyId.ToString()}/{doc.TempFileName}")), doc.FileType);
            else
                return new EmptyResult();
        }

        [HttpPost]
        public ActionResult ParcelPost(eFileParcelModel model)
        {
            // The model is stored before validation, so the user's entries survive being sent
            // back. ValidateParcel returns true when invalid, which returns the user to Parcel; a
            // valid parcel redirects to the action named in model.location.
            var presentation = GetPresentationForFile();
            if (presentation == null || !presentation.eFileParcel)
                return RedirectToAction("Index");

            ParcelPostInternal(model);

            if (ValidateParcel(model, WebUser.eFiling))
                return RedirectToAction("Parcel");

            return RedirectToAction(model.location);
        }

        /// <summary>
        /// Copies the posted parcel and foreclosure fields onto the filing. The legal description
        /// text is kept only when no legal description document has been uploaded; otherwise the
        /// stored value is left as it was.
        /// </summary>
        private void ParcelPostInternal(eFileParcelModel model)
        {
            var efile = WebUser.eFiling;

            efile.Parcel.PropertyAddress = model.PropertyAddress;
            efile.Parcel.PropertyAddress2 = model.PropertyAddress2;
            efile.Parcel.City = model.City;
            efile.Parcel.State = model.State;
            efile.Parcel.Zip = model.Zip;
            efile.Parcel.County = model.County;
            efile.Parcel.Portion = model.Portion;
            efile.Parcel.CountyParcelNumber = model.CountyParcelNumber;
            efile.Parcel.StateParcelNumber = model.StateParcelNumber;
            efile.Parcel.Subdivision = model.Subdivision;
            efile.Parcel.PropertyType = model.PropertyType;

            //If legal description document is not uploaded then we need legal description field.
            if (!efile.Documents.Any(x => x.Type == (int)eFileDocumentType.LegalDescription))
            {
                efile.Parcel.LegalDescription = model.LegalDescription;
            }
            efile.Foreclosure.BreachStatement = model.BreachStatement;
            efile.Foreclosure.LoanType = model.LoanType;
            efile.Foreclosure.LoanNumber = model.LoanNumber;
            efile.Foreclosure.InterestRate = model.InterestRate;
            efile.Foreclosure.OriginalNoteAmount = model.OriginalNoteAmount;
            efile.Foreclosure.UnpaidPrincipalBalance = model.UnpaidPrincipalBalance;
            efile.Foreclosure.AttorneyFileNumber = model.AttorneyFileNumber;
            efile.Foreclosure.DateOfDeedOfTrust = model.DateOfDeedOfTrust;
            efile.Foreclosure.ReceptionNumber = model.ReceptionNumber;
            efile.Foreclosure.RecordingDate = model.RecordingDate;
            efile.Foreclosure.DateOfDeedOfTrust = model.DateOfDeedOfTrust;
            ParcelPostReRecordings(efile, model.dotReRecordings);

            WebUser.eFiling = efile;
        }

        /// <summary>
        /// Only rows with a date after DateTime.MinValue or a non-blank number are applied, so
        /// blank rows leave their stored entries unchanged. Each re.index must be a valid position
        /// in ReRecordings.
        /// </summary>
        private void ParcelPostReRecordings(eFile efile, List<eFileReRecordingModel> dotReRecordings)
        {
            if (dotReRecordings != null)
            {
                foreach (var re in dotReRecordings.Where(x => x.reRecordingDate > DateTime.MinValue || !String.IsNullOrWhiteSpace(x.reRecordingNumber)))
                {
                    var rrm = efile.Foreclosure.ReRecordings[re.index];
                    rrm.ReRecordingDate = re.reRecordingDate;
                    rrm.ReRecordingNumber = re.reRecordingNumber;
                }
            }
        }
        /// <summary>
        /// Records the result on efile.IsInvalid and returns true when the parcel failed. The
        /// validator is told whether a legal description document exists.
        /// </summary>
        private bool ValidateParcel(eFileParcelModel model, eFile efile)
        {
            efile.IsInvalid = !efile.Validation.ValidateParcel(model, efile.Documents.FirstOrDefault(x => x.Type == (int)eFileDocumentType.LegalDescription) != null);
            WebUser.eFiling = efile;
            return efile.IsInvalid;
        }
        #endregion
        [HttpGet]
        public void UpdateDocument(string description, int docketcodeid, int index)
        {
            // Changes the docket code and description of the document at index.
            _service.UpdateDocument(WebUser.eFiling, index, docketcodeid, description);
        }

        [HttpPost]
        public String UpdateDocumentPageCount(eFileDocuments pages)
        {
            if (pages != null)
            {
                var efile = WebUser.eFiling;
                foreach (var p in pages)
                {
                    efile.Documents[p.Index].PageCount = p.PageCount;
                }
                WebUser.eFiling = efile;
            }

            return "";
        }

        #region Party methods
        [HttpPost]
        public ActionResult UpdateParty(eFilePartyModel model)
        {
            UpdatePartyInternal(model);
            var eFile = WebUser.eFiling;
            eFile.Parties.UpdateParties();
            WebUser.eFiling = eFile;
            return RedirectToAction("NewFile");
        }

        [HttpPost]
        public ActionResult UpdatePartyPartyType(eFilePartyModel model)
        {
            UpdatePartyInternal(model);
            if (WebUser.eFiling.Parties.Count > model.index)
                return View("Party", WebUser.eFiling.Parties[model.index]);
            else
                return View("Party", WebUser.eFiling.Parties[WebUser.eFiling.Parties.Count - 1]);
        }

        /// <summary>
        /// For an FATT party the last name is replaced by the display name of the attorney whose
        /// PartyId matches model.attorney; with no match the posted name is kept.
        /// </summary>
        private void UpdatePartyInternal(eFilePartyModel model)
        {
            var eFile = WebUser.eFiling;
            if (model.partyType == "FATT")
            {
                var attorney = Application.Current.Attorneys.FirstOrDefault(x => x.PartyId == model.attorney);
                if (attorney != null)
                    model.lastname = attorney.DisplayName;
            }
            _service.UpdateParty(eFile, model);

            WebUser.eFiling = eFile;
        }

        #endregion

        /// <summary>
        /// Imports mailing parties from an uploaded spreadsheet, skipping rows with a blank Name.
        /// The filing's PartyTypes must include a MAIL type, since cp is dereferenced. Each row's
        /// Party and Addresses are replaced outright. Address2 joins Address2 and Address3 with a
        /// space, so "Suite 4" and "" give "Suite 4 ".
        /// </summary>
        public void UploadParty()
        {
            var file = Request.Files[0];

            using (file.InputStream)
            {
                ExcelToEntity reader = null;
                if (Path.GetExtension(file.FileName).Contains("xlsx"))
                {
                    reader = new ExcelToEntity(file.InputStream, ExcelType.XLSX);
                }
                else
                {
                    reader = new ExcelToEntity(file.InputStream, ExcelType.XLS);
                }
                var rows = reader.Read<eFilePartyExcel>(1, 1).ToList();

                var efile = WebUser.eFiling;

                var cp = efile.PartyTypes.FirstOrDefault(x => x.CasePartyType == "MAIL");

                foreach (var row in rows.Where(x => !string.IsNullOrWhiteSpace(x.Name)))
                {
                    // Fills the first MAIL party with blank first and last names before appending
                    // new ones, so empty placeholders are used up first.
                    var party = efile.Parties.FirstOrDefault(x => x.CasePartyType.CasePartyTypeId == cp.CasePartyTypeId && string.IsNullOrWhiteSpace(x.Party.LastOrBusinessName) && string.IsNullOrWhiteSpace(x.Party.FirstName));
                    if (party == null)
                    {
                        party = new eFileParty(efile.Parties.Count, true) { CasePartyType = cp, added = true };
                        efile.Parties.Add(party);
                    }
                    party.Party = new Party()
                    {
                        LastOrBusinessName = row.Name,
                        Address1 = row.Address1,
                        Address2 = row.Address2 + " " + row.Address3,
                        City = row.City,
                        State = row.State,
                        Zip = row.Zip
                    };
                    party.Addresses = new eFilePartyAddresses()
                    {
                        new eFilePartyAddress()
                        {
                            Address = row.Address1,
                            Address2 = row.Address2 + " " + row.Address3,
                            City = row.City,
                            State = row.State,
                            Zip = row.Zip
                        }
                    };

                }

                WebUser.eFiling = efile;
            }
        }

        /// <summary>
        /// Reads the docket code, index, description and page counts from the request.
        /// Convert.ToInt32 turns a missing value into 0. Page counts are applied before the
        /// document is added.
        /// </summary>
        [HttpPost]
        public string UploadFile(int type = 0)
        {
            var file = Request.Files[0];
            var docketCodeId = Convert.ToInt32(Request["docketcodeid"]);
            var index = Convert.ToInt32(Request["index"]);
            var description = Request["description"];
            var pages = Request["pages"] != null ? JsonConvert.DeserializeObject<eFileDocuments>(Request["pages"]) : new eFileDocuments();
            eFileDocument doc = null;
            eFile eFile = WebUser.eFiling;
            foreach (var p in pages)
            {
                eFile.Documents[p.Index].PageCount = p.PageCount;
            }
            using (file.InputStream)
            {
                //Page count needs to be derived on the client to get the page count logic
                doc = (_service.AddDocument(eFile, file.InputStream, file.ContentLength, file.ContentType, file.FileName, docketCodeId, description, index, false, type));
            }
            // The filing is written back before doc.Error is checked, so page-count updates
            // persist even when the error is rethrown.
            WebUser.eFiling = eFile;

            if (doc.Error != null)
                throw doc.Error;

            return doc.ToJson();
        }
        [HttpPost]
        public string ValidateDocuments()
        {
            // Returns the service's document validation message for the current filing.
            return _service.ValidateDocuments(WebUser.eFiling);
        }
        [HttpGet]
        public string ValidateParties()
        {
            // Returns the service's party validation message for the current filing.
            return _service.ValidateParties(WebUser.eFiling);
        }
    }
}

/*
 * Provides the business operations for document templates, their saved versions, fields and
 * prompts, and reaches every repository through BaseBussinessHelper.Execute with a lambda. Most
 * public reads and writes follow one logging pattern: a log entry is written before the repository
 * call, marked SUCCESS or ERROR, and updated in a finally block. Exceptions are recorded in the
 * log and then swallowed, so callers get the default result instead. Signing runs through
 * SignDocumentTemplateVersion, which merges attachments into the PDF, saves the version, pushes
 * field values to the case, dockets, queues, runs the template's action and stores linked
 * documents. AddSpecialFields rebuilds the shared _specialFields map on each call and gives each
 * special field a GetValue delegate that fills values through the case event, party or signature
 * date.
 */
using Benchmark.Core;
using FENRIZA.Court.Business;
using DocumentTemplateInformation = Benchmark.Core.DocumentTemplateInformation; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateFieldAndValue = Benchmark.Core.DocumentTemplateFieldAndValue; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateSpecialFields = Benchmark.Core.DocumentTemplateSpecialFields; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateFields = Benchmark.Core.DocumentTemplateFields; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateListPromptList = Benchmark.Core.DocumentTemplateListPromptList; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateList = Benchmark.Core.DocumentTemplateList; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentTemplateField = Benchmark.Core.DocumentTemplateField; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentType = Benchmark.Core.DocumentType; // 010 FENRIZA.Court.Business has an enum of the same name
using Constant = Benchmark.Core.Constant;
using ElvaRo;
using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Text.RegularExpressions;
using System.Web;
using ABCpdf11 = WebSupergoo.ABCpdf11;

namespace Benchmark.Business
{
    /// <summary>
    /// Logging helpers (CreateLogEntry, WriteLogEntry, UpdateLogEntry, Logging), User, Connection,
    /// Settings, CreateGlobal and Parse are not declared in this class and come from BaseBusiness;
    /// every method that stamps a party id uses User.PartyId from there.
    /// </summary>
    public class DocumentTemplateInfo : BaseBusiness
    {
        private readonly IEnumerable<IReport> _repository;
        private readonly IEnumerable<ISettings> _settingsRepository;
        /// <summary>
        /// Serves almost every persistence call in this class: templates, versions, court type and
        /// party links, prompts, fields, attachments and queue injection.
        /// </summary>
        private readonly IEnumerable<IDocumentTemplate> _documentTemplateRep;
        private readonly IEnumerable<IQuery> _queryRep;
        private readonly IEnumerable<ICase> _caseRep;
        /// <summary>
        /// Fills template field values and prompts from a case or e-file, and writes values marked
        /// UpdateCase back to a case or e-file object.
        /// </summary>
        private readonly IEnumerable<IDocumentTemplateHelper> _documentTemplateHelperRep;

        private readonly Report _reportService;

        /// <summary>
        /// Built in the constructor around an InCourt helper; in this class it is used only to
        /// fetch the signer's signature PNG when a version is queued as processed.
        /// </summary>
        private readonly DocumentTemplateWordHelper _wordHelper;
        private readonly CourtCase _courtCase;
        private readonly Annotation _annotationService;

        /// <summary>
        /// Maps a special field key to the filler that resolves it. ConstructSpecialFields replaces
        /// the whole map, so its closures always see the DocumentTemplateSpecialFields from the
        /// latest AddSpecialFields call.
        /// </summary>
        private Dictionary<string, Action<cGlobal, FENRIZAParser, DocumentTemplateFieldAndValue>> _specialFields =
            new Dictionary<string, Action<cGlobal, FENRIZAParser, DocumentTemplateFieldAndValue>>();

        /// <summary>
        /// inCourtRep, auditRep, sets and cache are not stored in this class; they only feed the
        /// InCourt and Word helpers built here and the base class.
        /// </summary>
        public DocumentTemplateInfo(ConnectionInfo info, IUser user, IEnumerable<IReport> report, IEnumerable<ISettings> setting, IEnumerable<ILog> log,
            IEnumerable<IDocumentTemplate> documentTemplateRep, IEnumerable<IQuery> queryRep, IEnumerable<IDocumentTemplateHelper> documentTemplateHelperRep,
            IEnumerable<ICase> caseRep, IEnumerable<IInCourt> inCourtRep, IEnumerable<IAudit> auditRep, 
            CourtCase courtCase, Annotation annotationService, Report reportService, Settings sets, ISetting settings, ICache cache)
            : base(info, user, log, settings, cache)
        {
            _repository = report;
            _settingsRepository = setting;
            _documentTemplateRep = documentTemplateRep;
            _queryRep = queryRep;

            _reportService = reportService;

            _documentTemplateHelperRep = documentTemplateHelperRep;

            // InCourt receives this instance while the constructor is still running. _caseRep,
            // _courtCase and _annotationService are assigned after this line, so they are still
            // null for anything InCourt calls back on this object during its own construction.
            var inCourtHelper = new InCourt(info, user, report, setting, log, inCourtRep, queryRep, documentTemplateRep, auditRep, caseRep, sets, courtCase, this, settings, cache);
            // The Word helper wraps the InCourt helper just built, so it has to be created after
            // it.
            _wordHelper = new DocumentTemplateWordHelper(info, user, log, inCourtHelper, sets, settings, cache);
            _caseRep = caseRep;

            _courtCase = courtCase;
            _annotationService = annotationService;
        }

        /// <summary>
        /// Returns the ids of the attachment versions linked to a template. AddAttachmentsToPdf
        /// passes these ids to GetDocumentTemplateVersion and DeleteDocumentTemplateVersion, so
        /// they are version ids.
        /// </summary>
        public List<int> GetDocumentTemplate(int templateId)
        {
            return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetAttachmentsForTemplate(templateId));
        }

        /// <summary>
        /// Lists the templates visible to the current user's party. On an exception the log gets
        /// the error and the caller gets an empty DocumentTemplates, which looks the same as having
        /// no templates.
        /// </summary>
        public DocumentTemplates GetDocumentTemplates()
        {
            var log = CreateLogEntry("Get DocumentTemplates");
            WriteLogEntry(log);
            var result = new DocumentTemplates();

            try
            {
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplates(User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return result;
        }

        /// <summary>
        /// Renders each page of a PDF to its own PNG and returns them in page order, so a
        /// three-page PDF gives a list of three byte arrays, page 1 first.
        /// </summary>
        public List<byte[]> PDFToSinglePNGs(byte[] pdf)
        {
            var bytes = new List<byte[]>();

            // The redistribution licence is installed on every call before a Doc is created, as
            // AddAttachmentsToPdf also does.
            ABCpdf11.XSettings.InstallRedistributionLicense(Constant.AbcPDF.License);
            using (ABCpdf11.Doc doc = new ABCpdf11.Doc())
            {
                doc.Read(pdf);
                // Page numbers in ABCpdf start at 1 and run up to PageCount.
                for (var i = 1; i <= doc.PageCount; i++)
                {
                    doc.PageNumber = i;
                    // Setting the drawing rectangle to the crop box makes the render cover the
                    // visible page area of each page rather than a leftover rectangle from the
                    // page before.
                    doc.Rect.String = doc.CropBox.String;
                    using (var stream = new MemoryStream())
                    {
                        // The file name only selects PNG as the output format by its extension;
                        // the image goes into the memory stream, not to disk.
                        doc.Rendering.Save("dummy.png", stream);
                        bytes.Add(stream.ToArray());
                    }
                }
            }

            return bytes;
        }

        public AssignParties GetSharedWithParties()
        {
            // Returns the parties that templates can be shared with, scoped to the current user's
            // party.
            return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetSharedWithParties(User.PartyId));
        }

        public DocumentTemplate GetDocumentTemplateForApplication(int courtType)
        {
            // Looks up the template used for applications of one court type, with no logging and
            // no party filter.
            return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateForApplication(courtType));
        }

        public DocumentTemplates GetDocumentTemplatesByFolderCourtType(string folder, int courtType)
        {
            // Filters the current party's templates by folder and court type.
            return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplatesByFolderCourtType(User.PartyId, folder, courtType));
        }
        public List<string> GetSubFoldersForUser()
        {
            // Uses the base Logging wrapper instead of the explicit log-entry pattern that
            // GetFoldersForUser spells out.
            return Logging(@"Get DocumentTemplate SubFolders", () =>
            {
                return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetSubFoldersForUser(User.PartyId));
            }, true);
        }

        /// <summary>
        /// Returns the current party's template folders, or an empty list if the repository call
        /// throws.
        /// </summary>
        public List<string> GetFoldersForUser()
        {
            var log = CreateLogEntry("Get DocumentTemplate Folders");
            WriteLogEntry(log);
            var result = new List<string>();

            try
            {
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetFoldersForUser(User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return result;
        }

        /// <summary>
        /// Logs under the same action text as GetDocumentTemplates, so the two calls are told apart
        /// in the log only by context, not by label.
        /// </summary>
        public DocumentTemplates GetDocumentTemplatesByCourtType(int courtTypeId)
        {
            var log = CreateLogEntry("Get DocumentTemplates");
            WriteLogEntry(log);
            var result = new DocumentTemplates();

            try
            {
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplatesByCourtType(User.PartyId, courtTypeId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return result;
        }

        /// <summary>
        /// Fetches only the stored file bytes of a template, with no metadata and no logging.
        /// </summary>
        public byte[] GetDocumentTemplateContent(int documentTemplateId)
        {
            return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateContent(documentTemplateId));
        }

        /// <summary>
        /// Builds a full template from four repository reads. If a later read throws, the template
        /// is returned with only the parts loaded before the failure. If the first read throws, a
        /// new empty DocumentTemplate is returned.
        /// </summary>
        public DocumentTemplate GetDocumentTemplate(int documentTemplateId, bool getContent)
        {
            var log = CreateLogEntry("Get DocumentTemplate by Id");
            log.AddParam("Document Template Id", documentTemplateId);
            WriteLogEntry(log);
            var result = new DocumentTemplate();

            try
            {
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplate(documentTemplateId, getContent));
                result.CourtTypes = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateCourtTypes(documentTemplateId));
                result.SharedWith = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateParties(documentTemplateId));
                result.Prompts = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplatePromptsForTemplate(documentTemplateId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return result;
        }

        /// <summary>
        /// Loads one saved version and marks it IsVersion. getContent controls whether FileContent
        /// is loaded; AddAttachmentsToPdf and ShowDocument pass true because they need the bytes.
        /// </summary>
        public DocumentTemplate GetDocumentTemplateVersion(int id, bool getContent = false)
        {
            var log = CreateLogEntry("Get DocumentTemplateVersion by Id");
            log.AddParam("Document Template Version Id", id);
            WriteLogEntry(log);
            var result = new DocumentTemplate();

            try
            {
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateVersion(id, getContent));
                result.IsVersion = true;
                // Prompts belong to the parent template, so they are read by the version's
                // DocumentTemplateId rather than by the version id that was passed in.
                result.Prompts = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplatePromptsForTemplate(result.DocumentTemplateId));

                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return result;
        }

        /// <summary>
        /// When partyId is null, the current user's party is used both as the queue owner and as
        /// the acting party; otherwise the owner is partyId and the actor is still the current
        /// user.
        /// </summary>
        public bool InjectDocumentTemplateVersionIntoWorkQueue(int templateId, string title, int caseId, int? partyId = null)
        {
            var log = CreateLogEntry("Inject Document Template Version Into Work Queue");
            WriteLogEntry(log);
            var result = false;

            try
            {
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InjectDocumentTemplateVersionIntoWorkQueue(templateId, title, caseId, partyId.HasValue ? partyId.Value : User.PartyId, User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }

            return result;
        }

        /// <summary>
        /// The stream is rewound to position 0 after writing, so readers start at the first byte.
        /// The caller owns the returned stream. A null array throws at bytes.Length.
        /// </summary>
        public MemoryStream AsMemoryStream(byte[] bytes)
        {
            var stream = new MemoryStream();
            stream.Write(bytes, 0, bytes.Length);
            stream.Seek(0, SeekOrigin.Begin);
            return stream;
        }

        /// <summary>
        /// Creates a docket only if the case loads, that is when Load returns a positive value; an
        /// unknown caseId quietly does nothing. The cGlobal lives only for this call.
        /// </summary>
        private void DocketDocumentTemplateVersion(int caseId, int docketCodeId, string docketText, string title, byte[] fileContent, int versionId)
        {
            using (var g = CreateGlobal())
            {
                //Load Case
                var caseDuration = new cCase(g.Database, g);
                if (caseDuration.Load(caseId) > 0)
                {
                    CreateCaseDocketForTemplate(docketCodeId, docketText, fileContent, "DocumentTemplateVersion", versionId, caseDuration);
                }
            }
        }

        /// <summary>
        /// Adds a docket entry to the loaded case and attaches fileContent to it as a single PDF
        /// document. It is called both here with the version table name and from outside this class
        /// with other table names.
        /// </summary>
        internal void CreateCaseDocketForTemplate(int docketCodeId, string docketText, byte[] fileContent, string tableName, int tableId, cCase c)
        {
            var caseDocket = c.CaseDockets.CreateNew();
            caseDocket.DocketText = docketText;
            caseDocket.DocketCodeID = docketCodeId;
            caseDocket.DocketDate = DateTime.Now;
            caseDocket.DocketIcon = 3;
            caseDocket.DocumentCount = 1;
            caseDocket.SourceTableID = tableId;
            caseDocket.SourceTableName = tableName;
            // The docket is saved first so that CaseDocketID exists before the document below
            // points at it through SourceTableID.
            caseDocket.Save();

            var caseDocketDoc = caseDocket.get_Documents(0).CreateNew();
            caseDocketDoc.SourceTableID = caseDocket.CaseDocketID;
            caseDocketDoc.SourceTableName = "tblCaseDocket";
            caseDocketDoc.DocumentSequence = 1;
            caseDocketDoc.PageSequence = 1;
            caseDocketDoc.DocumentExtension = "pdf";
            caseDocketDoc.Save(DateTime.Now);
            // The only difference between the branches is the extension argument passed to
            // SaveImage, which is chosen by StoreDocumentsAsPdfA.
            if (Settings.StoreDocumentsAsPdfA)
            {
                caseDocketDoc.SaveImage(AsMemoryStream(fileContent), true, 0, true, "pdf", true, true);
            }
            else
            {
                caseDocketDoc.SaveImage(AsMemoryStream(fileContent), true, 0, true, "*pdf", true, true);
            }
            // When stamping is on, documents not stored as PDF/A are first converted to TIFF
            // synchronously and stamped only if that conversion succeeds. PDF/A documents are
            // stamped directly.
            if (Settings.StampProposedOrderDocket == true)
            {
                if (!Settings.StoreDocumentsAsPdfA)
                {
                    string s = "";
                    if (caseDocket.get_Documents(0).ConvertPDFToTiffSynchronous(ref s))
                    {
                        caseDocket.get_Documents(0).StampImagesAsync(DateTime.Today);
                    }
                }
                else
                {
                    caseDocket.get_Documents(0).StampImagesAsync(DateTime.Today);
                }
            }
            else
            {
                // With stamping off, every document on the docket is flagged as already stamped.
                foreach (cDocument doc in caseDocket.get_Documents(0))
                {
                    doc.ImageStamped = true;
                }
            }
            // The second save persists the stamped flags and any docket changes made after the
            // first save.
            caseDocket.Save();
        }

        /// <summary>
        /// Appends a template's attachments to the end of the signed PDF. PDF attachments are
        /// appended as they are, DOCX attachments are first converted to PDF, and attachments of
        /// any other type are skipped. With no attachments, the original bytes are returned without
        /// opening ABCpdf.
        /// </summary>
        private byte[] AddAttachmentsToPdf(DocumentTemplate template, byte[] fileContent)
        {
            // This is the int overload, so it returns attachment version ids, not a template.
            var attachments = GetDocumentTemplate(template.Id);
            if (attachments.Count == 0) return fileContent;

            var ids = new List<int>();

            try
            {
                ABCpdf11.XSettings.InstallRedistributionLicense(Constant.AbcPDF.License);
                using (ABCpdf11.Doc doc = new ABCpdf11.Doc())
                {
                    doc.Read(fileContent);

                    foreach (var attach in attachments)
                    {
                        // Content is requested (true) because the attachment bytes are read below.
                        DocumentTemplate attachmentTemplate = GetDocumentTemplateVersion(attach, true);

                        if (attachmentTemplate.DocumentTypeEnum == DocumentType.Pdf)
                        {
                            using (ABCpdf11.Doc docAttachment = new ABCpdf11.Doc())
                            {
                                docAttachment.Read(attachmentTemplate.FileContent);
                                doc.Append(docAttachment);
                            }
                            ids.Add(attach);
                        }
                        else if (attachmentTemplate.DocumentTypeEnum == DocumentType.DOCX)
                        {
                            using (MemoryStream dstream = new MemoryStream(attachmentTemplate.FileContent))
                            {
                                Aspose.Words.Document d = new Aspose.Words.Document(dstream);

                                using (var newStream = new MemoryStream())
                                {
                                    // Aspose.Words converts the DOCX in memory to PDF/A-1a, so the
                                    // appended pages come from a compliant PDF.
                                    d.Save(newStream, new Aspose.Words.Saving.PdfSaveOptions()
                                    {
                                        Compliance = Aspose.Words.Saving.PdfCompliance.PdfA1a,
                                    });

                                    using (ABCpdf11.Doc docAttachment = new ABCpdf11.Doc())
                                    {
                                        docAttachment.Read(newStream.ToArray());
                                        doc.Append(docAttachment);
                                    }
                                }
                            }

                            ids.Add(attach);
                        }
                    }

                    // The merged document is turned into bytes inside the using block, before the
                    // Doc is disposed.
                    return FENRIZA.Shared.ImageManipulation.PDFHelper.GetPDFBytes(doc);
                }

            }
            finally
            {
                // Runs even when a later attachment throws, and deletes only the versions already
                // appended. For attachments [11, 12, 13] where 12 is neither PDF nor DOCX, ids
                // holds [11, 13], so those two are deleted and 12 is kept.
                foreach (var id in ids)
                {
                    DeleteDocumentTemplateVersion(id);
                }
            }
        }

        /// <summary>
        /// The order matters. Attachments are merged first so the saved version, the docket and the
        /// queue all carry the combined PDF. The version is saved before
        /// UpdateCaseFromValuesForDocumentTemplateVersion, which reads it back by id.
        /// </summary>
        public int SignDocumentTemplateVersion(DocumentTemplate template, string docketText, int caseId, string caseNumber, string title
            , string description, string fieldValues, bool isNew, int qsh, byte[] fileContent, int partyId)
        {
            fileContent = AddAttachmentsToPdf(template, fileContent);

            // template.Id goes in as the id argument. When isNew is true, a version is inserted
            // and its new id comes back; otherwise template.Id names the version to update and is
            // returned unchanged. A failed save returns 0, and the later steps then run with id 0.
            var id = UpdateDocumentTemplateVersion(template.Id, caseId, caseNumber, title, description, fileContent, isNew, fieldValues, "pdf");

            UpdateCaseFromValuesForDocumentTemplateVersion(caseId, id);

            // A docket entry is created only when the template has a positive docket code.
            if (template.DocketCodeId > 0)
            {
                DocketDocumentTemplateVersion(caseId, template.DocketCodeId, docketText, title, fileContent, id);
            }

            InjectDocumentTemplateVersionIntoProcessedQueue(id, title, caseId, qsh, partyId);

            // A template action runs only when ActionID is positive; PerformAction also needs a
            // positive caseId.
            if (template.ActionID > 0)
            {
                PerformAction(caseId, template.ActionID);
            }

            HandleLinkedDocuments(template, title, partyId);

            return id;
        }

        /// <summary>
        /// Does nothing when no storage location is set; otherwise it writes every document linked
        /// to the template to disk.
        /// </summary>
        private void HandleLinkedDocuments(DocumentTemplate template, string title, int partyId)
        {
            if (string.IsNullOrWhiteSpace(Settings.SignedLinkedDocumentsStorageLocation)) return;

            var linkedDocuments = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetLinkedDocuments(template.Id));
            foreach (var l in linkedDocuments)
            {
                StoreLinkedDocument(l);
            }
        }

        private void StoreLinkedDocument(DocumentTemplate template)
        {
            var date = DateTime.Now;
            // Files go under Location\Year\Month\Day, with month and day not zero-padded, so month
            // 3 makes a folder named "3".
            var path = Path.Combine(Settings.SignedLinkedDocumentsStorageLocation, date.Year.ToString(), date.Month.ToString(), date.Day.ToString());
            var title = RemoveInvalidFilePathCharacters(template.Title);
            // The name is "<cleaned title>_<id>.pdf" when DocumentType is exactly "pdf"; any other
            // type gets a .docx extension. Writing the same template on the same day replaces the
            // earlier file.
            var fileName = Path.Combine(path, string.Format("{0}_{1}.{2}", title, template.Id, template.DocumentType == "pdf" ? "pdf" : "docx"));
            Directory.CreateDirectory(path);
            File.WriteAllBytes(fileName, template.FileContent);
        }

        /// <summary>
        /// Loads the case to get its number, which the Word helper needs to build the signer's
        /// signature image, then queues the version with that image. Any failure is logged and
        /// returns false.
        /// </summary>
        public bool InjectDocumentTemplateVersionIntoProcessedQueue(int templateId, string title, int caseId, int qsh, int partyId)
        {
            var log = CreateLogEntry("Inject Document Template Version Into Processed Queue");
            WriteLogEntry(log);
            var result = false;

            try
            {
                var cc = BaseBussinessHelper.Execute(_caseRep, x => x.GetCase(caseId, 0)); ;
                // The signature is taken for the partyId argument, while the repository call below
                // records the current user's party as both owner and actor.
                var sig = _wordHelper.GetCurrentUserSignaturePNGBytes(partyId, cc.CaseNumber, false);
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InjectDocumentTemplateVersionIntoProcessedQueue(templateId, title, caseId
                    , User.PartyId, qsh, User.PartyId, sig));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }

            return result;
        }

        /// <summary>
        /// Inserts a template and then links it to each court type and party given as
        /// comma-separated ids. Empty entries are dropped, so "3,,5" gives 3 and 5. The folder text
        /// "None" is stored as null.
        /// </summary>
        public int AddDocumentTemplate(string title, string description, string folder, string courtTypeIds, string partyIds, bool promptForCaseEvent)
        {
            var log = CreateLogEntry("Insert DocumentTemplate");
            WriteLogEntry(log);
            var result = 0;

            try
            {
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InsertDocumentTemplate(User.PartyId, title, description, folder == "None" ? null : folder, promptForCaseEvent));

                // Links are added only when the insert returned a positive id.
                if (result > 0)
                {
                    // The Select is deferred, so a non-numeric id throws inside the foreach. That
                    // failure is logged as ERROR, but the returned id still points at the inserted
                    // template, whose links may be partial.
                    var courtTypes = courtTypeIds.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x));
                    var parties = partyIds.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x));
                    foreach (var item in courtTypes)
                    {
                        var id = item;
                        BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InsertDocumentTemplateCourtType(id, result));
                    }
                    foreach (var item in parties)
                    {
                        var id = item;
                        BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InsertDocumentTemplateParty(id, result));
                    }
                }

                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }

            return result;
        }

        /// <summary>
        /// Saves every value straight from item without logging and without changing court type,
        /// party or prompt links. Unlike the overload below, folder is passed unchanged, so "None"
        /// is not turned into null.
        /// </summary>
        public void UpdateDocumentTemplate(DocumentTemplate item, byte[] filecontent, string thumbnail, string fieldList)
        {
            BaseBussinessHelper.Execute(_documentTemplateRep, x => x.UpdateDocumentTemplate(User.PartyId, item.Id, item.Title
                , item.Description, filecontent, thumbnail, fieldList, item.Folder, item.DocketCodeId, item.PromptForCaseEvent
                ,item.ActionID, (int)item.DocumentTypeEnum, item.WorkQueueTypeID, item.SubFolder));
        }

        /// <summary>
        /// Updates the template row and then syncs its court types, parties and prompts. It returns
        /// true only if both steps finish without throwing.
        /// </summary>
        public bool UpdateDocumentTemplate(int documentTemplateId, string title, string description, byte[] fileContent, string thumbnail, string fieldList
            , string folder, string courtTypeIds, string partyIds, string prompts, int docketCodeId, bool promptForCaseEvent, int actionID, int documentTemplateType, int documentWorkQueue, string subfolder)
        {
            var log = CreateLogEntry("Update DocumentTemplate");
            WriteLogEntry(log);
            bool result = false;

            try
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.UpdateDocumentTemplate(User.PartyId, documentTemplateId, title, description, fileContent, thumbnail, fieldList
                   , folder == "None" ? null : folder, docketCodeId, promptForCaseEvent,actionID, documentTemplateType, documentWorkQueue, subfolder));

                UpdateDocumentTemplateExtra(documentTemplateId, courtTypeIds, partyIds, prompts);

                result = true;

                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }

            return result;
        }

        /// <summary>
        /// Syncs each link set to the comma-separated ids given: links not in the new list are
        /// deleted, new ids not yet linked are inserted, and ids in both are left alone. For
        /// current court types {1, 2} and input "2,3", type 1 is deleted and type 3 is inserted. A
        /// null string throws when it is split.
        /// </summary>
        private void UpdateDocumentTemplateExtra(int documentTemplateId, string courtTypeIds, string partyIds, string prompts)
        {
            var docCourtTypes = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateCourtTypes(documentTemplateId));
            var docParties = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateParties(documentTemplateId));
            var docPrompts = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplatePromptsByTemplate(documentTemplateId));

            // These sequences are deferred, so each Contains call below parses the strings again.
            // A repeated id such as "3,3" that is not yet linked is inserted twice.
            var courtTypes = courtTypeIds.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x));
            var parties = partyIds.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x));
            var promptIds = prompts.Split(new[] { "," }, StringSplitOptions.RemoveEmptyEntries).Select(x => Convert.ToInt32(x));

            // The deletions and insertions are both computed from the link lists read at the top,
            // before any change is made.
            foreach (var courtType in docCourtTypes.Where(x => !courtTypes.Contains(x.CourtTypeId)))
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.DeleteDocumentTemplateCourtType((courtType.CourtTypeId), documentTemplateId));
            }
            foreach (var party in docParties.Where(x => !parties.Contains(x.PartyId)))
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.DeleteDocumentTemplateParty((party.PartyId), documentTemplateId));
            }

            foreach (var id in courtTypes.Where(x => !docCourtTypes.Any(y => x == y.CourtTypeId)))
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InsertDocumentTemplateCourtType(id, documentTemplateId));
            }
            foreach (var id in parties.Where(x => !docParties.Any(y => x == y.PartyId)))
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InsertDocumentTemplateParty(id, documentTemplateId));
            }

            // Prompts are matched on DocumentTemplatePromptID, using the prompt list read with
            // GetDocumentTemplatePromptsByTemplate.
            foreach (var prompt in docPrompts.Where(x => !promptIds.Contains(x.DocumentTemplatePromptID)))
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.DeleteDocumentTemplatePromptFromTemplate((prompt.DocumentTemplatePromptID), documentTemplateId));
            }

            foreach (var id in promptIds.Where(x => !docPrompts.Any(y => x == y.DocumentTemplatePromptID)))
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InsertDocumentTemplatePromptToTemplate(id, documentTemplateId));
            }
        }

        public bool DeleteDocumentTemplate(int documentTemplateId)
        {
            var log = CreateLogEntry("Delete DocumentTemplate");
            WriteLogEntry(log);
            log.AddParam("Document Template Id", documentTemplateId);
            bool result = false;

            try
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.DeleteDocumentTemplate(documentTemplateId));
                result = true;
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }

            return result;
        }

        /// <summary>
        /// The log gets the file length instead of the bytes. A null file throws while the
        /// arguments are evaluated, before Logging runs.
        /// </summary>
        public void AddAttachmentToTemplate(int documentTemplateId, string name, string contentType, byte[] file, int linkType)
        {
            Logging("Add Attachment To Template", () =>
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.AddAttachmentToTemplate(documentTemplateId, name, contentType, file, linkType));
            }, true, documentTemplateId, name, contentType, file.Length, linkType);
        }

        public DocumentTemplates GetAttachmentsFromTemplate(int documentTemplateId)
        {
            return Logging("Get Attachments From Template", () =>
            {
                return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetAttachmentsFromTemplate(documentTemplateId));
            }, true, documentTemplateId);
        }

        /// <summary>
        /// Deletes the version with this id and reports success as true. AddAttachmentsToPdf calls
        /// it with attachment version ids.
        /// </summary>
        public bool DeleteDocumentTemplateVersion(int documentTemplateId)
        {
            var log = CreateLogEntry("Delete DocumentTemplateVersion");
            WriteLogEntry(log);
            log.AddParam("Document Template Id", documentTemplateId);
            bool result = false;

            try
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.DeleteDocumentTemplateVersion(documentTemplateId));
                result = true;
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }

            return result;
        }

        /// <summary>
        /// Replaces the map with three entries. Each lambda captures specialFields, so the party
        /// id, case event id and signature date come from the object passed in the latest call.
        /// </summary>
        private void ConstructSpecialFields(DocumentTemplateSpecialFields specialFields)
        {
            _specialFields =
                new Dictionary<string, Action<cGlobal, FENRIZAParser, DocumentTemplateFieldAndValue>>()
                {
                    {"signatureparty",(x,y,z)=> FillSignatureParty(x,y,z,specialFields.PartyId)},
                    {"scheduledcaseevent", (x,y,z)=>FillCaseEventInfo(x,y,z,specialFields.CaseEventId)},
                    {"signaturedate", (x,y,z)=> FillSignatureDateInfo(x,y,z,specialFields.SignatureDate)},
                };
        }
        /// <summary>
        /// Returns without doing anything unless both ids are positive. Otherwise it loads the
        /// action and the case in a fresh global and runs the action on that case.
        /// </summary>
        private void PerformAction(int caseId, int actionId)
        {
            if (caseId <= 0 || actionId <= 0) return;
            using (var g = CreateGlobal())
            {
                var action = new FENRIZA.Court.Business.cAction(g.Database, g);
                action.Load(actionId);
                var c = new FENRIZA.Court.Business.cCase(g.Database, g);
                c.Load(caseId);

                action.PerformAction((FENRIZA.SharedRemoting.FENRIZABaseClassItem)c, true, true);
            }
        }

        /// <summary>
        /// Checks case access before parsing. A denied user gets the literal text "Access Denied"
        /// rather than an exception.
        /// </summary>
        public string ParseAnnotation(string text, int caseid)
        {
            var c = BaseBussinessHelper.Execute(_caseRep, x => x.GetCase(caseid, 0));
            if (!_courtCase.CanAccessCase(c))
                return "Access Denied";

            using (var g = CreateGlobal())
            {
                using (var cc = new FENRIZA.Court.Business.cCase(g.Database, g))
                {
                    cc.Load(caseid);
                    // The parser's owner object is the loaded case, so field references in text
                    // resolve against that case.
                    using (var parser = new FENRIZAParser(false, false))
                    {
                        parser.OwnerObject = cc;
                        return Parse(text, parser, false);
                    }
                }
            }
        }

        /// <summary>
        /// Resolves a "scheduledcaseevent." field against the loaded case event. For
        /// "ScheduledCaseEvent.EventDate", the prefix is removed case-insensitively and "EventDate"
        /// is parsed. A caseEventId of 0 or less leaves Value unchanged.
        /// </summary>
        private void FillCaseEventInfo(cGlobal g, FENRIZAParser parser, DocumentTemplateFieldAndValue field, int caseEventId)
        {
            if (caseEventId > 0)
            {
                parser.OwnerObject = BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.LoadCaseEvent(g, caseEventId));
                var regex = "scheduledcaseevent.";
                // The pattern is a regular expression, so its dot matches any character and a
                // match anywhere in the name is removed.
                var f = Regex.Replace(field.Field, regex, "", RegexOptions.IgnoreCase);
                field.Value = Parse(f, parser, true);
            }
        }
        /// <summary>
        /// Does nothing while the date is DateTime.MinValue. Any other value only switches filling
        /// on, because the date is then replaced with the current time.
        /// </summary>
        private void FillSignatureDateInfo(cGlobal g, FENRIZAParser parser, DocumentTemplateFieldAndValue field, DateTime signatureDate)
        {
            if (signatureDate > DateTime.MinValue)
            {
                signatureDate = DateTime.Now;
                parser.OwnerObject = signatureDate;
                // The bare "signaturedate" field, in any letter case, gets the short date string
                // for the current culture. A field such as "SignatureDate.Year" is stripped to
                // "Year" and parsed against that DateTime.
                if (String.Compare(field.Field, "signaturedate", true) == 0)
                {
                    field.Value = signatureDate.ToShortDateString();
                    return;
                }

                var regex = "signaturedate.";
                var f = Regex.Replace(field.Field, regex, "", RegexOptions.IgnoreCase);
                field.Value = Parse(f, parser, true);
            }
        }

        /// <summary>
        /// A cParty is always created, but it is loaded and used only for a positive partyId that
        /// loads; otherwise Value is left unchanged.
        /// </summary>
        private void FillSignatureParty(cGlobal g, FENRIZAParser parser, DocumentTemplateFieldAndValue field, int partyId)
        {
            var party = new FENRIZA.Court.Business.cParty(g.Database ,g);
            if (partyId > 0 && party.Load(partyId) > 0)
            {
                parser.OwnerObject = party;
                var regex = "signatureparty.";
                var f = Regex.Replace(field.Field, regex, "", RegexOptions.IgnoreCase);
                field.Value = Parse(f, parser, true);
            }
        }

        /// <summary>
        /// Appends the special fields and a logged-in-user signature entry to
        /// fieldList.SingleValues. A null fieldList returns before any database work.
        /// </summary>
        public void AddSpecialFields(DocumentTemplateInformation fieldList, DocumentTemplateSpecialFields specialFields)
        {
            if (fieldList == null)
                return;
            using (var g = new FENRIZA.Court.Business.cGlobal())
            {
                // The global is built directly on the connection string and settings group rather
                // than through CreateGlobal.
                g.DataLayer = new FENRIZA.Court.Business.CourtDataLayer(true, Connection.ConnectionString, true, 0);
                g.Load(Connection.SettingsGroup);
                using (var parser = new FENRIZAParser(false, false))
                {
                    ConstructSpecialFields(specialFields);

                    foreach (var field in _specialFields)
                    {
                        // All special fields are hidden; only signaturedate is flagged as a
                        // signing field.
                        var item = new DocumentTemplateFieldAndValue()
                        {
                            Sign = string.Compare(field.Key, "signaturedate", true) == 0,
                            Hidden = true,
                            Field = field.Key,
                            SpecialField = true
                        };
                        // GetValue briefly sets Field to the requested name, runs the filler and
                        // restores the key, so one item can answer any sub-field.
                        // GetValue("signatureparty.Name") resolves "Name" on the party, leaves
                        // Field as "signatureparty", and leaves the result in Value.
                        item.GetValue = x =>
                        {
                            var fl = item.Field;
                            item.Field = x;
                            field.Value(g, parser, item);
                            item.Field = fl;
                            return item.Value;
                        };

                        fieldList.SingleValues.Add(item);
                    }
                    // The signature entry has no GetValue; CurrentUserSignature marks it for the
                    // signature of whoever is logged in.
                    fieldList.SingleValues.Add(new DocumentTemplateFieldAndValue()
                    {
                        Sign = false,
                        Hidden = true,
                        Field = "LoggedInUserSignature",
                        CurrentUserSignature = true,
                        SpecialField = true
                    });
                }
            }
        }

        public void AddPrompts(DocumentTemplateInformation fieldList, DocumentTemplate template)
        {
            fieldList = BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.AddPrompts(fieldList, template));
        }

        /// <summary>
        /// existingIds is a comma-separated id list, and null or empty gives an empty list. The
        /// result stays empty unless the field id is among the current party's fields and caseId is
        /// positive. Otherwise its columns are set and the helper fills the rows.
        /// </summary>
        public DocumentTemplateListPromptList GetDocumentListPromptInfo(int caseId, int templateFieldId, string field, string existingIds)
        {
            IEnumerable<int> existingIdsList = string.IsNullOrEmpty(existingIds) ? new List<int>() : existingIds.Split(',').Select(x => Convert.ToInt32(x));
            var result = new DocumentTemplateListPromptList();

            var templateField = GetDocumentTemplateFields().FirstOrDefault(x => x.DocumentTemplateFieldID == templateFieldId);
            if (templateField != null && caseId > 0)
            {
                result.Columns = templateField.ColumnList;
                BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.FilloutDocumentTemplatePrompt(caseId, field, result, templateField, existingIdsList));
            }
            return result;
        }
        /// <summary>
        /// Copies values into baseInfo by an exact, case-sensitive match on Field and returns the
        /// same object. Values with no match are ignored, and when names repeat only the first
        /// match in baseInfo is updated. Lists take the incoming Values collection itself, not a
        /// copy.
        /// </summary>
        public DocumentTemplateInformation Combine(DocumentTemplateInformation baseInfo, DocumentTemplateInformation values)
        {
            if (values != null)
            {
                if (values.SingleValues != null)
                {
                    foreach (var item in values.SingleValues)
                    {
                        var field = baseInfo.SingleValues.FirstOrDefault(x => x.Field == item.Field);
                        if (field != null)
                        {
                            field.Value = item.Value;
                        }
                    }
                }
                if (values.Lists != null)
                {
                    foreach (var listItem in values.Lists)
                    {
                        var list = baseInfo.Lists.FirstOrDefault(x => x.Field == listItem.Field);
                        if (list != null)
                        {
                            list.Values = listItem.Values;
                        }
                    }
                }
            }
            return baseInfo;
        }

        public void LoadPrompts(DocumentTemplate template, int caseId)
        {
            BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.LoadPrompts(template, caseId));
        }

        /// <summary>
        /// Parses the field definitions from JSON and fills them for the case. If parsing gives
        /// null, null is returned without calling the helper.
        /// </summary>
        public DocumentTemplateInformation GetFieldAndValuesForDocumentTemplate(DocumentTemplate template, string fields, int caseId)
        {
            var fieldList = DocumentTemplateInformation.FromJson(fields);
            if (fieldList != null)
            {
                BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.FilloutDocumentTemplateInformation(template, fieldList, caseId));
            }
            return fieldList;
        }

        /// <summary>
        /// Like the case variant, but values come from the e-file object passed in.
        /// </summary>
        public DocumentTemplateInformation GetFieldAndValuesForDocumentTemplateEfile(DocumentTemplate template, string fields, object efile)
        {
            var fieldList = DocumentTemplateInformation.FromJson(fields);

            if (fieldList != null)
            {
                BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.FilloutDocumentTemplateInformationEFile(template, fieldList, efile));
            }
            return fieldList;
        }

        /// <summary>
        /// selectedIds holds positions in the list's Values, not item ids. For values with ids [7,
        /// 9, 12] and selectedIds "0,2", ids 7 and 12 are kept and 9 is removed from the list in
        /// place.
        /// </summary>
        public DocumentTemplateList GetDocumentTemplateListForSelectedItems(int caseId, string field, int templateId, string selectedIds)
        {
            IEnumerable<int> selectedList = string.IsNullOrEmpty(selectedIds) ? new List<int>() : selectedIds.Split(',').Select(x => Convert.ToInt32(x));
            var template = GetDocumentTemplate(templateId, false);
            var fieldInfo = GetFieldAndValuesForDocumentTemplate(template, template.FieldList, caseId);
            var list = fieldInfo.Lists.FirstOrDefault(x => x.Field == field);

            var keepList = selectedList.Select(x => list.Values[x].Id).ToList();
            list.Values.RemoveAll(x => !keepList.Contains(x.Id));
            return list;
        }

        /// <summary>
        /// Lists every saved version for the current party; on an exception the log gets the error
        /// and an empty collection is returned.
        /// </summary>
        public DocumentTemplates SelectAllDocumentTemplateVersions()
        {
            var log = CreateLogEntry("Get DocumentTemplateVersions by PartyId");
            log.AddParam("Party Id", User.PartyId);
            WriteLogEntry(log);
            var result = new DocumentTemplates();
            var message = string.Empty;

            try
            {
                result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.SelectAllDocumentTemplateVersions(User.PartyId));
                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return result;
        }

        /// <summary>
        /// Stores prompt data on a version without logging.
        /// </summary>
        public void UpdateDocumentTemplateVersionPromptInfo(int templateId, string prompt)
        {
            BaseBussinessHelper.Execute(_documentTemplateRep, x => x.UpdateDocumentTemplateVersionPromptInfo(templateId, prompt));
        }

        /// <summary>
        /// Parses a JSON collection and uses only the first entry's caseEventId; an empty
        /// collection makes no call.
        /// </summary>
        public void UpdateDocumentTemplateVersionCaseEventInfo(int templateId, string caseEventId)
        {
            var ids = BaseItemCollection<CaseEventResult>.FromJson(caseEventId);
            if (ids.Count > 0)
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.UpdateDocumentTemplateVersionCaseEventInfo(templateId, ids.First().caseEventId, User.PartyId));
        }

        /// <summary>
        /// When isNew is true, id is the parent template id and the new version id is returned;
        /// otherwise id is the version to update and is returned as given. A failure is logged and
        /// returns 0. The log entry includes the file bytes as a parameter.
        /// </summary>
        public int UpdateDocumentTemplateVersion(int id, int caseId, string caseNumber, string title, string description, byte[] fileContent, bool isNew
            , string values, string docType)
        {
            var log = CreateLogEntry("Update document template version by id");
            log.AddParam("Document Template Version ID", id);
            log.AddParam("File Content", fileContent);
            WriteLogEntry(log);
            int result = 0;

            try
            {
                if (isNew)
                {
                    result = BaseBussinessHelper.Execute(_documentTemplateRep, x => x.InsertDocumentTemplateVersion(id, caseId, caseNumber, title, description, fileContent, User.PartyId, values, docType));
                }
                else
                {
                    BaseBussinessHelper.Execute(_documentTemplateRep, x => x.UpdateDocumentTemplateVersion(id, title, description, fileContent, values, docType));
                    result = id;
                }

                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }
            return result;
        }

        /// <summary>
        /// Reads the version back without content so that the field values saved with it drive the
        /// case update.
        /// </summary>
        private void UpdateCaseFromValuesForDocumentTemplateVersion(int caseId, int templateId)
        {
            // Get the template version to pick up the field list
            var template = GetDocumentTemplateVersion(templateId, false);
            UpdateCaseFromValuesForDocumentTemplate(caseId, template, template.FieldValues);
        }

        /// <summary>
        /// Removes every character that is invalid in a file name or path, one at a time with
        /// String.Replace, so "Order/Final" becomes "OrderFinal". A null name throws.
        /// </summary>
        static string RemoveInvalidFilePathCharacters(string filename)
        {
            string regexSearch = new string(Path.GetInvalidFileNameChars()) + new string(Path.GetInvalidPathChars());
            for (var i = 0; i < regexSearch.Length; i++)
            {
                var replace = regexSearch[i];
                filename = filename.Replace(replace.ToString(), "");
            }
            return filename;
        }

        /// <summary>
        /// Writes template field values back to a case, but only for fields marked UpdateCase. It
        /// returns early when the template has no field list or when none of its fields is marked.
        /// </summary>
        public void UpdateCaseFromValuesForDocumentTemplate(int caseId, DocumentTemplate template, string fieldValues)
        {
            if (template.FieldList == null)
                return;
            var fieldList = DocumentTemplateInformation.FromJson(template.FieldList);
            var fields = BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.GetDocumentTemplateFieldsForInformation(fieldList));
            
            if (!fields.Any(x => x.UpdateCase))
                return;

            var values = DocumentTemplateInformation.FromJson(fieldValues);

            values.SingleValues.Reverse();
            // Each template field takes the matching posted value by Field name; a field with no
            // posted match keeps its stored value.
            foreach (var fieldVal in fieldList.SingleValues)
            {
                var val = values.SingleValues.FirstOrDefault(x => x.Field == fieldVal.Field);
                if (val != null)
                    fieldVal.Value = val.Value;
            }
            // Keeps only values whose template field name matches a field marked UpdateCase;
            // values with no template field or a blank name drop out.
            var list = (from val in fieldList.SingleValues.Where(x => x.TemplateField != null && !string.IsNullOrWhiteSpace(x.TemplateField.FieldName))
                        join f in fields on val.TemplateField.FieldName equals f.FieldName into j
                        from field in j
                        where field.UpdateCase
                        select val).ToList();

            if (list.Count > 0)
            {
                BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.UpdateFieldsToCase(caseId, list));
            }
        }

        /// <summary>
        /// Same steps as UpdateCaseFromValuesForDocumentTemplate, but the chosen values are written
        /// to the e-file object through UpdateFieldsToObject.
        /// </summary>
        public void UpdateEfileFromValuesForDocumentTemplate(FENRIZA.Court.Business.cEfile efile, DocumentTemplate template, string fieldValues)
        {
            var fieldList = DocumentTemplateInformation.FromJson(template.FieldList);
            var fields = BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.GetDocumentTemplateFieldsForInformation(fieldList));
            if (!fields.Any(x => x.UpdateCase))
                return;

            var values = DocumentTemplateInformation.FromJson(fieldValues);

            values.SingleValues.Reverse();
            foreach (var fieldVal in fieldList.SingleValues)
            {
                var val = values.SingleValues.FirstOrDefault(x => x.Field == fieldVal.Field);
                if (val != null)
                    fieldVal.Value = val.Value;
            }
            var list = (from val in fieldList.SingleValues.Where(x => x.TemplateField != null && !string.IsNullOrWhiteSpace(x.TemplateField.FieldName))
                        join f in fields on val.TemplateField.FieldName equals f.FieldName into j
                        from field in j
                        where field.UpdateCase
                        select val).ToList();

            if (list.Count > 0)
            {
                BaseBussinessHelper.Execute(_documentTemplateHelperRep, x => x.UpdateFieldsToObject(efile, list));
            }
        }

        /// <summary>
        /// Returns the bytes to display for a saved query. A signed template version returns its
        /// stored content. An unsigned version is rendered by the callback, or gives null if no
        /// callback is given. Anything else runs as a report.
        /// </summary>
        public byte[] ShowDocument(int queryId, int querySaveHeaderId, Func<DocumentTemplate, byte[]> getPDFForTemplateVersion = null, bool annotation = false)
        {
            var log = CreateLogEntry("Show Document");
            log.AddParam("Query ID", queryId);
            log.AddParam("Query Save Header ID", querySaveHeaderId);
            WriteLogEntry(log);
            byte[] result = null;

            try
            {
                // When queryId is -100, querySaveHeaderId itself is used as the template version
                // id; otherwise the query repository returns one, and a value of 0 or less means
                // the query is not a template.
                var isTemplate = queryId == -100 ? querySaveHeaderId : BaseBussinessHelper.Execute(_queryRep, x => x.IsQuerySaveHeaderTemplate(querySaveHeaderId));
                if (isTemplate > 0)
                {
                    var template = GetDocumentTemplateVersion(isTemplate, true);
                    if (template.IsSigned)
                    {
                        result = template.FileContent;
                    }
                    else
                    {
                        if (getPDFForTemplateVersion != null)
                            result = getPDFForTemplateVersion(template);
                       
                    }
                }
                else
                {
                    result = _reportService.RunReport(queryId, querySaveHeaderId);
                }

                log.ActionResult = "SUCCESS";
                log.Result = Convert.ToString(result);
            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateLogEntry(log);
            }

            return result;
        }

        /// <summary>
        /// Returns null for a null or empty name without touching the repository.
        /// </summary>
        public DocumentTemplateField GetDocumentTemplateField(string name)
        {
            if (!string.IsNullOrEmpty(name))
            {
                return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateField(name));
            }
            return null;
        }

        /// <summary>
        /// names is passed to the repository as one string; null or empty returns null.
        /// </summary>
        public DocumentTemplateFields GetDocumentTemplateFieldsByNames(string names)
        {
            if (!string.IsNullOrEmpty(names))
            {
                return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateFieldsByNames(names));
            }
            return null;
        }

        /// <summary>
        /// Lists the prompts available to the current party.
        /// </summary>
        public DocumentTemplatePrompts GetDocumentTemplatePrompts()
        {
            return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplatePrompts(User.PartyId));
        }

        public DocumentTemplateFields GetDocumentTemplateFields()
        {
            return BaseBussinessHelper.Execute(_documentTemplateRep, x => x.GetDocumentTemplateFields(User.PartyId));
        }

        /// <summary>
        /// A positive fieldId updates that field; 0 or less adds a new field owned by the current
        /// party.
        /// </summary>
        public void AddUpdateDocumentTemplateField(int fieldId, string fieldName, string fieldType, bool prompt, string columns, string comboList
            , bool useAsDocketCode, bool updateCase)
        {
            if (fieldId > 0)
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.UpdateDocumentTemplateField(fieldId, fieldName, fieldType, prompt, columns, comboList, useAsDocketCode, updateCase, User.PartyId));
            }
            else
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.AddDocumentTemplateField(fieldName, fieldType, prompt, columns, comboList, useAsDocketCode, updateCase, User.PartyId));
            }
        }

        public void DeleteDocumentTemplateField(int fieldId)
        {
            BaseBussinessHelper.Execute(_documentTemplateRep, x => x.DeleteDocumentTemplateField(fieldId));
        }

        /// <summary>
        /// A positive promptid updates that prompt; 0 or less adds a new one owned by the current
        /// party.
        /// </summary>
        public void AddUpdateDocumentTemplatePrompt(int promptid, string promptname, string prompttype, string description, string promptcolumns
            , int selectiontype, string optionalselection)
        {
            if (promptid > 0)
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.UpdateDocumentTemplatePrompt(promptid, promptname, prompttype, description, promptcolumns, selectiontype, optionalselection, User.PartyId));
            }
            else
            {
                BaseBussinessHelper.Execute(_documentTemplateRep, x => x.AddDocumentTemplatePrompt(promptname, prompttype, description, promptcolumns, selectiontype, optionalselection, User.PartyId));
            }
        }

        public void DeleteDocumentTemplatePrompt(int promptid)
        {
            BaseBussinessHelper.Execute(_documentTemplateRep, x => x.DeleteDocumentTemplatePrompt(promptid));
        }
    }
}

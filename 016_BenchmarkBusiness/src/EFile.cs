/*
 * Carries an electronic court filing, held in an eFile object, from start to submission. NewFile
 * or ExistingFile ties it to a court and case type or to an existing case. The party and document
 * methods edit its lists in memory, SetupFeesForSummaryScreen prices it and the Validate methods
 * check it. SubmitFiling then writes the case, filing record, parties, documents and payment to
 * the court database. Uploaded files are written under UploadPath by AddDocument and found again
 * there through each document's TempFileName. Most public methods write an EFileLogEntry when they
 * start and update or rewrite it with SUCCESS or ERROR, and many only log exceptions, so callers
 * must check results.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using System.Linq.Expressions;
using Benchmark.Core;
using FENRIZA.Court.Business;
using DocumentTemplateFieldAndValue = Benchmark.Core.DocumentTemplateFieldAndValue; // 010 FENRIZA.Court.Business has a class of the same name
using DocumentType = Benchmark.Core.DocumentType; // 010 FENRIZA.Court.Business has an enum of the same name
using Constant = Benchmark.Core.Constant;
using System.IO;
using ElvaRo;
using FENRIZA.AppServices;
using FENRIZA.AppServices.Utility;
using FENRIZA.SharedRemoting;
using System.Collections;
using BMCreditCardInterface;
// using Aspose.Words.MailMerging; (nothing of it is used here)
// using Benchmark.Business.Helpers; (declared nowhere in the suite)
using Benchmark.Core.Entities;
using Benchmark.Core.Interfaces;
using Benchmark.Core.Model;
// using Benchmark.Core.Types; (declared nowhere in the suite)

namespace Benchmark.Business
{
    /// <summary>
    /// Service for the current user's filings. Every public method takes the eFile it works on as
    /// an argument, so besides the injected collaborators the only per-instance state is the upload
    /// folder.
    /// </summary>
    public class EFile : BaseBusiness
    {
        /// <summary>
        /// Lookup source for docket codes, party types, court and case types, the user's filings
        /// and application templates; each call goes through Execute with a lambda.
        /// </summary>
        private readonly IEnumerable<IEFile> _repository;
        /// <summary>
        /// Read only by CreateEfileDocuments, for the WebSeparateEfileSubmissionsPerDocument flag.
        /// </summary>
        private readonly IEnumerable<ISettings> _settingsRepository;
        /// <summary>
        /// Address check used by ValidateApplication through IsValidAddressForWeaponLicense.
        /// </summary>
        private readonly IWeaponLicenseProvider _weaponLicenseProvider;
        /// <summary>
        /// Supplies template field values from a case, creates the docket for a generated template
        /// and loads the document template of an application group.
        /// </summary>
        private readonly DocumentTemplateInfo _documentTemplateInfo;
        /// <summary>
        /// Loads document templates and renders them in GenerateApplicationTemplate.
        /// </summary>
        private readonly DocumentTemplateHelper _documentTemplateHelper;
        /// <summary>
        /// Used only by ExistingFile, to normalize a typed case number and load the case summary.
        /// </summary>
        private readonly CourtCase _courtCaseService;
        /// <summary>
        /// Backs SaveFilingXML, GetEFilesToSendBack and CompleteEFile.
        /// </summary>
        private readonly IEnumerable<IEFileRecording> _recordingRepository;
        /// <summary>
        /// Null or empty means the folder is taken from User.UploadPath on the next read.
        /// </summary>
        private string _uploadPath;

        /// <summary>
        /// Copies the user's upload folder on the first read while unset or empty. Setting it
        /// overrides the folder for this instance; setting null or empty makes the next read fall
        /// back to the user's folder again.
        /// </summary>
        public string UploadPath
        {
            get
            {
                if (string.IsNullOrEmpty(_uploadPath))
                {
                    _uploadPath = this.User.UploadPath;
                }
                return _uploadPath;
            }
            set { _uploadPath = value; }
        }

        /// <summary>
        /// Stores the collaborators as given, with no null checks. Connection, user, log, settings
        /// and cache go to BaseBusiness, which supplies the Connection, User and Settings members
        /// used below.
        /// </summary>
        public EFile(ConnectionInfo connection, IUser user, IEnumerable<IEFile> repository, IEnumerable<ISettings> settingsRepository, IEnumerable<ILog> log, IWeaponLicenseProvider weaponLicenseProvider, CourtCase courtCaseService, DocumentTemplateInfo documentTemplateInfo, ISetting settings, ICache cache, DocumentTemplateHelper documentTemplateHelper, IEnumerable<IEFileRecording> recordingRepository) : base(connection, user, log, settings, cache)
        {
            _recordingRepository = recordingRepository;
            _repository = repository;
            _settingsRepository = settingsRepository;
            _courtCaseService = courtCaseService;
            _weaponLicenseProvider = weaponLicenseProvider;
            _documentTemplateInfo = documentTemplateInfo;
            _documentTemplateHelper = documentTemplateHelper;
        }

        /// <summary>
        /// Stream variant: reads the whole stream into a byte array, then hands off to the private
        /// overload that knows the document type. contentLength is logged and stored exactly as
        /// passed, not measured from the bytes.
        /// </summary>
        public eFileDocument AddDocument(eFile eFile, Stream stream, int contentLength, string contentType, string fileName, int docketCodeId, string description, int index, bool bSaveImage = false, int type = 0)
        {
            var bytes = ByteArray.AsByteArray(stream);
            return AddDocument(eFile, bytes, contentLength, contentType, fileName, docketCodeId, description, index, type);
        }

        /// <summary>
        /// Adds or replaces one uploaded document. The file goes under UploadPath and its pages are
        /// counted. Exceptions are not thrown: the log entry records ERROR, the exception is
        /// attached to the document when one was chosen, and the method returns that document or
        /// null. Callers must check both the return value and document.Error.
        /// </summary>
        private eFileDocument AddDocument(eFile eFile, byte[] bytes, int contentLength, string contentType, string fileName, int docketCodeId, string description, int index, int type)
        {
            var action = new EFileLogEntry();
            action.Action = "ADD EFILE DOCUMENT";
            action.AddParam("ContentLength", contentLength);
            action.AddParam("ContentType", contentType);
            action.AddParam("FileName", fileName);
            action.AddParam("DocketCodeID", docketCodeId);
            action.AddParam("Description", description);
            action.AddParam("Index", index);
            long filingNumber = -1;
            // TryParse sets filingNumber to 0 when CrossRefNumber is not a number, such as the
            // GUID NewFile assigns, so the log then shows 0 rather than the -1 set above.
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            // The entry is written before any work; the finally block updates the same entry with
            // the outcome.
            WriteEFileLogEntry(action);
            eFileDocument document = null;
            try
            {
                bool isNewDocument = false;
                // A PDF upload reuses the filing's existing PDF document, so there is at most one,
                // and replaces the parcel legal description with fixed exhibit wording that
                // DeleteDocument clears again. A null Parcel throws here and ends in the catch.
                if (type == (int)DocumentType.Pdf)
                {
                    document = eFile.Documents.FirstOrDefault(x => x.Type == (int)DocumentType.Pdf);
                    eFile.Parcel.LegalDescription = "ATTACHED HERETO AS EXHIBIT ‘A’ AND INCORPORATED HEREIN AS THOUGH FULLY SET FORTH.";
                }
                // The index is read only when no PDF document was picked above; a second PDF
                // upload therefore overwrites the first one's metadata instead of adding a
                // document.
                if (document is null)
                {
                    if (index == -1)
                    {
                        document = new eFileDocument();
                        isNewDocument = true;
                    }
                    else
                    {
                        // A non-negative index reuses the document at that position, such as a
                        // placeholder added by GetDocketCodes. An index outside the list throws,
                        // so the catch logs ERROR and the method returns null.
                        document = eFile.Documents[index];
                    }
                }
                // Metadata is set on new and reused documents alike, so uploading into a slot
                // again replaces the previous file's name, size and content type.
                document.EFileDescription = description;
                document.DocketCodeId = docketCodeId;
                document.FileSize = contentLength;
                document.FileType = contentType;
                document.Upload = true;
                document.UserFileName = fileName;
                // A description starting with evidence, ignoring case, forces the Evidence type,
                // which ValidateDocuments exempts from the page-count check; any other description
                // keeps the type passed in.
                document.Type = description.StartsWith("evidence", StringComparison.CurrentCultureIgnoreCase) ? (int)DocumentType.Evidence : type;
                // A new document is appended and then takes its list position as Index: with two
                // documents already present it gets Index 2.
                if (isNewDocument)
                {
                    eFile.Documents.Add(document);
                    document.Index = eFile.Documents.IndexOf(document);
                }
                if (String.IsNullOrEmpty(UploadPath))
                {
                    UploadPath = this.User.UploadPath;
                }
                var tNow = DateTime.Now;
                // Name is cross-reference, Index + 1, the day as yyyyMMdd and the extension from
                // the user's last dot, e.g. {CrossRef}_3_{yyyyMMdd}.pdf for Index 2 and brief.pdf.
                // A name without a dot makes Substring(-1) throw into the catch. Two uploads into
                // one slot on the same day with the same extension get the same name.
                document.TempFileName = string.Format("{0}_{1}_{2}{3}", eFile.CrossRefNumber, document.Index + 1, tNow.ToString("yyyyMMdd"), fileName.Substring(fileName.LastIndexOf('.')));
                // Folder and name are joined with no separator, so UploadPath has to end with one.
                var path = string.Format("{0}{1}", UploadPath, document.TempFileName);
                ByteArray.WriteFile(path, bytes);
                // PDF uploads are counted as one page without reading the file; other files are
                // counted by GetPageCount, which returns -1 for anything but a readable .pdf or
                // .tif. PageCountInitial records whether that count was positive.
                if (type == (int)DocumentType.Pdf)
                {
                    document.PageCount = 1;
                    document.PageCountInitial = document.PageCount > 0;
                }
                else
                {
                    document.PageCount = GetPageCount(path);
                    document.PageCountInitial = document.PageCount > 0;
                }
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
                if (document != null)
                {
                    document.Error = ex;
                }
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return document;
        }

        /// <summary>
        /// Public byte-array variant without a type argument. It never reuses an existing PDF
        /// document, leaves Type and PageCountInitial as the document already had them, and always
        /// counts pages from the written file. Errors are handled as in the private overload:
        /// logged, attached to the document when one exists, and null is returned when the index
        /// was invalid.
        /// </summary>
        public eFileDocument AddDocument(eFile eFile, byte[] bytes, int contentLength, string contentType, string fileName, int docketCodeId, string description, int index, bool bSaveImage = false)
        {
            var action = new EFileLogEntry();
            action.Action = "ADD EFILE DOCUMENT";
            action.AddParam("ContentLength", contentLength);
            action.AddParam("ContentType", contentType);
            action.AddParam("FileName", fileName);
            action.AddParam("DocketCodeID", docketCodeId);
            action.AddParam("Description", description);
            action.AddParam("Index", index);
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            eFileDocument document = null;
            try
            {
                bool isNewDocument = false;
                // -1 appends a new document; any other value must be a valid position in
                // eFile.Documents, or the catch ends with a null return.
                if (index == -1)
                {
                    document = new eFileDocument();
                    isNewDocument = true;
                }
                else
                {
                    document = eFile.Documents[index];
                }
                document.DocketCodeId = docketCodeId;
                document.EFileDescription = description;
                document.FileSize = contentLength;
                document.FileType = contentType;
                document.Upload = true;
                document.UserFileName = fileName;
                if (isNewDocument)
                {
                    eFile.Documents.Add(document);
                    document.Index = eFile.Documents.IndexOf(document);
                }
                if (String.IsNullOrEmpty(UploadPath))
                {
                    UploadPath = this.User.UploadPath;
                }
                var tNow = DateTime.Now;
                document.TempFileName = string.Format("{0}_{1}_{2}{3}", eFile.CrossRefNumber, document.Index + 1, tNow.ToString("yyyyMMdd"), fileName.Substring(fileName.LastIndexOf('.')));
                var path = string.Format("{0}{1}", UploadPath, document.TempFileName);
                ByteArray.WriteFile(path, bytes);
                // A -1 result for anything but a readable PDF or TIF makes ValidateDocuments
                // reject the document. Because this overload never sets Type, only a Type already
                // set to Evidence exempts it.
                document.PageCount = GetPageCount(path);
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
                if (document != null)
                {
                    document.Error = ex;
                }
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return document;
        }

        /// <summary>
        /// Appends a blank party, with an empty Core.Party and no case party type, and returns its
        /// list position for the caller to fill through UpdateParty; returns -1 when anything
        /// throws. Until a type is set, CreateEfileParties and CreateCase's plaintiff and defendant
        /// search skip the party.
        /// </summary>
        public int AddParty(eFile file)
        {
            var action = new EFileLogEntry();
            action.Action = "ADD PARTY TO EFILE";
            long filingNumber = -1;
            long.TryParse(file.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            int index = -1;
            try
            {
                var eParty = new eFileParty(file.Parties.Count - 1, false);
                eParty.Party = new Core.Party();
                file.Parties.Add(eParty);
                index = file.Parties.IndexOf(eParty);
                action.ActionResult = "SUCCESS";
                action.Result = "PartyIndex=" + index.ToString();
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return index;
        }

        /// <summary>
        /// Deletes a filing that has already been saved, loading it by eFile.EFileId on a dedicated
        /// data layer. Unlike most methods here, it writes its log entry only once, in finally,
        /// after the outcome is known. Failures are logged, not thrown.
        /// </summary>
        public void CancelFiling(eFile eFile)
        {
            var action = new EFileLogEntry();
            action.Action = "CANCEL EFILING";
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            try
            {
                // The nested using disposes the data layer before the global that holds it.
                using (var global = new cGlobal())
                {
                    using (global.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0))
                    {
                        // The global and its Settings are both loaded from the connection's
                        // settings group before any record is built on them, as in most methods of
                        // this class.
                        global.Load(Connection.SettingsGroup, false);
                        global.Settings.Load(Connection.SettingsGroup);
                        var tFile = new cEfile(global.DataLayer.DataBase, global);
                        tFile.Load(eFile.EFileId);
                        // EfileType is the text CreateEfileRecord stored from the Existing flag,
                        // compared upper-cased. Only a NEW filing also deletes the case that
                        // CreateCase made for it; for an existing case only the filing record is
                        // removed.
                        if (tFile.EfileType.ToUpper() == "NEW")
                        {
                            tFile.Delete(true);
                            var tCase = new cCase(global.DataLayer.DataBase, global);
                            tCase.Load(eFile.CaseId);
                            tCase.Delete(true);
                        }
                        else
                        {
                            tFile.Delete(true);
                        }
                    }
                }
                // Assigning null only clears the parameter; the caller's eFile object keeps its
                // data.
                eFile = null;
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                WriteEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Loads the party types allowed for the filing's court and case type into file.PartyTypes.
        /// Only for a filing without parties does it also seed one empty party per required type.
        /// The logged result counts file.Parties, including parties that existed before the call.
        /// </summary>
        public void CasePartyTypes(ref eFile file)
        {
            var action = new EFileLogEntry();
            action.Action = "LOAD EFILE PARTY TYPES";
            long filingNumber = -1;
            long.TryParse(file.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                file.PartyTypes = GetCasePartyTypesForCourtType(file.CourtType, file.CaseType);
                // Seeding happens once: later calls refresh PartyTypes but leave existing parties
                // alone, so required types are not added twice.
                if (file.Parties.Count == 0)
                {
                    foreach (var partyType in file.PartyTypes)
                    {
                        if (partyType.Required)
                        {
                            // The constructor receives the current count, which equals the
                            // position the new party takes; added is set as UpdateParty does for
                            // edited parties.
                            file.Parties.Add(new eFileParty(file.Parties.Count, false)
                            {
                                Party = new Core.Party(),
                                CasePartyType = partyType,
                                added = true
                            });
                        }
                    }
                }
                action.ActionResult = "SUCCESS";
                action.Result = file.Parties.Count.ToString() + " party types loaded for EFile.";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Writes the filing's case to the court database and copies its CaseId and outstanding
        /// total back to eFile. With CaseId 0 a new case is created with plaintiff, defendant,
        /// claim amount, jury flag and fees. Otherwise the case is loaded and only its open date,
        /// types and creator are overwritten. Both paths register the e-filed case, handle
        /// application filings and link the user as attorney where parties are filed on behalf of.
        /// Failures are rethrown wrapped.
        /// </summary>
        public void CreateCase(eFile eFile)
        {
            var action = new EFileLogEntry();
            action.Action = "CREATE EFILE CASE";
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                using (var g = CreateGlobal())
                {
                    // Turns off automatic docketing on this global for every save below, the fee
                    // rows included.
                    if (eFile.SuppressAutoDockets) g.EnableAutoDocketing = false;
                    bool newCase = eFile.CaseId == 0;
                    using (var tCase = new cCase(g.DataLayer.DataBase, g))
                    {
                        if (!newCase)
                        {
                            tCase.Load(eFile.CaseId);
                        }
                        // These assignments also run for a loaded case, so an existing case gets
                        // today's open year and date and the filing's court type, case type and
                        // creator when it is saved below.
                        tCase.CaseOpenYear = DateTime.Now.Year;
                        tCase.CaseOpenDate = DateTime.Now;
                        tCase.CourtTypeID = eFile.CourtType;
                        tCase.CaseTypeID = eFile.CaseType;
                        tCase.CreateByUserID = User.PartyId;
                        // Remain 0 when no matching party is found; CreateNewEFileCase then
                        // receives 0 for that side.
                        int defendantID = 0;
                        int plaintiffID = 0;
                        if (newCase)
                        {
                            // Only parties with both a Party and a CasePartyType count. For
                            // ordinary filings the last party with a Defendant or Plaintiff
                            // special use code wins: D1 (PartyId 10) followed by D2 (PartyId 11)
                            // leaves defendantID at 11. Application filings instead get new party
                            // records from SetApplicationParty and skip the switch.
                            foreach (var ep in eFile.Parties.Where(p => p.Party != null).ToList())
                            {
                                if (ep.CasePartyType != null)
                                {
                                    if (eFile.Application)
                                    {
                                        SetApplicationParty(g, tCase, ref defendantID, ref plaintiffID, ep);
                                        continue;
                                    }

                                    switch (ep.CasePartyType.SpecialUseCode)
                                    {
                                        case (int)CasePartyTypeSpecialUseCode.Defendant:
                                            defendantID = ep.Party.PartyId;
                                            break;
                                        case (int)CasePartyTypeSpecialUseCode.Plaintiff:
                                            plaintiffID = ep.Party.PartyId;
                                            break;
                                    }
                                }                                
                            }
                            // A zero or negative claim amount and a false jury indicator leave the
                            // case's own values untouched.
                            if (eFile.CaseClaimAmount > 0) tCase.ClaimAmount = eFile.CaseClaimAmount;
                            if (eFile.CaseJuryDemandIndicator) tCase.Jury = true;
                            // Saving first gives the case the CaseID that each new fee row copies.
                            // CaseFees.Save then stores the fee list the case holds before the
                            // filing's fees are merged in.
                            tCase.Save(DateTime.Now);
                            tCase.CaseFees.Save();
                            // Merges the filing's fees into the case by trimmed FeeCode. A code
                            // the case lacks becomes a new row. A code it already has becomes
                            // another row only when the case type's fee template allows multiples;
                            // otherwise the existing row's Assessed takes the filing's value, or
                            // stays as is when no template matches. Example: FIL already on the
                            // case with AllowMultiple false updates that row; with AllowMultiple
                            // true a second FIL row is added.
                            List<CourtCaseFee> newCaseFees = eFile.Fees.CaseFees();
                            foreach (CourtCaseFee newCaseFee in newCaseFees)
                            {
                                bool allowed = true;
                                foreach (cCaseFee tCaseFee in tCase.CaseFees)
                                {
                                    if (tCaseFee.FeeCode.Trim() == newCaseFee.FeeCode.Trim())
                                    {
                                        allowed = false;
                                        // Finds the case type's fee template by the existing row's
                                        // FeeID; a case without a CaseType gives null, and the
                                        // match counts as a plain duplicate. Only the first
                                        // template found is used.
                                        IEnumerable<cCaseTypeFee> feeTemplateByCaseType = tCase.CaseType == null ? null : tCase.CaseType.CaseTypeFees.Where(caseFee => caseFee.FeeID == tCaseFee.FeeID);
                                        if (feeTemplateByCaseType != null && feeTemplateByCaseType.LongCount() > 0)
                                        {
                                            cFee feeObject = feeTemplateByCaseType.ElementAt(0).Fee; 
                                            if (feeObject != null && feeObject.AllowMultiple)
                                            {
                                                allowed = true;
                                                break;
                                            }
                                            allowed = false;
                                            // Overwrites Assessed on the case fee found by the
                                            // existing row's ID instead of adding a row.
                                            tCase.CaseFees[tCaseFee.ID].Assessed = newCaseFee.Assessed;
                                        }
                                    }
                                }
                                if (allowed)
                                {
                                    // Each allowed filing fee becomes a saved case fee row. FeeID
                                    // is resolved from the fee code, Fine-type fees get
                                    // BaseFineAmount 1, and TotalFee takes the filing fee's
                                    // Outstanding value (ExistingFile uses Amount).
                                    using (var caseFee = tCase.CaseFees.CreateNew())
                                    {
                                        try
                                        {
                                            caseFee.FeeID = cCaseFee.GetFeeIDByFeeCode(newCaseFee.FeeCode, g.DataLayer);
                                            var feeID = caseFee.FeeID;
                                            if (caseFee.Fee != null && caseFee.Fee.FeeType == (int)eFeeType.Fine)
                                            {
                                                caseFee.BaseFineAmount = 1;
                                            }
                                            caseFee.Assessed = newCaseFee.Assessed;
                                            caseFee.TotalFee = newCaseFee.Outstanding;
                                            caseFee.CaseID = tCase.CaseID;
                                            caseFee.Save(DateTime.Now);
                                            tCase.CaseFees.Save(DateTime.Now);
                                        }
                                        catch (Exception ex)
                                        {
                                            action.Action = "FEES";
                                            action.ActionResult = "ERROR";
                                            action.ErrorInfo = ex.Message;
                                            WriteEFileLogEntry(action);
                                            eFile.ExceptionMessage = "Fee Code did not match a Fee ID. See tblEFileLog.";
                                        }
                                        finally
                                        {
                                            // Reloading the fee list after every attempt lets the
                                            // duplicate scan for the next filing fee see the row
                                            // just added.
                                            tCase.RefreshCaseFees();
                                        }
                                    }
                                }
                            }
                        }
                        // Saved on both paths; for a loaded case this is its only save.
                        // Application filings pass 0 for plaintiff and defendant, and
                        // HandleEFileApplication sets those sides right after.
                        tCase.Save(DateTime.Now);
                        tCase.CreateNewEFileCase(DateTime.Now, eFile.Application ? 0 : plaintiffID, eFile.Application ? 0 : defendantID, 0);
                        HandleEFileApplication(eFile, tCase, defendantID, plaintiffID);
                        int pAttyID = 0;
                        // For each party filed on behalf of, the filing user is added once as an
                        // ATT case party if not already on the case, then set as attorney on the
                        // case party matching that party. pAttyID is set only in the iteration
                        // that creates the row; if the user was already a case party it stays 0.
                        foreach (var p in eFile.Parties.Where(x => x.OnBehalfOf))
                        {
                            if (!tCase.CaseParties.Any(x => x.PartyID == User.PartyId))
                            {
                                var pAtty = tCase.CaseParties.CreateNew("ATT");
                                pAtty.PartyID = User.PartyId;
                                pAtty.Save();
                                pAttyID = pAtty.PartyID;
                            }
                            var attyCase = tCase.CaseParties.FirstOrDefault(x => x.PartyID == p.Party.PartyId);
                            if (attyCase != null)
                            {
                                attyCase.AddAttorney(pAttyID);
                            }
                        }
                        // CaseId and AmountDue flow back to eFile for CreateEfileRecord (CaseID,
                        // FeeAmount) and for payment processing.
                        eFile.CaseId = tCase.CaseID;
                        eFile.AmountDue = tCase.TotalAmountOutstanding;
                    }
                }
                action.ActionResult = "SUCCESS";
                WriteEFileLogEntry(action);
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
                WriteEFileLogEntry(action);
                // The original exception becomes InnerException. SubmitFiling, which reaches this
                // method through CreateEfileRecord, wraps it once more.
                throw new Exception("Create eFileCase Failed", ex);
            }
        }

        /// <summary>
        /// Finishes an application filing's case; other filings pass through untouched. It records
        /// the parties from SetApplicationParty as first defendant and plaintiff and writes the
        /// entered form values into the case. It then saves those parties, the marriages and the
        /// remark, and renders the application document from the saved case.
        /// </summary>
        private void HandleEFileApplication(eFile eFile, cCase tCase, int defendantID, int plaintiffID)
        {
            if (eFile.Application)
            {
                tCase.FirstDefendantID = defendantID;
                tCase.FirstPlaintiffID = plaintiffID;
                // Uses eFile.CourtTypeApplicationTemplates as definitions and
                // eFile.ApplicationTemplates as entered values; nothing is written unless both are
                // non-empty.
                SaveApplicationFields(eFile, tCase, eFile.CourtTypeApplicationTemplates);
                // The null-conditional saves let an application without a responding or filing
                // party skip that side.
                tCase.FirstDefendant?.Save();
                tCase.FirstDefendant?.Party.Save();
                tCase.FirstPlaintiff?.Save();
                tCase.FirstPlaintiff?.Party.Save();
                tCase.CaseMarriages.Save();
                tCase.Remark = eFile.Remark;
                tCase.Save();
                GenerateApplicationTemplate(eFile, tCase);
            }
        }

        /// <summary>
        /// Renders the chosen document template from case data plus the values entered in
        /// eFile.ApplicationTemplates, and keeps the result in eFile.GenerateDocumentTemplate. When
        /// the template names a docket code, the result is also docketed on the case with
        /// eFile.DocumentTemplateDocketText, sourced to tblEfile and eFile.EFileId. A
        /// DocumentTemplateId of 0 or less skips all of it.
        /// </summary>
        private void GenerateApplicationTemplate(eFile eFile, cCase tCase)
        {
            if (eFile.DocumentTemplateId > 0)
            {
                var template = this.GetDocumentTemplateForApplication(tCase, eFile.DocumentTemplateId, eFile.ApplicationTemplates);
                eFile.GenerateDocumentTemplate = _documentTemplateHelper.GetPDFFromTemplate(template, this.User.PartyId, template.FileContent, template.FieldList, false);
                if (template.DocketCodeId > 0)
                {
                    _documentTemplateInfo.CreateCaseDocketForTemplate(template.DocketCodeId, eFile.DocumentTemplateDocketText, eFile.GenerateDocumentTemplate, "tblEfile", eFile.EFileId, tCase);
                }
            }
        }

        /// <summary>
        /// Creates a new, active, otherwise empty party record for an application filing's party
        /// and adds it to the case under that party's type. Responding or Defendant-coded types
        /// fill the defendant side, and filing or Plaintiff-coded types the plaintiff side, each
        /// only while the case has no first party there. The new PartyID goes back to eParty.Party
        /// and the matching ref argument. No name or address is copied here.
        /// </summary>
        private static void SetApplicationParty(cGlobal g, cCase tCase, ref int defendantID, ref int plaintiffID,
            eFileParty eParty)
        {
            if (eParty.CasePartyType.RespondingParty || eParty.CasePartyType.SpecialUseCode == (int)CasePartyTypeSpecialUseCode.Defendant)
            {
                if (tCase.FirstDefendant == null)
                {
                    using (var tParty = new cParty(g.Database, g))
                    {
                        tParty.Active = true;
                        tParty.Save();
                        eParty.Party.PartyId = tParty.PartyID;
                        var caseParty = tCase.CaseParties.CreateNew(eParty.CasePartyType.CasePartyType);
                        caseParty.PartyID = tParty.PartyID;
                    }

                    // Returning here keeps a type that is both responding and filing from also
                    // taking the plaintiff side; when the defendant side is already filled, such a
                    // type falls through to the plaintiff check.
                    defendantID = eParty.Party.PartyId;
                    return;
                }
            }

            if (eParty.CasePartyType.FilingParty || eParty.CasePartyType.SpecialUseCode == (int)CasePartyTypeSpecialUseCode.Plaintiff)
            {
                if (tCase.FirstPlaintiff == null)
                {
                    using (var tParty = new cParty(g.Database, g))
                    {
                        tParty.Active = true;
                        tParty.Save();
                        eParty.Party.PartyId = tParty.PartyID;
                        var caseParty = tCase.CaseParties.CreateNew(eParty.CasePartyType.CasePartyType);
                        caseParty.PartyID = tParty.PartyID;
                    }

                    plaintiffID = eParty.Party.PartyId;
                }
            }
        }

        /// <summary>
        /// Builds an unsaved Core.Party from raw form text. Every text field except Zip is trimmed
        /// and upper-cased, so a null in any of them throws. An empty or unparseable dateOfBirth
        /// leaves DOB at DateTime.MinValue, the value TryParse assigns on failure.
        /// </summary>
        public Core.Party CreateParty(string lastName, string middleName, string firstName, string address, string address2, string city, string state, string zip, string dateOfBirth, string ssn)
        {
            DateTime dob;
            DateTime.TryParse(dateOfBirth, out dob);
            var party = new Core.Party();
            party.LastOrBusinessName = lastName.Trim().ToUpper();
            party.FirstName = firstName.Trim().ToUpper();
            party.MiddleName = middleName.Trim().ToUpper();
            party.Address1 = address.Trim().ToUpper();
            party.Address2 = address2.Trim().ToUpper();
            party.City = city.Trim().ToUpper();
            party.State = state.Trim().ToUpper();
            party.Zip = zip;
            party.DOB = dob;
            party.SSN = ssn.Trim().ToUpper();
            return party;
        }

        /// <summary>
        /// Removes the document at position i: deletes its uploaded file, drops it from
        /// eFile.Documents and renumbers the rest. Removing the PDF document also clears the legal
        /// description AddDocument wrote for it. The entry leaves the list even when the file
        /// delete fails, because finally removes any document not already removed.
        /// </summary>
        public void DeleteDocument(eFile eFile, int i)
        {
            var action = new EFileLogEntry();
            action.Action = "DELETE EFILE DOCUMENT";
            action.AddParam("Index", i);
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            var delete = false;
            try
            {
                var document = eFile.Documents[i];
                var filePath = string.Format("{0}{1}", UploadPath, document.TempFileName);
                // File.Delete does not throw when the file is already gone.
                File.Delete(filePath);
                if (document.Type == (int)DocumentType.Pdf)
                {
                    eFile.Parcel.LegalDescription = null;
                    eFile.Documents.RemoveAt(i);
                    // Marks the entry as removed so finally does not remove a second document at
                    // the same position.
                    delete = true;
                }
                action.ActionResult = "SUCCESS";
                action.Result = "FilePath=" + filePath;
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                if (delete == false)
                {
                    eFile.Documents.RemoveAt(i);
                }
                // Renumbers Index to match list positions: removing position 1 of three gives the
                // former position 2 Index 1. TempFileName is not renamed, so the number inside it
                // can differ from Index afterwards.
                var j = 0;
                foreach (var d in eFile.Documents)
                {
                    d.Index = j++;
                }
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Removes the party at index from the in-memory filing; an index outside the list is
        /// logged as an error and nothing changes.
        /// </summary>
        public void DeleteParty(eFile eFile, int index)
        {
            var action = new EFileLogEntry();
            action.Action = "DELETE PARTY FROM EFILE";
            action.AddParam("Index", index);
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                var eParty = eFile.Parties[index];
                eFile.Parties.RemoveAt(index);
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Returns the docket codes that can be filed for a court and case type, adding no
        /// placeholder documents as GetDocketCodes does. On failure it logs ERROR and returns the
        /// empty collection created first. A null from the repository makes reading Count throw
        /// into the catch, and then null is returned.
        /// </summary>
        public DocketCodes DocumentTypes(int courtTypeId, int caseTypeId, string refNumber)
        {
            var action = new EFileLogEntry();
            action.Action = "LOAD DOCUMENT TYPES";
            action.AddParam("CourtTypeID", courtTypeId);
            action.AddParam("CaseTypeID", caseTypeId);
            long filingNumber = -1;
            long.TryParse(refNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            var documentTypes = new DocketCodes();
            try
            {
                documentTypes = _repository.Execute(x => x.GetDocketCodes(courtTypeId, caseTypeId));
                action.ActionResult = "SUCCESS";
                action.Result = documentTypes.Count.ToString() + " document types (docket codes) loaded.";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return documentTypes;
        }

        /// <summary>
        /// Lists the current user's filings and fills each one's CaseStyle from the court database,
        /// reading on a session signed in as the user's party. No log entry is written. A null or
        /// empty result is returned without opening the database.
        /// </summary>
        public eFiles eFilingsForParty()
        {
            var files = _repository.Execute(x => x.GetFilingsForParty(User.PartyId));
            if (files != null && files.Count() > 0)
            {
                using (var g = new cGlobal())
                {
                    using (g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0))
                    {
                        g.Load(Connection.SettingsGroup, false);
                        g.Settings.Load(Connection.SettingsGroup);
                        {
                            using (var p = new cParty(g.DataLayer.DataBase, g))
                            {
                                p.Load(User.PartyId);
                                // Signs in only when the load found a party record with a positive
                                // PartyID; otherwise the case styles are read without a signed-in
                                // user.
                                if (p != null && p.PartyID > 0)
                                {
                                    g.DataLayer.LoginUser(p.UserLogin, p.UserPassword, false, false, true);
                                }
                            }
                            foreach (var file in files)
                            {
                                file.CaseStyle = g.GetCaseCaseStyle(file.CaseId);
                            }
                        }
                    }
                }
            }
            return files;
        }

        /// <summary>
        /// Same as eFilingsForParty, limited to the filings the repository returns for fromDate and
        /// toDate.
        /// </summary>
        public eFiles eFilingsForPartyDateRange(DateTime fromDate, DateTime toDate)
        {
            var files = _repository.Execute(x => x.GetFilingsForPartyDateRange(User.PartyId, fromDate, toDate));
            if (files != null && files.Count() > 0)
            {
                using (var g = new cGlobal())
                {
                    using (g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0))
                    {
                        g.Load(Connection.SettingsGroup, false);
                        g.Settings.Load(Connection.SettingsGroup);
                        {
                            using (var p = new cParty(g.DataLayer.DataBase, g))
                            {
                                p.Load(User.PartyId);
                                if (p != null && p.PartyID > 0)
                                {
                                    g.DataLayer.LoginUser(p.UserLogin, p.UserPassword, false, false, true);
                                }
                            }
                            foreach (var file in files)
                            {
                                file.CaseStyle = g.GetCaseCaseStyle(file.CaseId);
                            }
                        }
                    }
                }
            }
            return files;
        }

        /// <summary>
        /// Points the filing at an existing case and adds the filing's fees to it. caseId 0 finds
        /// the case by the typed caseNumber, normalized first; any other caseId loads that case
        /// directly. Both paths copy number, style and types to eFile, return number and style
        /// through the ref arguments, save each filing fee as a new case fee row and set AmountDue.
        /// The log entry is written at the start and again in finally.
        /// </summary>
        public void ExistingFile(eFile eFile, int caseId, ref string caseNumber, ref string caseStyle)
        {
            var action = new EFileLogEntry();
            action.Action = "UPDATE EXISTING EFILE COURT CASE";
            action.AddParam("CaseID", caseId);
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                if (caseId == 0)
                {
                    // The case service's text NOT FOUND means no match; nothing on the filing
                    // changes and the method still logs SUCCESS.
                    caseNumber = _courtCaseService.GetFormattedCaseNumber(caseNumber, false, true);
                    if (caseNumber != "NOT FOUND")
                    {
                        var eCase = _courtCaseService.LoadCaseThumbnail(caseNumber);
                        eFile.PageOrder = new eFilePageOrder(true, false);
                        eFile.CaseId = eCase.CaseId;
                        eFile.CaseNumber = caseNumber = eCase.CaseNumber;
                        eFile.CaseStyle = caseStyle = eCase.CaseStyle;
                        // Only this lookup assigns a cross-reference, and only when the filing has
                        // none; the caseId branch keeps whatever CrossRefNumber the filing had.
                        eFile.CrossRefNumber = string.IsNullOrEmpty(eFile.CrossRefNumber) ? Guid.NewGuid().ToString() : eFile.CrossRefNumber;
                        eFile.CourtType = eCase.CourtTypeID;
                        eFile.CourtTypeDescription = eCase.CourtTypeDescription;
                        eFile.CaseType = eCase.CaseTypeID;
                        eFile.CaseTypeDescription = eCase.CaseTypeDescription;
                        // Runs after CourtType and CaseType are copied from the case, because it
                        // queries party types by them; required parties are seeded only if the
                        // filing has none.
                        CasePartyTypes(ref eFile);
                        using (var global = new cGlobal())
                        {
                            using (global.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0))
                            {
                                global.Load(Connection.SettingsGroup, false);
                                // SuppressAutoDockets turns off automatic docketing for the fee
                                // saves on this global.
                                if (eFile.SuppressAutoDockets) global.EnableAutoDocketing = false;
                                using (var tCase = new cCase(global.DataLayer.DataBase, global))
                                {
                                    tCase.Load(eCase.CaseId);
                                    // Each call adds every filing fee as a new row, with no check
                                    // against fee codes the case already has; TotalFee takes the
                                    // fee's Amount here.
                                    tCase.CaseFees.Save();
                                    List<CourtCaseFee> newCaseFees = eFile.Fees.CaseFees();
                                    foreach (CourtCaseFee newCaseFee in newCaseFees)
                                    {
                                        using (var caseFee = tCase.CaseFees.CreateNew())
                                        {
                                            try
                                            {
                                                caseFee.FeeID = cCaseFee.GetFeeIDByFeeCode(newCaseFee.FeeCode, global.DataLayer);
                                                var feeID = caseFee.FeeID;
                                                if (caseFee.Fee != null && caseFee.Fee.FeeType == (int)eFeeType.Fine)
                                                {
                                                    caseFee.BaseFineAmount = 1;
                                                }
                                                caseFee.Assessed = newCaseFee.Assessed;
                                                caseFee.TotalFee = newCaseFee.Amount;
                                                caseFee.CaseID = tCase.CaseID;
                                                caseFee.Save(DateTime.Now);
                                                tCase.CaseFees.Save(DateTime.Now);
                                            }
                                            catch (Exception ex)
                                            {
                                                action.Action = "FEES";
                                                action.ActionResult = "ERROR";
                                                action.ErrorInfo = ex.Message;
                                                WriteEFileLogEntry(action);
                                                eFile.ExceptionMessage = "Fee Code did not match a Fee ID. See tblEFileLog.";
                                            }
                                        }
                                    }
                                    // AmountDue is taken from the case's TotalAmountOutstanding
                                    // after the new fees are saved.
                                    tCase.Save(DateTime.Now);
                                    eFile.AmountDue = tCase.TotalAmountOutstanding;
                                }
                            }
                        }
                    }
                }
                else
                {
                    // This branch does not call CasePartyTypes, so PartyTypes and the parties stay
                    // as they were.
                    var eCase = _courtCaseService.LoadCaseThumbnail(caseId, false);
                    eFile.PageOrder = new eFilePageOrder(true, false);
                    eFile.CaseId = eCase.CaseId;
                    eFile.CaseNumber = caseNumber = eCase.CaseNumber;
                    eFile.CaseStyle = caseStyle = eCase.CaseStyle;
                    eFile.CourtType = eCase.CourtTypeID;
                    eFile.CourtTypeDescription = eCase.CourtTypeDescription;
                    eFile.CaseType = eCase.CaseTypeID;
                    eFile.CaseTypeDescription = eCase.CaseTypeDescription;
                    using (var global = new cGlobal())
                    {
                        using (global.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0))
                        {
                            global.Load(Connection.SettingsGroup, false);
                            if (eFile.SuppressAutoDockets) global.EnableAutoDocketing = false;
                            using (var tCase = new cCase(global.DataLayer.DataBase, global))
                            {
                                tCase.Load(eCase.CaseId);
                                tCase.CaseFees.Save();
                                List<CourtCaseFee> newCaseFees = eFile.Fees.CaseFees();
                                foreach (CourtCaseFee newCaseFee in newCaseFees)
                                {
                                    using (var caseFee = tCase.CaseFees.CreateNew())
                                    {
                                        try
                                        {
                                            caseFee.FeeID = cCaseFee.GetFeeIDByFeeCode(newCaseFee.FeeCode, global.DataLayer);
                                            int feeID = caseFee.FeeID;
                                            if (caseFee.Fee != null && caseFee.Fee.FeeType == (int)eFeeType.Fine)
                                            {
                                                caseFee.BaseFineAmount = 1;
                                            }
                                            caseFee.Assessed = newCaseFee.Assessed;
                                            caseFee.TotalFee = newCaseFee.Amount;
                                            caseFee.CaseID = tCase.CaseID;
                                            caseFee.Save(DateTime.Now);
                                            tCase.CaseFees.Save(DateTime.Now);
                                        }
                                        catch (Exception ex)
                                        {
                                            action.Action = "FEES";
                                            action.ActionResult = "ERROR";
                                            action.ErrorInfo = ex.Message;
                                            WriteEFileLogEntry(action);
                                            eFile.ExceptionMessage = "Fee Code did not match a Fee ID. See tblEFileLog.";
                                        }
                                    }
                                }
                                tCase.Save(DateTime.Now);
                                eFile.AmountDue = tCase.TotalAmountOutstanding;
                            }
                        }
                    }
                }
                action.ActionResult = "SUCCESS";
                action.Result = "CaseNumber=" + caseNumber + ", CaseStyle=" + caseStyle;
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                WriteEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Returns the party types the repository allows for a court and case type. The filing
        /// number is logged as -1 because no filing is passed. On failure the empty collection
        /// created first is returned.
        /// </summary>
        public CourtCasePartyTypes GetCasePartyTypesForCourtType(int courtTypeId, int caseTypeId)
        {
            var action = new EFileLogEntry();
            action.Action = "GET CASE PARTY TYPES FOR COURT TYPE";
            action.AddParam("CourtTypeID", courtTypeId);
            long filingNumber = -1;
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            var partyTypes = new CourtCasePartyTypes();
            try
            {
                partyTypes = _repository.Execute(x => x.GetCasePartyTypesForCourtType(courtTypeId,caseTypeId));
                action.ActionResult = "SUCCESS";
                action.Result = partyTypes.Count.ToString() + " party types found.";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return partyTypes;

        }

        /// <summary>
        /// Returns the case types of a court type; NewFile scans them for the chosen case type's
        /// description. refNumber only feeds the log's filing number, so a GUID logs 0. On failure
        /// an empty collection is returned.
        /// </summary>
        public CourtCaseTypes GetCaseTypes(int courtTypeId, string refNumber)
        {
            var action = new EFileLogEntry();
            action.Action = "GET CASE TYPES";
            action.AddParam("CourtTypeID", courtTypeId);
            long filingNumber = -1;   
            long.TryParse(refNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            var caseTypes = new CourtCaseTypes();
            try
            {
                caseTypes = _repository.Execute(x => x.GetCaseTypes(courtTypeId));
                action.ActionResult = "SUCCESS";
                action.Result = caseTypes.Count.ToString() + " case types found.";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return caseTypes;
        }

        /// <summary>
        /// Returns the court types that NewFile scans for the chosen court type's description and
        /// code. On failure an empty collection is returned and the error is only logged.
        /// </summary>
        public CourtCaseCourtTypes GetCourtTypes(string refNumber)
        {
            var action = new EFileLogEntry();
            action.Action = "GET COURT TYPES";
            long filingNumber = -1;
            long.TryParse(refNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            var courtTypes = new CourtCaseCourtTypes();
            try
            {
                courtTypes = _repository.Execute(x => x.GetCourtTypes());
                action.ActionResult = "SUCCESS";
                action.Result = courtTypes.Count.ToString() + " court types found.";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return courtTypes;
        }

        /// <summary>
        /// Seeds the filing's documents, once, with a placeholder for every docket code flagged
        /// RequiredForNewEFile. Each placeholder is Required with empty file names, so
        /// ValidateDocuments rejects the filing until AddDocument fills that index.
        /// Documents.Loaded guards the seeding; later calls add nothing and return null, as a
        /// failed call does.
        /// </summary>
        public DocketCodes GetDocketCodes(int courtTypeId, int caseTypeId, eFile eFile)
        {
            var action = new EFileLogEntry();
            action.Action = "GET DOCKET CODES";
            action.AddParam("CourtTypeID", courtTypeId);
            action.AddParam("CaseTypeID", caseTypeId);
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            DocketCodes dockets = null;
            try
            {
                if (!eFile.Documents.Loaded)
                {
                    dockets = _repository.Execute(x => x.GetDocketCodes(courtTypeId, caseTypeId));
                    foreach (var d in dockets)
                    {
                        if (d.RequiredForNewEFile)
                        {
                            var eDocument = new eFileDocument();
                            eDocument.DocketCodeId = d.DocketCodeId;
                            eDocument.EFileDescription = d.EFileDescription;
                            eDocument.RequiredForNewEFile = d.RequiredForNewEFile;
                            eDocument.FileType = string.Empty;
                            eDocument.DocumentTemplateID = d.DocumentTemplateID;
                            eDocument.TempFileName = string.Empty;
                            eDocument.UserFileName = string.Empty;
                            eDocument.Required = true;
                            // Index is the position the placeholder is about to take, keeping
                            // Index equal to list position.
                            eDocument.Index = eFile.Documents.Count;
                            eFile.Documents.Add(eDocument);
                        }
                    }
                    // Set only after all placeholders are added. An exception midway leaves Loaded
                    // false, so the next call seeds again on top of the placeholders already
                    // there.
                    eFile.Documents.Loaded = true;
                }
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return dockets;
        }

        /// <summary>
        /// Hands the address to the injected weapon-license provider; ValidateApplication calls
        /// this for each address it checks.
        /// </summary>
        public ValidAddressResponse IsValidAddressForWeaponLicense(string address)
        {
            return _weaponLicenseProvider.IsValidAddress(address);
        }

        /// <summary>
        /// Starts a new filing for a court and case type. It sets the page order, application flag
        /// and type ids, assigns a fresh GUID cross-reference and loads party types, seeding
        /// required parties when none exist. It then looks up the court type description and code
        /// and the case type description; ids with no match leave them untouched. GetCourtTypes and
        /// GetCaseTypes write their own log entries in between.
        /// </summary>
        public void NewFile(eFile eFile, int courtType, int caseType, bool application = false)
        {
            var action = new EFileLogEntry();
            action.Action = "UPDATE NEW EFILE COURT CASE";
            action.AddParam("CourtType", courtType);
            action.AddParam("CaseType", caseType);
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                eFile.PageOrder = new eFilePageOrder(false, application);
                eFile.Application = application;
                eFile.CaseType = caseType;
                eFile.CourtType = courtType;
                // Replaces any earlier cross-reference on every call. A GUID does not parse as a
                // long, so later log entries for this filing show filing number 0.
                eFile.CrossRefNumber = Guid.NewGuid().ToString();
                // Must follow the CourtType and CaseType assignments above, which it reads.
                CasePartyTypes(ref eFile);
                CourtCaseCourtTypes courtTypes = GetCourtTypes(eFile.CrossRefNumber);
                foreach (var ct in courtTypes)
                {
                    if (ct.CourtTypeId == courtType)
                    {
                        eFile.CourtTypeDescription = ct.CourtTypeDescription;
                        // CourtTypeCode is what ValidateApplication compares with the WLCourtTypes
                        // setting.
                        eFile.CourtTypeCode = ct.CourtType;
                        break;
                    }
                }
                CourtCaseTypes caseTypes = GetCaseTypes(courtType, eFile.CrossRefNumber);
                foreach (var ct in caseTypes)
                {
                    if (ct.CaseTypeId == caseType)
                    {
                        eFile.CaseTypeDescription = ct.CaseTypeDescription;
                        break;
                    }
                }
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                WriteEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Stores the chosen payment type and card details on the in-memory filing for
        /// ProcessPaymentForEfile to charge later; only PaymentType is logged. A type equal to
        /// Payment Waiver, ignoring case, sets PaymentWaiverRequested, and any other type clears
        /// it. CreateEfileRecord writes empty strings, not these card values, into the filing
        /// record.
        /// </summary>
        public void SetPayment(eFile eFile, string paymentType, string ccNum, string ccExpDate, string ccv)
        {
            var action = new EFileLogEntry();
            action.Action = "SET EFILE PAYMENT";
            action.AddParam("PaymentType", paymentType);
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                eFile.CreditCardNumber = ccNum;
                eFile.PaymentType = paymentType;
                eFile.CreditCardExpirationDate = ccExpDate;
                eFile.CVV = ccv;
                if (string.Equals(paymentType, "Payment Waiver", StringComparison.CurrentCultureIgnoreCase))
                {
                    eFile.PaymentWaiverRequested = true;
                }
                else
                {
                    eFile.PaymentWaiverRequested = false;
                }
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                WriteEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Prices the filing for the summary screen without calling Save. It collects the court
        /// type fees tied to each document's docket code and turns them into fee rows on an unsaved
        /// case. eFile.Fees and AmountDue are replaced from those rows. Then it sets the card
        /// convenience fee and whether the user's escrow account can cover the total.
        /// </summary>
        public void SetupFeesForSummaryScreen(eFile eFile)
        {
            using (cGlobal g = new cGlobal())
            {
                using (g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0))
                {
                    g.Load(Connection.SettingsGroup, false);
                    g.Settings.Load(Connection.SettingsGroup);
                    // The data layer's current user gets the caller's party, role and that role's
                    // rights before any case object is built on it.
                    g.Database.CurrentUser = new FENRIZAUser
                    {
                        PartyID = User.PartyId,
                        RoleID = User.UserRoleId
                    };
                    using (var security = new UserSecurity())
                    {
                        g.Database.CurrentUser.Rights = security.LoadRoleRights(User.UserRoleId, 0, 0);
                    }
                    // Sets the shared static database only while it is still null;
                    // ProcessPaymentForEfile makes the same check.
                    if (CourtDataLayer.DataBaseShared == null)
                    {
                        new CourtDataLayer().SetDatabase(g.Database.ConnectionString, 0);
                    }
                    decimal feeTotal = default(decimal);
                    using (cCase tCase = new cCase(g.DataLayer.DataBase, g))
                    {
                        // An existing case is loaded so its court and case type drive the fee
                        // lookup; a new filing gets an unsaved case carrying the filing's types.
                        if (eFile.CaseId > 0)
                        {
                            tCase.Load(eFile.CaseId);
                        }
                        else
                        {
                            tCase.CaseOpenYear = DateTime.Now.Year;
                            tCase.CaseOpenDate = DateTime.Now;
                            tCase.CourtTypeID = eFile.CourtType;
                            tCase.CaseTypeID = eFile.CaseType;
                            tCase.CreateByUserID = User.PartyId;
                        }

                        // Every document with a positive docket code adds its docket code fees, so
                        // a required placeholder counts before its file is uploaded.
                        if (eFile.Documents.Any())
                        {
                            foreach (eFileDocument doc in eFile.Documents)
                            {
                                int iDocketCodeID = 0;
                                iDocketCodeID = doc.DocketCodeId;
                                if (iDocketCodeID > 0)
                                {
                                    AddCourtDocketTypeDocketCodeFees(eFile, g, tCase, iDocketCodeID);
                                }
                            }
                        }
                        // Fees is replaced, not merged, so each call rebuilds the list.
                        eFile.Fees = new eFileFees();
                        // tempCase is never loaded or saved. It holds one fee row per
                        // eFile.CourtTypeFees entry, with BaseFineAmount from the entry's amount,
                        // so SetFeeValuesForEfile can read each row's AmountOutstanding and fee
                        // details.
                        using (cCase tempCase = new cCase(g.DataLayer.DataBase, g))
                        {
                            tempCase.CourtTypeID = tCase.CourtTypeID;
                            tempCase.CaseTypeID = tCase.CaseTypeID;
                            if (eFile.CaseId > 0)
                            {
                                tempCase.CaseFees.Clear();
                            }
                            foreach (CourtTypeFeeItem fee in eFile.CourtTypeFees)
                            {
                                cCaseFee caseFee = tempCase.CaseFees.CreateNew();
                                caseFee.FeeID = fee.id;
                                caseFee.BaseFineAmount = (decimal)fee.amount;
                            }
                            SetFeeValuesForEfile(eFile, tempCase.CaseFees.ToList(), ref feeTotal);
                        }
                        // AmountDue is the sum of AmountOutstanding over those rows.
                        eFile.AmountDue = feeTotal;
                    }

                    // The convenience fee is priced on the same total; GetCreditConvenienceFee
                    // picks between a configured rate and the card provider.
                    eFile.ConvenienceFee = Convert.ToDouble(this.GetCreditConvenienceFee(this.User.PartyId, feeTotal));
                    // Cleared first, so it stays false if the escrow lookup below throws.
                    eFile.EscrowAvailable = false;

                    // Get Escrow Account information for party
                    object escrowAccountIdObj = 0;
                    // Returns the party's own EscrowAccountID when it is above 0, otherwise the
                    // EscrowAccountID of the party in its DefaultParentPartyID. The user's int
                    // PartyId is formatted into the text. ProcessPaymentForEfile runs the same
                    // query.
                    escrowAccountIdObj = g.DataLayer.DataBase.ExecuteScalar(string.Format(@"SELECT (
			        CASE
				        WHEN isnull((
							        SELECT p.EscrowAccountID
							        FROM tblparty p WITH (NOLOCK)
							        WHERE p.partyid = {0}
							        ), 0) > 0
					        THEN (
							        SELECT p.EscrowAccountID
							        FROM tblparty p WITH (NOLOCK)
							        WHERE p.partyid = {0}
							        )
				        ELSE (
						        SELECT p2.escrowaccountid
						        FROM tblparty p2 WITH (NOLOCK)
						        WHERE p2.partyid = (
								        SELECT p.DefaultParentPartyID
								        FROM tblparty p WITH (NOLOCK)
								        WHERE p.partyid = {0}
								        )
						        )
				        END
			        )", this.User.PartyId));
                    // DBNull becomes 0, which skips the account lookup.
                    var escrowAccountId = escrowAccountIdObj == DBNull.Value ? 0 : Convert.ToInt32(escrowAccountIdObj);

                    cEscrowAccount escrowAccount = null;
                    if (escrowAccountId > 0)
                    {
                        escrowAccount = g.EscrowAccounts.GetByID(escrowAccountId);
                    }
                    // Escrow is offered only when the account exists and paying AmountDue keeps
                    // its balance at or above its minimum: balance 500, due 120 and minimum 400
                    // leave 380, so it is not offered.
                    eFile.EscrowAvailable = escrowAccount != null && escrowAccount.EscrowAccountID > 0 && (escrowAccount.EscrowBalance - eFile.AmountDue) >= escrowAccount.MinEscrowBalance;
                }
            }
        }

        /// <summary>
        /// Prefills the values in eFile.ApplicationTemplates from case data. An unsaved case with
        /// the filing's court and case types goes to HandleApplicationFields in fill mode and is
        /// disposed without saving. templates supplies the field definitions; nothing happens
        /// unless both lists are non-empty.
        /// </summary>
        public void FillApplicationFields(eFile eFile, List<List<ApplicationTemplate>> templates)
        {
            using (var g = CreateGlobal())
            {
                using (var tCase = new cCase(g.DataLayer.DataBase, g))
                {
                    tCase.CaseOpenYear = DateTime.Now.Year;
                    tCase.CaseOpenDate = DateTime.Now;
                    tCase.CourtTypeID = eFile.CourtType;
                    tCase.CaseTypeID = eFile.CaseType;
                    tCase.CreateByUserID = User.PartyId;
                    HandleApplicationFields(eFile, tCase, templates, false);
                }
            }
        }

        /// <summary>
        /// Loads the document template and gathers its field values from the case. Items flagged
        /// IsDocumentTemplate then overwrite matching values, matched by field name or by table and
        /// field joined with a dot, such as tblPartyAddress.Address1. The merged values go back
        /// into template.FieldList as JSON, which GenerateApplicationTemplate passes to
        /// GetPDFFromTemplate.
        /// </summary>
        private DocumentTemplate GetDocumentTemplateForApplication(cCase c, int templateId, List<List<ApplicationTemplateItem>> templates)
        {
            DocumentTemplate template = _documentTemplateHelper.GetTemplate(false, templateId, true);
            var info = this._documentTemplateInfo.GetFieldAndValuesForDocumentTemplateEfile(template, template.FieldList, c);
            // Grouping by field name lets one application item update every occurrence of that
            // field in the template.
            var singleValues = info.SingleValues.GroupBy(f => f.Field).ToDictionary(f => f.Key, f => f.ToList());
            foreach (var templateItem in templates.SelectMany(t => t))
            {
                if (templateItem.IsDocumentTemplate)
                {
                    if (string.IsNullOrWhiteSpace(templateItem.FieldTableName))
                    {
                        SetTemplateValue(singleValues, templateItem, templateItem.FieldName);
                    }
                    else
                    {
                        SetTemplateValue(singleValues, templateItem, templateItem.FieldTableName + "." + templateItem.FieldName);
                    }
                }
            }
            template.FieldList = info.ToJson();
            return template;
        }

        /// <summary>
        /// Sets every template value registered under field; a field the template lacks is ignored.
        /// A check box prints X only when the item's value is exactly true, case-sensitive, and a
        /// single space otherwise, so True and an empty value both print unchecked.
        /// </summary>
        private static void SetTemplateValue(Dictionary<string, List<DocumentTemplateFieldAndValue>> singleValues, ApplicationTemplateItem templateItem, string field)
        {
            if (singleValues.ContainsKey(field))
            {
                foreach (var templateValue in singleValues[field])
                {
                    if (templateItem.DataTypeEnum == ApplicationTemplateDataType.CheckBox)
                    {
                        templateValue.Value = templateItem.Value == "true" ? "X" : " ";
                    }
                    else
                    {
                        templateValue.Value = templateItem.Value;
                    }
                }
            }
        }

        /// <summary>
        /// Loads the application form for a court type group together with the court type's
        /// document template. Parse errors on any item are written to the error log and then
        /// cleared, so callers get items without ParseError.
        /// </summary>
        public CourtTypeApplicationTemplate LoadApplicationTemplate(CourtTypeApplicationGroup group)
        {
            var obj = _repository.Execute(x => x.LoadApplicationTemplate(group));
            obj.DocumentTemplate = this._documentTemplateInfo.GetDocumentTemplateForApplication(group.CourtTypeID);
            foreach (var t in obj.Templates.SelectMany(t => t).Where(t => !string.IsNullOrWhiteSpace(t.ParseError)).ToList())
            {
                this.LogError(t.ParseError);
                t.ParseError = null;
            }
            return obj;
        }

        /// <summary>
        /// Checks entered application values. Item2 true means a required field is blank, with a
        /// fixed message. Otherwise Item2 is false, and Item1 is empty or holds the address problem
        /// found by the weapon-license check, whose remark also goes to efile.Remark. A required
        /// field counts as blank only when its TemplateObjectId has an entry with a blank value; a
        /// required field with no entry passes.
        /// </summary>
        public Tuple<string, bool> ValidateApplication(List<List<ApplicationTemplateItem>> templates, eFile efile, CourtTypeApplicationGroup group)
        {
            string caseStyle = "";
            // ToDictionary throws on a repeated TemplateObjectID, and the exception reaches the
            // caller.
            Dictionary<int, ApplicationTemplateItem> values = templates.SelectMany(t => t).ToDictionary(t => t.TemplateObjectID);
            List<ApplicationTemplate> appTemplates = group.Templates.SelectMany(t => t).ToList();
            foreach (var s in appTemplates.Where(f => f.IsRequired))
            {
                if (values.ContainsKey(s.TemplateObjectId) && string.IsNullOrWhiteSpace(values[s.TemplateObjectId].Value))
                {
                    return new Tuple<string, bool>("One or more required field(s) are missing.", true);
                }
            }
            // The address check runs only when the weapon-license GIS endpoint is configured and
            // WLCourtTypes contains the filing's court type code.
            if (!string.IsNullOrWhiteSpace(this.Settings.WLGISEndpoint) && this.Settings.WLCourtTypes.Contains(efile.CourtTypeCode))
            {
                // Address1 and Address2 fields of tblPartyAddress that have an entered value are
                // grouped by their General value.
                IEnumerable<IGrouping<int, ApplicationTemplate>> addresses = appTemplates
                    .Where(t => values.ContainsKey(t.TemplateObjectId) && t.FieldTableName == "tblPartyAddress" && (t.FieldName == "Address1" || t.FieldName == "Address2"))
                    .GroupBy(t => t.General);
                foreach (IGrouping<int, ApplicationTemplate> address in addresses)
                {
                    // Ordering by FieldName puts Address1 before Address2, so 12 MAIN ST and APT 4
                    // are sent as 12 MAIN ST APT 4; a group with only one of the fields sends that
                    // value alone.
                    string add = string.Join(" ", address.OrderBy(a => a.FieldName).Select(a => values[a.TemplateObjectId].Value));
                    try
                    {
                        ValidAddressResponse response = this.IsValidAddressForWeaponLicense(add);
                        // The first address that fails stops the loop; its Remark goes to
                        // efile.Remark and its Message becomes Item1.
                        if (!response.Valid)
                        {
                            efile.Remark = response.Remark;
                            caseStyle = response.Message;
                            break;
                        }
                    }
                    catch (Exception ex)
                    {
                        // A provider error is logged and reported like a failed address, with
                        // fixed texts, rather than thrown.
                        this.LogError(ex);

                        efile.Remark = "ERROR VALIDATING ADDRESS";
                        caseStyle = "Error while validating address.";
                        break;
                    }
                }
            }
            return new Tuple<string, bool>(caseStyle, false);
        }

        /// <summary>
        /// Writes the filing's entered application values into the case through
        /// HandleApplicationFields in save mode; HandleEFileApplication calls this before saving
        /// the case's parties.
        /// </summary>
        public void SaveApplicationFields(eFile eFile, cCase tCase, List<List<ApplicationTemplate>> templates)
        {
            HandleApplicationFields(eFile, tCase, templates, true);
        }

        /// <summary>
        /// Moves application values between a filing and a case, matched by TemplateObjectId. Save
        /// mode copies the entered values into the matching definitions and the repository saves
        /// them to the case. Fill mode has the repository fill the definitions from the case, then
        /// copies each value back to the filing's item. Definitions without an item, and items
        /// without a definition, are skipped.
        /// </summary>
        private void HandleApplicationFields(eFile eFile, cCase tCase, List<List<ApplicationTemplate>> templates,
            bool save)
        {
            if (eFile.ApplicationTemplates?.Count > 0 && templates?.Count > 0)
            {
                // A TemplateObjectId appearing twice in either list makes ToDictionary throw.
                var appTemplatesByTemplateObjectId = templates.SelectMany(t => t).ToDictionary(t => t.TemplateObjectId);
                var itemsByTemplateObjectId = eFile.ApplicationTemplates.SelectMany(t => t).ToDictionary(t => t.TemplateObjectID);
                if (save)
                {
                    foreach (var efileValue in itemsByTemplateObjectId.Values)
                    {
                        if (appTemplatesByTemplateObjectId.ContainsKey(efileValue.TemplateObjectID))
                        {
                            appTemplatesByTemplateObjectId[efileValue.TemplateObjectID].FieldValue = efileValue.Value;
                        }
                    }
                }
                // The returned lists are used for error logging; the copy-back below reads
                // FieldValue through the map built from the lists passed in.
                templates = save
                    ? _repository.Execute(x => x.SaveCaseDataForTemplates(tCase, templates))
                    : _repository.Execute(x => x.FillCaseDataForTemplates(tCase, templates));
                // ParseError texts from the returned templates are joined with new lines and
                // logged.
                LogError(string.Join(Environment.NewLine,
                    templates.SelectMany(t => t).Where(t => !string.IsNullOrWhiteSpace(t.ParseError)).Select(t => t.ParseError)));
                if (!save)
                {
                    foreach (var efileValue in itemsByTemplateObjectId.Values)
                    {
                        if (appTemplatesByTemplateObjectId.ContainsKey(efileValue.TemplateObjectID))
                        {
                            efileValue.Value = appTemplatesByTemplateObjectId[efileValue.TemplateObjectID].FieldValue;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Adds to eFile.CourtTypeFees the fee of each court type fee linked to a docket code for
        /// the case's court type. The link used is the first whose case type equals the case's or
        /// is 0. Its fees are limited to AddToExistingCase ones for a filing with a CaseId, or
        /// AddToNewCase ones otherwise. Each with a positive CourtTypeFeeID found in
        /// g.CourtTypeFees adds that fee's FeeID with 1.
        /// </summary>
        private static void AddCourtDocketTypeDocketCodeFees(eFile eFile, cGlobal g, cCase tCase, int iDocketCodeID)
        {
            var ctdc = g.CourtTypeDocketCodes.FirstOrDefault(x => x.DocketCodeID == iDocketCodeID && x.CourtTypeID == tCase.CourtTypeID && (x.CaseTypeID == tCase.CaseTypeID || x.CaseTypeID == 0));
            if (ctdc != null)
            {
                IEnumerable<cCourtTypeDocketCodeFee> courtTypeDocketCodeFees = g.CourtTypeDocketCodeFees.Where(x => x.CourtTypeDocketCodeID == ctdc.CourtTypeDocketCodeID);
                if (courtTypeDocketCodeFees != null && courtTypeDocketCodeFees.Any())
                {
                    if (eFile.CaseId > 0)
                    {
                        courtTypeDocketCodeFees = courtTypeDocketCodeFees.Where(x => x.AddToExistingCase);
                    }
                    else
                    {
                        courtTypeDocketCodeFees = courtTypeDocketCodeFees.Where(x => x.AddToNewCase);
                    }
                    foreach (cCourtTypeDocketCodeFee ctdcf in courtTypeDocketCodeFees)
                    {
                        if (ctdcf.CourtTypeFeeID > 0)
                        {
                            cCourtTypeFee ctf = g.CourtTypeFees.FirstOrDefault(x => x.CourtTypeFeeID == ctdcf.CourtTypeFeeID);
                            if (ctf != null)
                            {
                                eFile.CourtTypeFees.Add(ctf.FeeID, 1);
                            }
                        }
                    }
                }
            }

        }

        /// <summary>
        /// Appends one CourtCaseFee per case fee row to tFile.Fees and adds each row's
        /// AmountOutstanding to feeTotal: rows of 50.00 and 25.50 raise it by 75.50. Amount takes
        /// BaseFineAmount and Outstanding takes AmountOutstanding, which CreateCase later uses as
        /// TotalFee. A row whose Fee is null throws on FeeCode.
        /// </summary>
        private void SetFeeValuesForEfile(eFile tFile, List<cCaseFee> listCaseFee, ref decimal feeTotal)
        {
            foreach (cCaseFee fee in listCaseFee)
            {
                tFile.Fees.Add(new CourtCaseFee
                {
                    Outstanding = fee.AmountOutstanding,
                    Description = fee.FeeShortDescription,
                    DueDate = fee.DueDate,
                    EffectiveDate = fee.EffectiveDate,
                    FeeCode = fee.Fee.FeeCode,
                    Amount = fee.BaseFineAmount,
                    Assessed = fee.Assessed
                });
                feeTotal = feeTotal + fee.AmountOutstanding;
            }
        }

        /// <summary>
        /// Builds the filing record from the in-memory filing. When saving, it first creates the
        /// case through CreateCase for a filing with CaseId 0 or less, or marks the filing
        /// Existing. It then saves the record, stores its EfileID in e.EFileId, clears
        /// e.ReceivedXML and returns null. With noSave no case is created and the unsaved record is
        /// returned. Card number, expiry and CVV are written as empty strings.
        /// </summary>
        private cEfile CreateEfileRecord(eFile e, cGlobal g, bool noSave = false)
        {
            if (!noSave)
            {
                {
                    if (e.CaseId <= 0)
                    {
                        // CreateCase rethrows, so a case that cannot be created stops the
                        // submission before any filing record is built.
                        CreateCase(e);
                    }
                    else
                    {
                        // Existing becomes the stored EfileType below, which CancelFiling reads to
                        // decide whether the case is deleted with the filing.
                        e.Existing = true;
                    }
                }
            }
            
            cEfile tFile = new cEfile(g.DataLayer.DataBase, g);
            tFile.CourtTypeId = e.CourtType;
            tFile.CaseTypeId = e.CaseType;
            tFile.FilingPartyId = User.PartyId;
            tFile.SubmissionDate = e.SubmissionDate;
            // A FACCSubmissionDate left at DateTime.MinValue falls back to the submission date.
            tFile.FACCSubmissionDate = e.FACCSubmissionDate == DateTime.MinValue ? e.SubmissionDate : e.FACCSubmissionDate;
            // FormatToLength cuts text to the column sizes given here and below.
            tFile.EfileType = StringUtils.FormatToLength((e.Existing ? "Existing" : "New"), 50);
            tFile.PaymentType = StringUtils.FormatToLength(e.PaymentType, 50);
            tFile.CreditCardNumber = string.Empty;
            tFile.CreditCardExpirationDate = string.Empty;
            tFile.CVV = string.Empty;
            tFile.CaseID = e.CaseId;
            tFile.PaymentWaiverRequested = e.PaymentWaiverRequested;
            tFile.CreateByUserID = User.PartyId;
            tFile.ExceptionMessage = e.ExceptionMessage;
            tFile.CrossRefNumber = StringUtils.FormatToLength(e.CrossRefNumber, 255);
            tFile.CaseNumber = StringUtils.FormatToLength(e.CaseNumber, 50);
            tFile.ReceivedXML = e.ReceivedXML;
            tFile.SentXML = e.SentXML;
            tFile.SentBackDate = e.SentBackDate;
            tFile.SentBackResponseCode = e.SentBackResponseCode;
            tFile.SentBackResponseError = e.SentBackResponseError;
            tFile.FeeAmount = e.AmountDue;
            tFile.PayAmount = e.PayAmount;
            tFile.PayAuthNumber = StringUtils.FormatToLength(e.PayAuthNumber, 255);
            tFile.PayerName = e.PayerName;
            tFile.PayerAddress1 = StringUtils.FormatToLength(e.PayerAddress1, 255);
            tFile.PayerAddress2 = StringUtils.FormatToLength(e.PayerAddress2, 255);
            tFile.PayerCity = StringUtils.FormatToLength(e.PayerCity, 50);
            tFile.PayerState = StringUtils.FormatToLength(e.PayerState, 50);
            tFile.PayerZip = StringUtils.FormatToLength(e.PayerZip, 50);
            tFile.EmergencyFiling = e.EmergencyFiling;
            // Parcel, foreclosure details and any re-recordings are copied only for a new filing
            // with Presentation.eFileParcel set; e.Parcel and e.Foreclosure must then be non-null.
            if (e.Presentation.eFileParcel && !e.Existing)
            {
                var parcel = tFile.EFileParcels.CreateNew();
                parcel.PropertyAddress = e.Parcel.PropertyAddress;
                parcel.PropertyAddress2 = e.Parcel.PropertyAddress2;
                parcel.City = e.Parcel.City;
                parcel.State = e.Parcel.State;
                parcel.Zip = e.Parcel.Zip;
                parcel.County = e.Parcel.County;
                parcel.Portion = e.Parcel.Portion;
                parcel.CountyParcelNumber = e.Parcel.CountyParcelNumber;
                parcel.StateParcelNumber = e.Parcel.StateParcelNumber;
                parcel.Subdivision = e.Parcel.Subdivision;
                parcel.PropertyType = e.Parcel.PropertyType;
                parcel.LegalDescription = e.Parcel.LegalDescription;
                parcel.AttorneyFileNumber = e.Foreclosure.AttorneyFileNumber;
                parcel.BreachStatement = e.Foreclosure.BreachStatement;
                parcel.LoanType = e.Foreclosure.LoanType;
                parcel.LoanNumber = e.Foreclosure.LoanNumber;
                parcel.InterestRate = e.Foreclosure.InterestRate;
                parcel.OriginalNoteAmount = e.Foreclosure.OriginalNoteAmount;
                parcel.UnpaidPrincipalBalance = e.Foreclosure.UnpaidPrincipalBalance;
                parcel.DateOfDeedOfTrust = e.Foreclosure.DateOfDeedOfTrust;
                parcel.ReceptionNumber = e.Foreclosure.ReceptionNumber;
                parcel.RecordingDate = e.Foreclosure.RecordingDate;
                if (e.Foreclosure.ReRecordings != null)
                {
                    foreach (var rr in e.Foreclosure.ReRecordings)
                    {
                        var reRecord = tFile.EFileReRecordings.CreateNew();
                        reRecord.ReRecordingDate = rr.ReRecordingDate;
                        reRecord.ReRecordingNumber = rr.ReRecordingNumber;
                    }
                }
            }
            if (!noSave)
            {
                tFile.Save();
                e.EFileId = tFile.EfileID;
            }
            else
            {
                // In noSave mode the record goes back unsaved, and e.EFileId and e.ReceivedXML are
                // left untouched.
                return tFile;
            }
            // Cleared once it has been copied into the saved record.
            e.ReceivedXML = null;
            return null;
        }

        /// <summary>
        /// Gives each document its own filing record. The first document goes into the record
        /// SubmitFiling already created; for each later one, CreateEfileRecord saves another record
        /// on the same case and moves e.EFileId to it. e.Documents is replaced by a one-document
        /// list before each write, so three documents make three records of one document each and
        /// leave only the last document in e.Documents.
        /// </summary>
        private void CreateEfileDocumentsSeparateSubmissionPerDocument(eFile e, cGlobal g)
        {
            var listDoc = e.Documents.ToList();
            bool firstLoop = true;
            foreach (var doc in listDoc)
            {
                if (!firstLoop)
                {
                    CreateEfileRecord(e, g);
                }
                firstLoop = false;
                e.Documents = new eFileDocuments() {
                    doc
                };
                CreateEfileDocumentsTogether(e, g);
            }
        }

        /// <summary>
        /// Chooses between one record for all documents and one record per document. Splitting
        /// happens only when saving, for an existing case, when
        /// WebSeparateEfileSubmissionsPerDocument parses as true and there is more than one
        /// document. A missing or unparseable setting counts as false.
        /// </summary>
        private void CreateEfileDocuments(eFile e, cGlobal g, bool noSave = false, cEfile efile = null)
        {
            var efileFlag = Convert.ToString(_settingsRepository.Execute(x => x.GetSettingValue("WebSeparateEfileSubmissionsPerDocument")));
            var b = false;
            bool.TryParse(efileFlag, out b);
            if (!noSave)
            {
                if (e.Existing & b & e.Documents.Count > 1)
                {
                    CreateEfileDocumentsSeparateSubmissionPerDocument(e, g);
                    return;
                }
            }
            CreateEfileDocumentsTogether(e, g, noSave, efile);
        }

        /// <summary>
        /// Writes all documents under one record. When saving, the record is reloaded by the
        /// EFileId that CreateEfileRecord stored; with noSave the unsaved record passed in is used.
        /// </summary>
        private void CreateEfileDocumentsTogether(eFile e, cGlobal g, bool noSave = false, cEfile efile = null)
        {
            cEfile tFile = !noSave ? new cEfile(g.DataLayer.DataBase, g) : efile;
            if (!noSave)
            {
                tFile.Load(e.EFileId);
            }
            foreach (var doc in e.Documents)
            {
                CreateEfileDocument(e, g, tFile, doc ,noSave);
            }
        }

        /// <summary>
        /// Adds a document row for one uploaded document to tFile and, when saving, stores the
        /// uploaded file as an image linked to that row. Documents with a blank TempFileName, such
        /// as placeholders never uploaded, are skipped; a null TempFileName throws.
        /// </summary>
        private void CreateEfileDocument(eFile e, cGlobal g, cEfile tFile, eFileDocument doc, bool noSave = false)
        {
            if (doc.TempFileName.Trim().Length > 0)
            {
                string fileExt = null;
                int eFileDocID = 0;
                using (var d = tFile.EfileDocuments.CreateNew())
                {
                    d.DocketCodeID = doc.DocketCodeId;
                    d.EFileDescription = StringUtils.FormatToLength(doc.EFileDescription, 255);
                    d.UserFileName = doc.UserFileName;
                    d.FileSize = Convert.ToInt32(doc.FileSize);
                    d.FileType = StringUtils.FormatToLength(doc.FileType, 255);
                    d.PageCount = doc.PageCount;
                    d.CreateByUserID = User.PartyId;
                    d.Type = doc.Type;
                    d.Save();
                    eFileDocID = d.EfileDocumentID;
                }
                // The extension is everything after the last dot of the stored name, which
                // AddDocument built from the user's extension: name_2_yyyyMMdd.docx gives docx.
                fileExt = doc.TempFileName.Substring(doc.TempFileName.LastIndexOf(Convert.ToChar(".")) + 1);
                if (!noSave)
                {
                    using (var docImage = new cDocument(g.DataLayer.DataBase, g))
                    {
                        docImage.SourceTableID = eFileDocID;
                        docImage.SourceTableName = "tblEfileDocument";
                        docImage.DocumentShare = StringUtils.FormatToLength(g.Settings.ImageUNC, 255);
                        // doc and docx are both stored as DOC; any other extension is stored
                        // upper-cased, so pdf becomes PDF.
                        switch (fileExt.ToLower())
                        {
                            case "doc":
                            case "docx":
                                docImage.DocumentExtension = "DOC";
                                break;
                            default:
                                docImage.DocumentExtension = StringUtils.FormatToLength(fileExt.ToUpper(), 100);
                                break;
                        }
                        docImage.DocumentSequence = 1;
                        docImage.CreateByUserID = User.PartyId;
                        docImage.FileDate = e.SubmissionDate;
                        docImage.FiledByUserID = User.PartyId;
                        docImage.Save(DateTime.Now);
                        // Upload image
                        var imageAction = new EFileLogEntry();
                        imageAction.Action = "UPLOAD IMAGE";
                        imageAction.AddParam("ImagePath", UploadPath + doc.TempFileName);
                        // e.CrossRefNum supplies the filing number directly here, instead of the
                        // parsed CrossRefNumber used in most entries.
                        imageAction.FilingNumber = e.CrossRefNum;
                        WriteEFileLogEntry(imageAction);
                        // An upload failure is logged and swallowed, so the submission carries on
                        // with a document row that may have no image.
                        try
                        {
                            // Reads the file from UploadPath plus TempFileName, the path
                            // AddDocument wrote to.
                            var pressedYes = docImage.SaveImage(UploadPath + doc.TempFileName, false, true);
                            imageAction.Result = pressedYes.ToString();
                            imageAction.ActionResult = "SUCCESS";
                            imageAction.Result = "true";
                            WriteEFileLogEntry(imageAction);
                        }
                        catch (Exception ex)
                        {
                            imageAction.ActionResult = "ERROR";
                            imageAction.ErrorInfo = ex.ToString();
                            WriteEFileLogEntry(imageAction);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Writes one filing party row, with its addresses and phones, for each party that has both
        /// a Party and a CasePartyType; others are skipped. Text fields are cut to column lengths.
        /// When saving, the record is reloaded by EFileId and each row is saved; with noSave rows
        /// are only added to the passed record. A party that throws is logged and the loop moves on
        /// to the next.
        /// </summary>
        private void CreateEfileParties(eFile e, cGlobal g, bool noSave = false, cEfile efile = null)
        {
            cEfile tFile = !noSave ? new cEfile(g.DataLayer.DataBase, g) : efile;
            if (!noSave)
            {
                tFile.Load(e.EFileId);
            }
            cEfileParty eParty = null;
            foreach (var p in e.Parties)
            {
                if (p.Party != null && p.CasePartyType != null)
                {
                    var action = new EFileLogEntry();
                    action.Action = "CREATE EFILE PARTY";
                    WriteEFileLogEntry(action);
                    try
                    {
                        eParty = tFile.EfilePartys.CreateNew();
                        eParty.PartyID = p.Party.PartyId;
                        eParty.CasePartyTypeID = p.CasePartyType.CasePartyTypeId;
                        eParty.LastOrBusinessName = StringUtils.FormatToLength(p.Party.LastOrBusinessName, 255);
                        eParty.FirstName = StringUtils.FormatToLength(p.Party.FirstName, 50);
                        eParty.MiddleName = StringUtils.FormatToLength(p.Party.MiddleName, 50);
                        eParty.SuffixName = StringUtils.FormatToLength(p.Party.SuffixName, 50);
                        eParty.SSN = StringUtils.FormatToLength(p.Party.SSN, 50);
                        eParty.DOB = p.Party.DOB;
                        eParty.DOD = p.Party.DOD;
                        eParty.Address1 = StringUtils.FormatToLength(p.Party.Address1, 100);
                        eParty.Address2 = StringUtils.FormatToLength(p.Party.Address2, 100);
                        eParty.City = StringUtils.FormatToLength(p.Party.City, 50);
                        eParty.State = StringUtils.FormatToLength(p.Party.State, 50);
                        eParty.Zip = StringUtils.FormatToLength(p.Party.Zip, 50);
                        eParty.EmailAddress = StringUtils.FormatToLength(p.Party.EmailAddress, 500);
                        eParty.ServiceRequested = p.Party.ServiceRequested;
                        eParty.CreateByUserID = User.PartyId;
                        eParty.PhoneNumber = StringUtils.FormatToLength(p.Party.Phone, 50);
                        eParty.PlaintiffsAttorney = p.PlaintiffsAttorney;
                        eParty.DefendantsAttorney = p.DefendantsAttorney;
                        eParty.BarNumber = StringUtils.FormatToLength(p.Party.BarNumber, 50);
                        eParty.AttorneyID = p.AttorneyID;
                        // A null or empty alias is stored as an empty string.
                        eParty.AliasName = !string.IsNullOrEmpty(p.Alias) ? p.Alias : "";
                        eParty.Country = p.Party.Country;
                        eParty.CountryCode = p.Party.CountryCode;
                        var bForeignCountry = false;
                        if (p.Addresses != null)
                        {
                            foreach (var pa in p.Addresses)
                            {
                                cEFilePartyAddress pAdd = eParty.EFilePartyAddresss.CreateNew();
                                pAdd.Address1 = pa.Address;
                                pAdd.Address2 = pa.Address2;
                                pAdd.City = pa.City;
                                pAdd.State = pa.State;
                                pAdd.Zip = pa.Zip;
                            }
                        }
                        if (p.Phones != null)
                        {
                            foreach (var pp in p.Phones)
                            {
                                cEFilePartyPhone pPhone = eParty.EFilePartyPhones.CreateNew();
                                pPhone.PhoneNumber = pp.PhoneNumber;
                            }
                        }
                        // A CountryCode, when present, decides alone, and only US or USA in any
                        // case count as domestic. Without a code, a Country of US, USA, UNITED
                        // STATES or UNITED STATES OF AMERICA in any case is domestic and anything
                        // else foreign. With neither set the party is domestic. A foreign party's
                        // State is replaced by FF.
                        if (!string.IsNullOrEmpty(p.Party.CountryCode))
                        {
                            if (string.Compare(p.Party.CountryCode, "US", true) == 0 || string.Compare(p.Party.CountryCode, "USA", true) == 0)
                            {
                                bForeignCountry = false;
                            }
                            else
                            {
                                bForeignCountry = true;
                            }
                        }
                        else if (!string.IsNullOrEmpty(eParty.Country))
                        {
                            if (string.Compare(p.Party.Country, "US", true) == 0 || string.Compare(p.Party.Country, "USA", true) == 0 || string.Compare(p.Party.Country, "UNITED STATES", true) == 0 || string.Compare(p.Party.Country, "UNITED STATES OF AMERICA", true) == 0)
                            {
                                bForeignCountry = false;
                            }
                            else
                            {
                                bForeignCountry = true;
                            }
                        }
                        if (bForeignCountry)
                        {
                            eParty.State = "FF";
                        }
                        if (!noSave)
                        {
                            eParty.Save();
                        }
                    }
                    catch (Exception ex)
                    {
                        action.ActionResult = "ERROR";
                        action.ErrorInfo = ex.ToString();
                        WriteEFileLogEntry(action);
                    }
                }
            }
        }

        /// <summary>
        /// Charges the filing and completes the payer details on the saved record. The record is
        /// reloaded by EFileId and its filing party loaded from FilingPartyId for
        /// ProcessPaymentForEfile. Only on SUCCESS are payer name and address filled from that
        /// party, PayAmount copied from the filing and the record saved.
        /// </summary>
        private void CreateTransactionAndReceipt(eFile e, cGlobal g)
        {
            cEfile tFile = new cEfile(g.DataLayer.DataBase, g);
            tFile.Load(e.EFileId);
            cParty tFilingParty = new cParty(g.DataLayer.DataBase, g);
            ((FENRIZA.SharedRemoting.FENRIZABaseClassItem)tFilingParty).ID = tFile.FilingPartyId; // cParty shadows ID with a function
            tFilingParty.Load();
            var strResult = ProcessPaymentForEfile(e, g, tFile.CaseID, tFilingParty);
            if (strResult == "SUCCESS")
            {
                // Payer values already on the record are kept; the party's display name fills a
                // blank name, and its current address is copied only when Address1 is blank.
                if (string.IsNullOrWhiteSpace(tFile.PayerName))
                {
                    tFile.PayerName = tFilingParty.DisplayName;
                }
                var address = tFilingParty.CurrentAddress;
                if (address != null && string.IsNullOrWhiteSpace(tFile.PayerAddress1))
                {
                    tFile.PayerAddress1 = address.Address1;
                    tFile.PayerAddress2 = address.Address2;
                    tFile.PayerCity = address.City;
                    tFile.PayerState = address.State;
                    tFile.PayerZip = address.Zip;
                }
                tFile.PayAmount = e.PayAmount;
                tFile.Save();
            }
            tFilingParty.Dispose();
        }

        /// <summary>
        /// Writes a finished filing in fixed order: the filing record (creating the case first when
        /// needed), its parties, its documents, then payment and receipt unless the payment type is
        /// empty or a waiver. With noSave the record is built but not saved and is returned; after
        /// a save null is returned. The payment step does not check noSave. Failures are logged and
        /// rethrown wrapped as Submit eFiling Failed.
        /// </summary>
        public object SubmitFiling(eFile e, bool noSave = false)
        {
            var action = new EFileLogEntry();
            action.Action = "SUBMIT FILING";
            WriteEFileLogEntry(action);
            // A missing submission date becomes now before anything is written; document images
            // use it as their file date. A null e passes this check but throws at
            // e.SuppressAutoDockets, inside the try.
            if (e != null && e.SubmissionDate == DateTime.MinValue)
            {
                e.SubmissionDate = DateTime.Now;
            }
            cGlobal g = null;
            try
            {
                cEfile efile = null;
                // The global is not in a using block; finally disposes it only when saving, so
                // with noSave it stays undisposed together with the returned record built on it.
                g = new cGlobal();
                g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0);
                g.Load(Connection.SettingsGroup, false);
                g.Settings.Load(Connection.SettingsGroup);
                // Applies to the work done on g; CreateCase opens its own global and checks the
                // flag itself.
                if (e.SuppressAutoDockets) g.EnableAutoDocketing = false;
                efile = CreateEfileRecord(e, g, noSave);
                CreateEfileParties(e, g, noSave, efile);
                CreateEfileDocuments(e, g, noSave, efile);
                // The type is lower-cased before the comparison, so any casing of payment waiver
                // skips payment, as does an empty or null type.
                if (!string.IsNullOrEmpty(e.PaymentType) && string.Compare("payment waiver", e.PaymentType.ToLower(), StringComparison.CurrentCulture) != 0)
                {
                    CreateTransactionAndReceipt(e, g);
                }
                action.ActionResult = "SUCCESS";
                action.Result = "true";
                WriteEFileLogEntry(action);
                return efile;
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
                WriteEFileLogEntry(action);
                throw new Exception("Submit eFiling Failed", ex);
            }
            finally
            {
                if (!noSave && g != null)
                {
                    g.Dispose();
                }
            }
        }

        /// <summary>
        /// Changes the docket code and description of the document at position i; the uploaded file
        /// and TempFileName stay as they are. An index outside the list is only logged as an error.
        /// </summary>
        public void UpdateDocument(eFile eFile, int i, int dc, string descr)
        {
            var action = new EFileLogEntry();
            action.Action = "UPDATE EFILE DOCUMENT";
            action.AddParam("Description", descr);
            action.AddParam("DocketCodeID", dc);
            action.AddParam("Index", i);
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                var document = eFile.Documents[i];
                document.DocketCodeId = dc;
                document.EFileDescription = descr;
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Fills one party from the party form model. An index of 0 or above edits that position,
        /// -1 appends a party, and any other negative index changes nothing but still logs SUCCESS.
        /// Party, addresses and phones are rebuilt from the model on each call, so anything absent
        /// from the model is dropped. Text is upper-cased except email, phone and date of birth.
        /// </summary>
        public void UpdateParty(eFile file, eFilePartyModel model)
        {
            var action = new EFileLogEntry();
            action.Action = "UPDATE EFILE PARTY";
            long filingNumber = -1;
            long.TryParse(file.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                eFileParty eParty = null;
                if (model.index >= 0)
                {
                    eParty = file.Parties[model.index];
                }
                else if (model.index == -1)
                {
                    eParty = new eFileParty(file.Parties.Count, false);
                    file.Parties.Add(eParty);
                }
                if (eParty != null)
                {
                    eParty.PartyID = model.partyid;
                    eParty.added = true;
                    if (model.partyType != null)
                    {
                        // Picks the first type in PartyTypes whose code equals model.partyType.
                        // When the model marks an attorney (either attorney flag or a bar number),
                        // a type with the Attorney special use code also matches; whichever comes
                        // first in the list wins. With model.partyType null the party keeps its
                        // current type.
                        eParty.CasePartyType = file.PartyTypes.FirstOrDefault(t => t.CasePartyType == model.partyType ||
                            ((model.plaintiffsAttorney || model.defenseAttorney || !string.IsNullOrEmpty(model.barNumber)) &&
                            t.SpecialUseCode == (int)CasePartyTypeSpecialUseCode.Attorney));
                    }
                    // A party still without a type gets the one described as other, ignoring case,
                    // or stays null when there is none.
                    if (eParty.CasePartyType == null)
                    {
                        eParty.CasePartyType = file.PartyTypes.FirstOrDefault(t => string.Compare(t.Description, "other", true) == 0);
                    }
                    eParty.Party = new Core.Party();
                    eParty.AttorneyID = model.attorney;
                    eParty.Addresses = new eFilePartyAddresses();
                    var isFirstAddress = true;
                    if (model.addresses != null)
                    {
                        // Keeps the first address row always and any later row with at least one
                        // non-blank field: rows A, blank, B keep A and B. The first kept row also
                        // fills the Party's own address fields.
                        foreach (var a in model.addresses.Where((x, index) => index == 0 || new[] { x.address, x.address2, x.city, x.state, x.zip }.Any(y => !string.IsNullOrWhiteSpace(y))))
                        {
                            if (isFirstAddress)
                            {
                                eParty.Party.Address1 = a.address?.ToUpper();
                                eParty.Party.Address2 = a.address2?.ToUpper();
                                eParty.Party.City = a.city?.ToUpper();
                                eParty.Party.State = a.state?.ToUpper();
                                eParty.Party.Zip = a.zip?.ToUpper();
                                isFirstAddress = false;
                            }
                            eParty.Addresses.Add(new eFilePartyAddress()
                            {
                                Address = a.address?.ToUpper(),
                                Address2 = a.address2?.ToUpper(),
                                City = a.city?.ToUpper(),
                                State = a.state?.ToUpper(),
                                Zip = a.zip?.ToUpper(),
                            });
                        }
                    }
                    eParty.Phones = new eFilePartyPhones();
                    if (model.phones != null)
                    {
                        // Phones use the same filter. isFirstAddress is shared with the address
                        // loop, so Party.Phone is set here only when no address row was kept, and
                        // model.phone overwrites Party.Phone below in any case.
                        foreach (var p in model.phones.Where((x, index) => index == 0 || new[] { x.phoneNumber }.Any(y => !string.IsNullOrWhiteSpace(y))))
                        {
                            if (isFirstAddress)
                            {
                                eParty.Party.Phone = p.phoneNumber;
                                isFirstAddress = false;
                            }
                            eParty.Phones.Add(new eFilePartyPhone()
                            {
                                PhoneNumber = p.phoneNumber,
                            });
                        }
                    }
                    eParty.Party.LastOrBusinessName = model.lastname?.ToUpper();
                    eParty.Party.FirstName = model.firstname?.ToUpper();
                    eParty.Party.MiddleName = model.middle?.ToUpper();
                    eParty.Party.SSN = model.ssn?.ToUpper();
                    eParty.Party.EmailAddress = model.email;
                    eParty.Party.ServiceRequested = model.service;
                    eParty.Party.Phone = model.phone;
                    eParty.PlaintiffsAttorney = model.plaintiffsAttorney;
                    eParty.DefendantsAttorney = model.defenseAttorney;
                    eParty.Party.DOB = model.dob;
                    // String interpolation formats model.dob with the current culture; a null
                    // value gives an empty string.
                    eParty.Party.DateOfBirth = $"{model.dob}";
                }
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Adds a party to the filing (index -1, or one past the last) or replaces the party at index,
        /// from the plain values of a filing message (the court-record service reads them from the
        /// ECF participants): the case party type by its id, the names, one address and phone, email,
        /// bar number, the dates of birth and death, alias and country, and the party already in the
        /// case system (partyId, 0 for a new one).
        /// </summary>
        public void UpdateParty(eFile file, int index, string casePartyTypeId, string lastName, string middleName, string firstName, string suffixName,
            string address, string address2, string city, string state, string zip, string ssn, string dateOfBirth, string email, bool serviceRequested,
            string phone, bool plaintiffsAttorney, bool defendantsAttorney, string barNumber, string dateOfDeath, bool isNew, string alias,
            string country, string countryCode, int partyId = 0)
        {
            var action = new EFileLogEntry();
            action.Action = "UPDATE EFILE PARTY";
            action.AddParam("CasePartyTypeID", casePartyTypeId);
            action.AddParam("PartyID", partyId);
            long filingNumber = -1;
            long.TryParse(file.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            try
            {
                eFileParty eParty;
                // Any index outside the list, including -1 or the current count, appends a new
                // party created with isNew.
                if (index >= 0 && index < file.Parties.Count)
                {
                    eParty = file.Parties[index];
                }
                else
                {
                    eParty = new eFileParty(file.Parties.Count, isNew);
                    file.Parties.Add(eParty);
                }
                // Party types are loaded on demand when the filing has none yet.
                if (file.PartyTypes == null)
                {
                    file.PartyTypes = GetCasePartyTypesForCourtType(file.CourtType, file.CaseType);
                }
                int typeId;
                // A non-numeric casePartyTypeId parses to 0 and is looked up as id 0. When no type
                // matches, CasePartyType stays null, and CreateEfileParties later skips the party.
                int.TryParse(casePartyTypeId, out typeId);
                eParty.CasePartyType = file.PartyTypes.FirstOrDefault(t => t.CasePartyTypeId == typeId);
                eParty.PartyID = partyId;
                eParty.added = true;
                eParty.Alias = alias;
                eParty.PlaintiffsAttorney = plaintiffsAttorney;
                eParty.DefendantsAttorney = defendantsAttorney;
                eParty.Party = new Core.Party();
                eParty.Party.PartyId = partyId;
                // Names are trimmed and upper-cased, while address parts and SSN are only
                // upper-cased; null inputs stay null.
                eParty.Party.LastOrBusinessName = lastName?.Trim().ToUpper();
                eParty.Party.FirstName = firstName?.Trim().ToUpper();
                eParty.Party.MiddleName = middleName?.Trim().ToUpper();
                eParty.Party.SuffixName = suffixName?.Trim().ToUpper();
                eParty.Party.Address1 = address?.ToUpper();
                eParty.Party.Address2 = address2?.ToUpper();
                eParty.Party.City = city?.ToUpper();
                eParty.Party.State = state?.ToUpper();
                eParty.Party.Zip = zip?.ToUpper();
                eParty.Party.SSN = ssn?.ToUpper();
                eParty.Party.EmailAddress = email;
                eParty.Party.ServiceRequested = serviceRequested;
                eParty.Party.Phone = phone;
                eParty.Party.BarNumber = barNumber;
                eParty.Party.Country = country;
                eParty.Party.CountryCode = countryCode;
                DateTime date;
                // Dates that do not parse leave the fresh Party's DOB, DateOfBirth or DOD at their
                // defaults. When the birth date parses, DateOfBirth keeps the caller's original
                // text.
                if (DateTime.TryParse(dateOfBirth, out date))
                {
                    eParty.Party.DOB = date;
                    eParty.Party.DateOfBirth = dateOfBirth;
                }
                if (DateTime.TryParse(dateOfDeath, out date))
                {
                    eParty.Party.DOD = date;
                }
                // Exactly one address and one phone are built from the same values, so
                // CreateEfileParties writes one of each even when phone is null or the address is
                // empty.
                eParty.Addresses = new eFilePartyAddresses();
                eParty.Addresses.Add(new eFilePartyAddress()
                {
                    Address = eParty.Party.Address1,
                    Address2 = eParty.Party.Address2,
                    City = eParty.Party.City,
                    State = eParty.Party.State,
                    Zip = eParty.Party.Zip,
                });
                eParty.Phones = new eFilePartyPhones();
                eParty.Phones.Add(new eFilePartyPhone() { PhoneNumber = phone });
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Stores the request XML of a recorded filing (the file the court-record service saved it
        /// to) on the filing.
        /// </summary>
        public void SaveFilingXML(long eFileId, string fileName)
        {
            var action = new EFileLogEntry();
            action.Action = "SAVE FILING XML";
            // The id is narrowed to int for the log and for the repository call.
            action.EFileID = (int)eFileId;
            action.AddParam("FileName", fileName);
            WriteEFileLogEntry(action);
            try
            {
                // Reads the whole file into memory; a missing file throws, is logged and then
                // rethrown to the caller.
                string xml = File.ReadAllText(fileName);
                _recordingRepository.Execute(x => x.SaveFilingXML((int)eFileId, xml));
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
                throw;
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Accepted filings recorded from the portal whose docketing has not been sent back yet.
        /// </summary>
        public eFiles GetEFilesToSendBack()
        {
            var action = new EFileLogEntry();
            action.Action = "GET EFILES TO SEND BACK";
            WriteEFileLogEntry(action);
            try
            {
                // A null result becomes an empty list, so callers can iterate without a null
                // check; failures are logged and rethrown.
                eFiles files = _recordingRepository.Execute(x => x.GetEFilesToSendBack()) ?? new eFiles();
                action.ActionResult = "SUCCESS";
                action.Result = files.Count.ToString() + " filings to send back.";
                return files;
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
                throw;
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Stores what was sent back to the portal for the filing: the XML sent, when, and the
        /// response code or error.
        /// </summary>
        public void CompleteEFile(eFile e)
        {
            var action = new EFileLogEntry();
            action.Action = "COMPLETE EFILE";
            // Logs the filing's id, CrossRefNum and response code before the repository writes the
            // send-back data.
            action.EFileID = e.EFileId;
            action.FilingNumber = e.CrossRefNum;
            action.AddParam("SentBackResponseCode", e.SentBackResponseCode);
            WriteEFileLogEntry(action);
            try
            {
                _recordingRepository.Execute(x => x.CompleteEFile(e));
                action.ActionResult = "SUCCESS";
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
                // throw keeps the original stack trace; finally still updates the log entry before
                // the exception leaves.
                throw;
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
        }

        /// <summary>
        /// Returns an empty string when every document passes, and the text false at the first one
        /// that fails, so callers read false as invalid. A document fails when it is Required with
        /// no uploaded file. It also fails when it is not Evidence and has a PageCount of 0 or
        /// less, as with the -1 that GetPageCount returns for anything but a readable PDF or TIF.
        /// </summary>
        public string ValidateDocuments(eFile eFile)
        {
            var action = new EFileLogEntry();
            action.Action = "VALIDATE EFILE DOCUMENTS";
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            string missing = "";
            try
            {
                foreach (var d in eFile.Documents)
                {
                    // GetDocketCodes placeholders are Required with an empty TempFileName, so each
                    // one must be uploaded first.
                    if (d.Required && d.TempFileName.Trim().Length == 0)
                    {
                        missing = "false";
                        break;
                    }
                    if (d.Type != ((int)DocumentType.Evidence) && d.PageCount <= 0)
                    {
                        missing = "false";
                        break;
                    }
                }
                action.ActionResult = "SUCCESS";
                action.Result = missing;
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return missing;
        }

        /// <summary>
        /// Flags parties missing details and returns invalid if any does, or an empty string
        /// otherwise. Parties linked to a party or attorney record (PartyID or AttorneyID above 0)
        /// are not checked. Others need a last or business name, plus Address 1, City, Zip and
        /// State unless their type code is ORBENEF, CURBENEF or MAIL. Missing labels go into each
        /// party's Invalid list, which is reset on every call.
        /// </summary>
        public string ValidateParties(eFile eFile)
        {
            var action = new EFileLogEntry();
            action.Action = "VALIDATE EFILE PARTIES";
            long filingNumber = -1;
            long.TryParse(eFile.CrossRefNumber, out filingNumber);
            action.FilingNumber = filingNumber;
            WriteEFileLogEntry(action);
            string missing = "";
            try
            {
                var namesOnly = new[] { "ORBENEF", "CURBENEF", "MAIL" };
                foreach (var ep in eFile.Parties)
                {
                    ep.Invalid = new List<string>();
                    // A party without a type is not in the names-only list, so it needs the full
                    // address.
                    bool required = !namesOnly.Contains(ep.CasePartyType?.CasePartyType);
                    if (ep.PartyID <= 0 && ep.AttorneyID <= 0)
                    {
                        // An unlinked party must have its Party set; otherwise the check throws
                        // into the catch and the method returns what it found up to that party.
                        string[] values = { ep.Party.LastOrBusinessName, ep.Party.Address1, ep.Party.City, ep.Party.Zip, ep.Party.State };
                        if (values.Any(x => string.IsNullOrWhiteSpace(x)))
                        {
                            if (string.IsNullOrWhiteSpace(ep.Party.LastOrBusinessName)) { ep.Invalid.Add("Last Or Business Name"); }
                            // Example: a MAIL party with a name and no address passes, while a
                            // party of any other type without a city gets City in its list.
                            if (string.IsNullOrWhiteSpace(ep.Party.Address1) & required) { ep.Invalid.Add("Address 1"); }
                            if (string.IsNullOrWhiteSpace(ep.Party.City) & required) { ep.Invalid.Add("City"); }
                            if (string.IsNullOrWhiteSpace(ep.Party.Zip) & required) { ep.Invalid.Add("Zip"); }
                            if (string.IsNullOrWhiteSpace(ep.Party.State) & required) { ep.Invalid.Add("State"); }
                            if (ep.Invalid.Count > 0)
                            {
                                missing = "invalid";
                            }
                        }
                    }
                }
                action.ActionResult = "SUCCESS";
                action.Result = missing;
            }
            catch (Exception ex)
            {
                action.ActionResult = "ERROR";
                action.ErrorInfo = ex.ToString();
            }
            finally
            {
                UpdateEFileLogEntry(action);
            }
            return missing;
        }

        /// <summary>
        /// Counts the pages of an uploaded file by extension, ignoring case: .pdf through the PDF
        /// library and .tif through Tiff.PageCount. Returns -1 when the file is missing, has any
        /// other extension (including .tiff) or the PDF cannot be read, since PDF errors are
        /// swallowed.
        /// </summary>
        private int GetPageCount(string fileName)
        {
            int pageCount = -1;
            if (File.Exists(fileName))
            {
                if (fileName.ToLower().EndsWith(".pdf"))
                {
                    try
                    {
                        // The library's redistribution license is installed before every read.
                        WebSupergoo.ABCpdf11.XSettings.InstallRedistributionLicense(Constant.AbcPDF.License);
                        using (WebSupergoo.ABCpdf11.Doc doc = new WebSupergoo.ABCpdf11.Doc())
                        {
                            doc.Read(fileName);
                            pageCount = doc.PageCount;
                        }
                    }
                    catch
                    {
                        // ignored
                    }
                }
                else if (fileName.ToLower().EndsWith(".tif"))
                {
                    pageCount = Tiff.PageCount(fileName);
                }
            }
            return pageCount;
        }

        /// <summary>
        /// Records a payment receipt on the case. It creates a RECEIPT docket entry pointing at the
        /// transaction and renders the Receipt query through its report file to a PDF stream. The
        /// PDF is attached to the docket when the DocImages setting is empty or missing, and to the
        /// transaction in every case.
        /// </summary>
        private void CreateReceipt(cTransaction transaction, cCase tCase, cGlobal g, cMasterFinancial masterF)
        {
            Stream stream = null;
            cCaseDocket tCaseDocket = tCase.CaseDockets.CreateNew();
            tCaseDocket.DocketIcon = 1;
            tCaseDocket.DocketCodeID = g.DocketCodes.GetByDocketCode("RECEIPT").DocketCodeID;
            // Shows the amount masterF applied to this case in N format, plus the receipt number;
            // 1234.5 prints as 1,234.50 under an English culture.
            tCaseDocket.DocketText = string.Format("PAYMENT ${0} RECEIPT #{1}", string.Format("{0:N}", masterF[tCase.CaseID].TotalApplied), transaction.ReceiptNumber);
            tCaseDocket.DocketDate = DateTime.Now;
            tCaseDocket.CaseID = tCase.CaseID;
            // One above the highest sequence number already used on the docket date.
            tCaseDocket.DocketSequenceNumber = tCase.CaseDockets.GetMaxSequenceNumber(tCaseDocket.DocketDate) + 1;
            tCaseDocket.SourceTableName = "tblTransaction";
            tCaseDocket.SourceTableID = transaction.TransactionID;
            tCaseDocket.Save();
            tCaseDocket.SetDocketIcon();
            cQuery receiptQuery = g.Queries.GetQueryByKey("Receipt");
            FENRIZABaseClassItem receiptTransaction = transaction.ToBaseItem();
            // Fills the query's field values from the transaction before their names are replaced
            // in the query text.
            receiptQuery.LoadQueryFieldsFromItem(ref receiptTransaction, "", true);
            using (CrystalDecisions.CrystalReports.Engine.ReportDocument cReport = new CrystalDecisions.CrystalReports.Engine.ReportDocument())
            {
                string tQuery = receiptQuery.QueryText;
                // Each @FieldName in the text becomes a literal by field type: strings quoted with
                // single quotes doubled, int32 inserted as is, booleans 1 for true or 1 and 0
                // otherwise, datetimes a quoted short date (today when unparseable). Any error
                // during replacement, such as a null FieldValue, inserts today's short date.
                // Fields of other types stay in the text.
                foreach (cQueryField tField in receiptQuery.QueryFields)
                {
                    if (tQuery.Contains("@" + tField.FieldName))
                    {
                        try
                        {
                            switch (tField.FieldType.ToLower())
                            {
                                case "string":
                                    tQuery = tQuery.Replace("@" + tField.FieldName, string.Format("'{0}'", tField.FieldValue.ToString().Replace("'", "''")));
                                    break;
                                case "int32":
                                    tQuery = tQuery.Replace("@" + tField.FieldName, string.Format("{0}", tField.FieldValue.ToString()));
                                    break;
                                case "boolean":
                                    tQuery = tQuery.Replace("@" + tField.FieldName, tField.FieldValue.ToString().Equals("true", StringComparison.CurrentCultureIgnoreCase) || tField.FieldValue.ToString().Equals("1", StringComparison.CurrentCultureIgnoreCase) ? "1" : "0");
                                    break;
                                case "datetime":
                                    string value = string.Format("{0}", tField.FieldValue.ToString());
                                    DateTime dateTimeValue;
                                    if (!DateTime.TryParse(value, out dateTimeValue))
                                    {
                                        dateTimeValue = DateTime.Now;
                                    }
                                    value = dateTimeValue.ToShortDateString();
                                    tQuery = tQuery.Replace("@" + tField.FieldName, string.Format("'{0}'", value));
                                    break;
                            }
                        }
                        catch
                        {
                            string value = DateTime.Now.ToShortDateString();
                            tQuery = tQuery.Replace("@" + tField.FieldName, string.Format("'{0}'", value));
                        }
                    }
                }

                // The report file is DefaultReportPath plus the query key plus .rpt, opened from a
                // temporary copy, filled with the first result table and exported as PDF.
                string reportName = g.Settings.DefaultReportPath + receiptQuery.QueryKey + ".rpt";
                DataTable dt = g.Database.GetDataSet(tQuery, false).Tables[0];
                cReport.Load(reportName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy);
                cReport.SetDataSource(dt);
                var format1 = CrystalDecisions.Shared.ExportFormatType.PortableDocFormat;
                stream = cReport.ExportToStream(format1);
            }
            // A missing DocImages setting counts as empty, which gives the docket its own copy of
            // the receipt.
            var docImages = g.Settings.GetBySettingKey("DocImages")?.SettingValue ?? string.Empty;
            if (docImages.Length == 0)
            {
                tCaseDocket.DocumentCount += 1;
                tCaseDocket.DocketIcon = 2;
                cDocument tImage = tCaseDocket.get_Documents(0).CreateNew();
                tImage.Save(DateTime.Now);
                tImage.SourceTableName = "tblCaseDocket";
                tImage.SourceTableID = tCaseDocket.CaseDocketID;
                tImage.DocumentExtension = "pdf";
                tImage.DocumentSequence = 1;
                tImage.PageSequence = tCaseDocket.get_Documents(0).Count(1);
                if (stream != null)
                {
                    // Rewound before each save so every copy is read from the start of the PDF.
                    stream.Position = 0;
                    tImage.SaveImage(stream, true, 0, false, "", true, true);
                }
                tImage.Save();
                tCaseDocket.UpdateDocketIcon();
            }
            transaction.ReloadDocuments();
            cDocument tTImage = transaction.get_Documents(0).CreateNew();
            tTImage.Save(DateTime.Now);
            tTImage.SourceTableName = "tblTransaction";
            tTImage.SourceTableID = transaction.TransactionID;
            tTImage.DocumentExtension = "pdf";
            tTImage.DocumentSequence = 1;
            tTImage.PageSequence = transaction.get_Documents(0).Count();
            if (stream != null)
            {
                stream.Position = 0;
                tTImage.SaveImage(stream, true, 0, false, "", true, true);
                tCaseDocket.UpdateDocketIcon();
            }
            tTImage.Save();
            // Closed only after both copies are saved.
            if (stream != null)
            {
                stream.Close();
                stream = null;
            }
        }

        /// <summary>
        /// Computes the card convenience fee for an amount. A numeric WebECommercePaymentFeePercent
        /// or WebCasePaymentFeePercent setting, chosen by ecommerce, decides it alone. Without one,
        /// the card provider prices a non-case item carrying the party's name and address. No
        /// provider, or a provider error, gives 0.
        /// </summary>
        public double GetCreditConvenienceFee(int partyID, decimal feeTotal, bool ecommerce = false)
        {
            string result = ecommerce
                ? Settings.GetSetting("WebECommercePaymentFeePercent")?.SettingValue
                : Settings.GetSetting("WebCasePaymentFeePercent")?.SettingValue;
            if (!String.IsNullOrWhiteSpace(result) && double.TryParse(result, out double percent))
            {
                // The setting is multiplied as stored and rounded to cents away from zero: 0.05 on
                // 40.00 gives 2.00.
                return Math.Round(percent * (double) feeTotal, 2, MidpointRounding.AwayFromZero);
            }

            double ccFee = 0;
            using (cGlobal g = new cGlobal())
            {
                using (g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0))
                {
                    g.Load(Connection.SettingsGroup, false);
                    g.Settings.Load(Connection.SettingsGroup);
                    cTransaction tTrans = new cTransaction(g.DataLayer.DataBase, g);
                    cTransactionPayment tPaym = new cTransactionPayment(g.DataLayer.DataBase, g);
                    IBMCreditCardProvider provider = tTrans.GetPaymentProvider(true, tPaym);

                    if (provider != null)
                    {
                        CaseDetail caseItem = new CaseDetail();
                        using (cParty tParty = new cParty(g.DataLayer.DataBase, g))
                        {
                            tParty.Load(partyID);
                            if (tParty.CurrentAddress != null)
                            {
                                caseItem.Address = !string.IsNullOrEmpty((tParty.CurrentAddress).ToString()) ? (tParty.CurrentAddress).ToString() : string.Empty;
                            }
                            if (tParty.PrimaryPartyName != null)
                            {
                                caseItem.FirstName = !string.IsNullOrEmpty(tParty.PrimaryPartyName.FirstName) ? tParty.PrimaryPartyName.FirstName : string.Empty;
                                caseItem.LastName = !string.IsNullOrEmpty(tParty.PrimaryPartyName.LastOrBusinessName) ? tParty.PrimaryPartyName.LastOrBusinessName : string.Empty;
                                caseItem.MiddleName = !string.IsNullOrEmpty(tParty.PrimaryPartyName.MiddleName) ? tParty.PrimaryPartyName.MiddleName : string.Empty;
                            }
                        }
                        caseItem.FineAmount = Convert.ToDouble(feeTotal);
                        // Charge, code, case and citation numbers are fixed values, not taken from
                        // any case.
                        caseItem.Charge = "NONCASE";
                        caseItem.Code = "NC";
                        caseItem.CaseNumber = "T-0000000000";
                        if (ecommerce)
                        {
                            caseItem.Fund = caseItem.PaymentLocation = this.Settings.GetSetting("WebECommercePaymentLocation")?.SettingValue;
                        }
                        else
                        {
                            caseItem.Fund = caseItem.PaymentLocation = this.Settings.GetSetting("WebCasePaymentLocation")?.SettingValue;
                        }
                        caseItem.CitationNumber = "T-0000000000";
                        caseItem.JurisFolder = g.Settings.CreditCardAccount;
                        var cases = new List<CaseDetail>() { caseItem };
                        var results = provider.CalcFee(cases);
                        // The provider's amount is used only when it reports no error and no
                        // message; otherwise the fee stays 0.
                        if (!results.Err && string.IsNullOrEmpty(results.ErrMsg))
                        {
                            ccFee = results.Amount;
                        }
                    }
                }
            }

            return ccFee;
        }

        /// <summary>
        /// Charges AmountDue and posts it to the case. Returns SUCCESS when posting finished and
        /// ERROR when it threw. Returns an empty string when nothing was charged: no type with
        /// nothing due, a waiver, too little escrow, an escrow lookup error or a failed charge. The
        /// last three leave a docket entry saying the payment could not be processed. After a
        /// posting attempt a receipt is made either way.
        /// </summary>
        private string ProcessPaymentForEfile(eFile tFile, cGlobal g, int caseId, cParty filingParty)
        {
            string strResult = string.Empty;
            // && binds tighter than ||, so this returns for (no payment type and zero due) or a
            // Payment Waiver type. SubmitFiling only calls here with a non-empty type that is not
            // a waiver.
            if (string.IsNullOrEmpty(tFile.PaymentType) && tFile.AmountDue == decimal.Zero || string.Compare(tFile.PaymentType, "Payment Waiver", StringComparison.CurrentCultureIgnoreCase) == 0)
            {
                return strResult;
            }
            using (cCase tCase = new cCase(g.DataLayer.DataBase, g))
            {
                if (CourtDataLayer.DataBaseShared == null)
                {
                    new CourtDataLayer().SetDatabase(g.Database.ConnectionString, 0);
                }
                tCase.Load(caseId);
                cMasterFinancial masterF = new cMasterFinancial(g);
                cTransaction transaction = new cTransaction(g.DataLayer.DataBase, g);
                if (tCase.CourtType != null)
                {
                    transaction.PaymentLocation = !string.IsNullOrEmpty(tCase.CourtType.DefaultPaymentLocation) ? tCase.CourtType.DefaultPaymentLocation : string.Empty;
                }
                // masterF holds a case with CaseID -1 followed by the filing's case; CreateReceipt
                // later reads the amount applied to the filing's case from it.
                cCase tCaseMaster = new cCase(g.DataLayer.DataBase, g);
                tCaseMaster.CaseID = -1;
                masterF.AddCase(tCaseMaster);
                masterF.AddCase(tCase);
                cTransactionPayment transPayment = new cTransactionPayment(g.DataLayer.DataBase, g);
                transPayment.CaseID = tCase.CaseID;
                // The whole AmountDue is both charged and tendered.
                transPayment.PaymentAmount = tFile.AmountDue;
                transPayment.PaymentAmountTendered = tFile.AmountDue;
                bool bProcess = true;
                cPaymentType tPaymentType;
                switch (tFile.PaymentType.ToLower())
                {
                    // credit card uses the CREDIT CARD ONLINE type, or else the first type whose
                    // EFilePaymentType is credit card. escrow needs enough balance, any other text
                    // is looked up as a type name, and a type still not found becomes UNKNOWN.
                    case "credit card":
                        tPaymentType = g.PaymentTypes.GetByPaymentType("CREDIT CARD ONLINE");
                        if (tPaymentType == null)
                        {
                            tPaymentType = g.PaymentTypes.Where(x => string.Compare(x.EFilePaymentType, "credit card", true) == 0).FirstOrDefault();
                        }
                        break;
                    case "escrow":
                        tPaymentType = g.PaymentTypes.GetByPaymentType("ESCROW");
                        try
                        {
                            if (tPaymentType != null)
                            {
                                // Get Escrow Account information for party
                                object escrowAccountIdObj = 0;
                                // Same escrow query as SetupFeesForSummaryScreen, run for the
                                // signed-in user's party; the id found is set on the filing party.
                                escrowAccountIdObj = g.DataLayer.DataBase.ExecuteScalar(string.Format(@"SELECT (
			                        CASE
				                        WHEN isnull((
							                        SELECT p.EscrowAccountID
							                        FROM tblparty p WITH (NOLOCK)
							                        WHERE p.partyid = {0}
							                        ), 0) > 0
					                        THEN (
							                        SELECT p.EscrowAccountID
							                        FROM tblparty p WITH (NOLOCK)
							                        WHERE p.partyid = {0}
							                        )
				                        ELSE (
						                        SELECT p2.escrowaccountid
						                        FROM tblparty p2 WITH (NOLOCK)
						                        WHERE p2.partyid = (
								                        SELECT p.DefaultParentPartyID
								                        FROM tblparty p WITH (NOLOCK)
								                        WHERE p.partyid = {0}
								                        )
						                        )
				                        END
			                        )", User.PartyId));
                                var escrowAccountId = escrowAccountIdObj == DBNull.Value ? 0 : Convert.ToInt32(escrowAccountIdObj);
                                filingParty.EscrowAccountID = escrowAccountId;
                                // The account is used only when its balance minus AmountDue stays
                                // at or above its minimum; otherwise a docket entry with
                                // HideFromWeb 3 is written and nothing is charged.
                                if (filingParty.EscrowAccountID != 0 && ((g.EscrowAccounts)[(filingParty).EscrowAccountID]).EscrowBalance - tFile.AmountDue >= ((g.EscrowAccounts)[(filingParty).EscrowAccountID]).MinEscrowBalance)
                                {
                                    transPayment.EscrowAccountID = filingParty.EscrowAccountID;
                                }
                                else
                                {
                                    cCaseDocket tCaseDocket = tCase.CaseDockets.CreateNew();
                                    tCaseDocket.DocketDate = DateTime.Now.Date;
                                    tCaseDocket.DocketText = "Could Not Process Payment For e-File\r\nNot enough in Escrow Account;";
                                    tCaseDocket.HideFromWeb = 3;
                                    tCaseDocket.Save(DateTime.Now);
                                    bProcess = false;
                                }
                            }
                        }
                        catch
                        {
                            // Any error in the escrow lookup, such as an id missing from
                            // g.EscrowAccounts, writes a different docket text and also stops the
                            // charge.
                            cCaseDocket tCaseDocket = tCase.CaseDockets.CreateNew();
                            tCaseDocket.DocketDate = DateTime.Now.Date;
                            tCaseDocket.DocketText = "Could Not Process Payment For e-File\r\nwith Escrow Account;";
                            tCaseDocket.HideFromWeb = 3;
                            tCaseDocket.Save(DateTime.Now);
                            bProcess = false;
                        }
                        break;
                    default:
                        tPaymentType = g.PaymentTypes.GetByPaymentType(tFile.PaymentType);
                        break;
                }
                if (tPaymentType == null)
                {
                    tPaymentType = g.PaymentTypes.GetByPaymentType("UNKNOWN");
                }
                if (bProcess)
                {
                    var partyName = filingParty.PrimaryPartyName;
                    var partyAddress = filingParty.CurrentAddress;
                    string zip = string.Empty;
                    if (partyAddress != null)
                    {
                        zip = partyAddress.Zip;
                    }
                    // Card number, type, expiry month and year and CVV come from the filing. The
                    // payer name is the filing party's primary name, and the zip comes from its
                    // current address, empty when it has none.
                    cPaymentInfo paymentInfo = new cPaymentInfo(tPaymentType.PaymentType, tFile.CreditCardNumber, tFile.CardType, tFile.ExpirationMonth, tFile.ExpirationYear, tFile.AmountDue, partyName.LastOrBusinessName, partyName.FirstName, "", zip, tFile.CVV);
                    transaction.TransactionName = partyName.LastOrBusinessName;
                    using (cParty p = new cParty(g.DataLayer.DataBase, g))
                    {
                        // The transaction's data layer is signed in as the current user's party
                        // before the transaction is saved and charged.
                        p.Load(User.PartyId);
                        if (p != null && p.PartyID > 0)
                        {
                            transaction.GlobalClass.Database.CurrentUser = transaction.GlobalClass.DataLayer.LoginUser(p.UserLogin, p.UserPassword, false, false, true);
                        }
                    }
                    transPayment.PaymentTypeID = tPaymentType.PaymentTypeID;
                    transPayment.PaymentInfo = paymentInfo;
                    var payment = new cPayment(transPayment, false);
                    payment.VoidOnly = true;
                    masterF.GlobalPayments.Add(payment);
                    // The transaction is saved before the card is charged.
                    transaction.Save();
                    System.Text.StringBuilder processCCResults = transaction.ProcessCreditCardPayments(masterF, true);
                    // A failed charge is detected only by the text Error Processing Charge in the
                    // result. It is docketed with the full result text, and the method returns
                    // without posting or a receipt.
                    if (processCCResults.ToString().Contains("Error Processing Charge"))
                    {
                        cCaseDocket tCaseDocket = tCase.CaseDockets.CreateNew();
                        tCaseDocket.DocketDate = DateTime.Now.Date;
                        tCaseDocket.DocketText = "Could Not Process Payment For e-File\r\n" + processCCResults.ToString();
                        tCaseDocket.HideFromWeb = 3;
                        tCaseDocket.Save(DateTime.Now);
                        return strResult;
                    }
                    // Applies the payments to the cases in masterF before PostCMF posts them.
                    masterF.ApplyPayments(g, true, false, false);

              
                        var action = new EFileLogEntry();
                        action.Action = "POST TRANSACTION FOR EFILE";
                        long filingNumber = -1;
                        long.TryParse(tFile.CrossRefNumber, out filingNumber);
                        action.FilingNumber = filingNumber;
                        WriteEFileLogEntry(action);
                        try
                        {
                            transaction.PostCMF(masterF);
                            int transactionPaymentID = 0;
                            // The first transaction payment's id, or 0 when there is none, goes
                            // with the transaction to the general ledger detail update.
                            if (transaction.TransactionPayments != null && transaction.TransactionPayments.Count() > 0)
                            {
                                transactionPaymentID = transaction.TransactionPayments.ElementAt(0).TransactionPaymentID;
                            }

                            PaymentService.UpdateGLDetailRecords(transaction.TransactionID, transactionPaymentID, transaction.CashierByUserID, g);
                            action.ActionResult = "SUCCESS";
                            action.Result = "true";
                            WriteEFileLogEntry(action);
                            // PayAmount takes the payment object's amount, which
                            // CreateTransactionAndReceipt then copies to the filing record.
                            tFile.PayAmount = payment.PaymentAmount;
                            strResult = "SUCCESS";
                        }
                        catch (Exception ex)
                        {
                            action.ActionResult = "ERROR";
                            action.ErrorInfo = ex.ToString();
                            strResult = "ERROR";
                            WriteEFileLogEntry(action);
                        }
                        // Name, address and comment are updated and saved after posting, whether
                        // it succeeded or not, and the receipt follows.
                        transaction.TransactionName = partyName.DisplayName;
                        if (partyAddress != null)
                        {
                            transaction.Address1 = partyAddress.Address1;
                            transaction.Address2 = partyAddress.Address2;
                            transaction.City = partyAddress.City;
                            transaction.State = partyAddress.State;
                            transaction.Zip = partyAddress.Zip;
                        }
                        transaction.Comment = "Payment for Filing Fees\r\ne-File Confirmation # " + tFile.ConfirmationNumber;
                        transaction.Save();

                        CreateReceipt(transaction, tCase, g, masterF);
                    
                    
                }
            }
            return strResult;
        }
    }
}

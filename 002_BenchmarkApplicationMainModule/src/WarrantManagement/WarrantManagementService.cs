/*
 * Exchanges warrant data with a jail service and applies the status updates that come back from
 * it. Outbound, a repository query selects unexecuted or recalled/cancelled warrants, each
 * warrant's document pages are turned into TIFF images, warrants sharing a warrant number are
 * merged, and the set is serialized to an XmlDocument. Sending a warrant stamps its status onto
 * the cCaseProcessAction record as LastSentStatusCode, which
 * UpdateVendorReceiptForWarrantsByWarrantNumber later compares against. Inbound, each executed,
 * accepted, rejected or recall-accepted notice is first stored as a warrant request row holding
 * its XML, then applied to every cCaseProcessAction with that warrant number, to its case and to
 * its status docket, with errors gathered on the request; stored XML can be replayed through
 * ReProcessWarrantRequest. Much of the behavior is steered by "Jail Web Service" service settings,
 * several of them cached lazily on the instance.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Linq.Expressions;
using System.Threading.Tasks;
using System.Xml;
using System.Xml.Serialization;
using Benchmark.Application.Logging;
using Benchmark.Application.MainModule.CourtCaseManagement;
using Benchmark.Application.MainModule.ImageManagement;
using Benchmark.Application.MainModule.PartyManagement;
using Benchmark.Application.MainModule.ServicesManagement;
using Benchmark.DistributedServices.MainModule;
using Benchmark.Domain.MainModule.CaseBonds;
using Benchmark.Domain.MainModule.CaseProcessActions;
using Benchmark.Domain.MainModule.CourtCases;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Services;
using Benchmark.Application.MainModule.LookupManagement;
using Benchmark.Domain.MainModule.Warrants;
using Benchmark.Domain.MainModule.Settings;
using FENRIZA.Utilities.Misc;
using FENRIZA.Utilities;
using System.Drawing;
using FENRIZA.Utilities.eFile;
using FENRIZA.Shared.ImageManipulation;
using ElvaRo;
using System.IO.Compression;

using Warrant = Benchmark.Domain.MainModule.Entities.Warrant;

namespace Benchmark.Application.MainModule.WarrantManagement
{
    /// <summary>
    /// Keeps no per-call state apart from the lazily cached setting values and the resolved jail
    /// service party id. A cache counts as filled only when it is non-empty or positive, so a
    /// missing setting is looked up again on the next access.
    /// </summary>
    public class WarrantManagementService : IWarrantManagementService
    {
        private IWarrantRepository _warrantsRepository;
        private ISettingsRepository _settingsRepository;
        private IPartyManagementService            _partyManagementService;
        private ICaseProcessActionRepository       _caseProcessActionRepository;
        private IImageManagementService            _imageManagementService;
        private ICourtCaseManagementService        _caseManagementService;
        private ILogService LogService;
        private ILookupManagementService _lookupManagementService;
        private ICourtCaseRepository _courtCaseRepository;
        private IServiceManagementService _serviceManagementService;
        private IWarrantRequestRepository _warrantRequestRepository;
        private IServiceRepository _serviceRepository;
        private ICaseBondRepository _caseBondRepository;
        /// <summary>
        /// Backing cache for JailServiceUserLogin. Empty means "not loaded yet", so a missing
        /// setting leaves it null and causes another settings lookup on every access.
        /// </summary>
        private string _JailServiceUserLogin = string.Empty;
        private int _JailServiceUserPartyID = 0;
        /// <summary>
        /// Login of the user account the jail service acts as, read from the "UserLogin" setting on
        /// first use. JailServiceUserPartyID and every log entry depend on it.
        /// </summary>
        public string JailServiceUserLogin
        {
            get
            {
                if (string.IsNullOrEmpty(_JailServiceUserLogin))
                {
                    cServiceSetting setting = _serviceRepository.GetServiceSetting("Jail Web Service", "UserLogin");
                    _JailServiceUserLogin = (setting == null ? null : setting.SettingValue);
                    return _JailServiceUserLogin;
                }
                else
                    return _JailServiceUserLogin;
            }
        }

        /// <summary>
        /// Party id of the jail service user, used for CreateByUserID/ModifyByUserID on requests,
        /// details, process actions and cases, and on every log entry. It stays 0 while the login
        /// is missing or no party with a positive id matches it. Most callers check for a value
        /// above 0 before stamping records, but the request detail initializer takes whatever value
        /// is here.
        /// </summary>
        public int JailServiceUserPartyID
        {
            get
            {
                // Reading JailServiceUserLogin in this condition is what fills
                // _JailServiceUserLogin, which the next line reads directly. Putting the field
                // read first would pass a value that has not been loaded yet.
                if (_JailServiceUserPartyID <= 0 && !string.IsNullOrEmpty(JailServiceUserLogin))
                {
                    cParty myParty = _partyManagementService.GetByUserLogin(_JailServiceUserLogin);
                    if (myParty != null && myParty.PartyID > 0)
                    {
                        _JailServiceUserPartyID = myParty.PartyID;
                    }
                }
                return _JailServiceUserPartyID;
            }
        }


        private string _currentStatusDocketCode = string.Empty;
        /// <summary>
        /// Docket code of the status docket kept on the case for each cCaseProcessAction.
        /// GetCurrentWarrantStatusDocket and ApplyUpdateToCaseProcessAction resolve it to a docket
        /// code id, and GetWarrantDocument passes it to the repository. A missing setting gives an
        /// empty string, which is not cached, so it is read again next time.
        /// </summary>
        public string CurrentStatusDocketCode
        {
            get
            {
                if (string.IsNullOrEmpty(_currentStatusDocketCode))
                {
                    cServiceSetting setting = _serviceRepository.GetServiceSetting("Jail Web Service", "CurrentWarrantStatusDocketCode");
                    _currentStatusDocketCode = (setting == null ? string.Empty : setting.SettingValue);
                }
                return _currentStatusDocketCode;
            }
        }

        /// <summary>
        /// Last successfully parsed value of the "AsyncWarrantUpdate" setting; it starts as false.
        /// </summary>
        private bool _bAsyncWarrantUpdate = false;
        /// <summary>
        /// Re-reads the setting on every access, so a change takes effect on the next call. If the
        /// setting is missing or is not something bool.TryParse accepts (for example "yes"), the
        /// previously parsed value is returned. That value is false until some call has seen a
        /// valid "true" or "false". It decides whether the public update methods run
        /// ApplyUpdateToCaseProcessAction inline or on a background task.
        /// </summary>
        public bool bAsyncWarrantUpdate
        {
            get
            {
                bool bAsync = false;

                cServiceSetting setting = _serviceRepository.GetServiceSetting("Jail Web Service", "AsyncWarrantUpdate");
                var settingValue = (setting == null ? null : setting.SettingValue);
                if (!string.IsNullOrEmpty(settingValue) && bool.TryParse(settingValue, out bAsync))
                {
                    _bAsyncWarrantUpdate = bAsync;
                }
                return _bAsyncWarrantUpdate;
            }
        }

        private string _originStateCode;
        /// <summary>
        /// State code for the "ORIGIN" identification written into every serialized warrant. It is
        /// cached once a non-blank value is read; a blank or missing setting is retried on the next
        /// warrant.
        /// </summary>
        private string OriginStateCode
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_originStateCode))
                {
                    var setting = _serviceRepository.GetServiceSetting("Jail Web Service", "OriginStateCode");
                    _originStateCode = setting?.SettingValue;
                }

                return _originStateCode;
            }
        }

        private string _originCounty;
        /// <summary>
        /// Same caching rule as OriginStateCode, for the "OriginCounty" setting, which becomes the
        /// second ORIGIN id.
        /// </summary>
        private string OriginCounty
        {
            get
            {
                if (string.IsNullOrWhiteSpace(_originCounty))
                {
                    var setting = _serviceRepository.GetServiceSetting("Jail Web Service", "OriginCounty");
                    _originCounty = setting?.SettingValue;
                }

                return _originCounty;
            }
        }

        #region "Service Logging"
        /// <summary>
        /// Shorthand for an INFO entry. Whether it is stored depends on the LoggingType rule in the
        /// overload below.
        /// </summary>
        private void log(string message, string svcAction = null, string actionParameters = null)
        {
            log(EntryType.INFO, message, null, svcAction, actionParameters);
        }

        /// <summary>
        /// Writes a service log entry through the service management service, tagged with the jail
        /// service user and with " - Warrant Management Service" appended to the service name. The
        /// LoggingType setting is fetched on every call, so each log call costs one settings
        /// lookup.
        /// </summary>
        private void log(EntryType t, string message, Exception ex = null, string svcAction = null, string actionParameters = null)
        {
            bool bLog = false;
            // Filtering works as follows. A missing or empty value, or "all" in any case, stores
            // every entry type. "error" stores only ERROR entries. Any other value, for example
            // "none", stores nothing, so WARNING and INFO entries such as the one in
            // ProcessNewWarrantData are dropped under "error".
            cServiceSetting setting = _serviceRepository.GetServiceSetting("Jail Web Service", "LoggingType");
            var settingValue = (setting == null ? null : setting.SettingValue);

            //Default 'if not set to anything' to True
            if (string.IsNullOrEmpty(settingValue) || !string.IsNullOrEmpty(settingValue) && string.Compare(settingValue, "all", true) == 0)
            {
                bLog = true;
            }

            //If not already set to log everything, check for logging errors only
            if (!bLog && t == EntryType.ERROR && string.Compare(settingValue, "error", true) == 0)
            {
                bLog = true;
            }
            if (bLog)
            {
                // The entry receives the current JailServiceUserPartyID, so stored entries may
                // trigger the party lookup in that property.
                cServiceLog log = cServiceLog.NewJailServiceLog(string.Empty, JailServiceUserPartyID, string.Empty);
                log.ServiceName += " - Warrant Management Service";
                log.Info = message;
                if (!string.IsNullOrEmpty(actionParameters))
                {
                    log.ActionParameters = actionParameters;
                }
                if (!string.IsNullOrEmpty(svcAction))
                {
                    log.ServiceAction = svcAction;
                }
                // Exception text is recorded only for ERROR entries; an exception passed with any
                // other entry type is not written.
                if (t == EntryType.ERROR && ex != null)
                {
                    log.ErrorInfo = ex.ToString();
                }
                _serviceManagementService.AddLogEntry(log);
            }
        }
        #endregion

        #region "Constructors"
        /// <summary>
        /// Every dependency is required. A null argument throws ArgumentNullException naming that
        /// parameter, so no instance exists with a missing collaborator.
        /// </summary>
        public WarrantManagementService(IWarrantRepository warrantRepository, ISettingsRepository settingsRepository, IPartyManagementService partyManagementService, ICaseProcessActionRepository caseProcessActionRepository, IImageManagementService imageManagementService, ICourtCaseManagementService courtCaseManagementService, ILookupManagementService lookupManagementService, ICourtCaseRepository courtCaseRepository, IServiceManagementService serviceManagementService, IWarrantRequestRepository warrantRequestRepository, IServiceRepository serviceRepository, ICaseBondRepository caseBondRepository)
        {
            if (partyManagementService == null)
                throw new ArgumentNullException("partyManagementService");
            _partyManagementService = partyManagementService;

            if (settingsRepository == null)
                throw new ArgumentNullException("settingsRepository");
            _settingsRepository = settingsRepository;

            if (warrantRepository == null)
                throw new ArgumentNullException("warrantRepository");
            _warrantsRepository = warrantRepository;

            if (caseProcessActionRepository == null)
                throw new ArgumentNullException("caseProcessActionRepository");
            _caseProcessActionRepository = caseProcessActionRepository;

            if (imageManagementService == null)
                throw new ArgumentNullException("imageManagementService");
            _imageManagementService = imageManagementService;

            if (courtCaseManagementService == null)
                throw new ArgumentNullException("courtCaseManagementService");
            if (lookupManagementService == null)
                throw new ArgumentNullException("lookupManagementService");
            if (courtCaseRepository == null)
                throw new ArgumentNullException("courtCaseRepository");
            if (serviceManagementService == null)
                throw new ArgumentNullException("serviceManagementService");
            if (warrantRequestRepository == null)
                throw new ArgumentNullException("warrantRequestRepository");
            if (serviceRepository == null)
                throw new ArgumentNullException("serviceRepository");
            if (caseBondRepository == null)
                throw new ArgumentNullException("caseBondRepository");

            _caseManagementService = courtCaseManagementService;
            _lookupManagementService = lookupManagementService;
            _imageManagementService = imageManagementService;
            _partyManagementService = partyManagementService;
            _caseProcessActionRepository = caseProcessActionRepository;
            _warrantsRepository = warrantRepository;
            _settingsRepository = settingsRepository;
            _courtCaseRepository = courtCaseRepository;
            _serviceManagementService = serviceManagementService;
            _warrantRequestRepository = warrantRequestRepository;
            _serviceRepository = serviceRepository;
            _caseBondRepository = caseBondRepository;
        }
        #endregion

        #region "Warrant Service - Get Warrant Inventory"
        /// <summary>
        /// Reads the boolean "AllowMultiCaseActiveProcesses" setting in the "API.Warrants" section
        /// through the settings repository, not through the service settings used elsewhere in this
        /// class.
        /// </summary>
        public bool IsMultiCaseCaseProcessActionsEnabled()
        {
            var spec = new SettingsSpecification("API.Warrants", "AllowMultiCaseActiveProcesses");
            return _settingsRepository.AsBoolean(spec);
        }

        /// <summary>
        /// Tells whether an ExecuteStatusCode blocks further updates.
        /// ApplyUpdateToCaseProcessAction rejects every update except ACCEPTRECALL when the record
        /// has such a code.
        /// </summary>
        private bool IsTerminalWarrantStatus(string statusCode)
        {
            bool bTerminalStatus = false;

            cServiceSetting setting = _serviceRepository.GetServiceSetting("Jail Web Service", "TerminalWarrantStatus");
            var settingValue = (setting == null ? null : setting.SettingValue);

            if (!string.IsNullOrEmpty(settingValue))
            {
                // The "TerminalWarrantStatus" setting is a comma-separated list matched exactly
                // and case-sensitively, without trimming. With "A,B" the code "B" is terminal, but
                // with "A, B" the item is " B" and "B" no longer matches. A missing setting makes
                // no status terminal, and a null code never matches.
                string[] statusCodesAry = settingValue.Split(',');
                if (statusCodesAry != null && statusCodesAry.Count() > 0)
                {
                    bTerminalStatus = statusCodesAry.Contains(statusCode);
                }
            }

            return bTerminalStatus;
        }

        //For passed array of warrants, locate single case warrant/then locate all like warrants with a different case number/each to form new array
        private Warrant[] CondenseWarrantSet(Warrant[] warrants)
        {
            // Groups warrants that share a non-empty WarrantNumber and returns one warrant per
            // group, the first one seen, in order of first appearance. That warrant's CaseNumber
            // is overwritten with the comma-joined case numbers of its group. For example, (W1,
            // case 10), (W2, case 20), (W1, case 11) gives W1 with "10,11" and W2 with "20". A
            // warrant with an empty or null number never matches and stays on its own. The input
            // objects themselves are modified.
            List<Warrant> wList = warrants.ToList();
            List<List<Warrant>> groupedWarrants = new List<List<Warrant>>();
            foreach (Warrant w in wList)
            {
                if (groupedWarrants.Count() == 0)
                {
                    List<Warrant> newWL = new List<Warrant>();
                    newWL.Add(w);
                    groupedWarrants.Add(newWL);
                }
                else
                {
                    bool bMatch = false;
                    for (int i = 0; i < groupedWarrants.Count(); i++)
                    {
                        if (groupedWarrants[i][0] != null)
                        {
                            // Only the first member of each group is compared, which is enough
                            // because every member shares its warrant number. The comparison is
                            // ordinal and case-sensitive.
                            if (!string.IsNullOrEmpty(w.WarrantNumber) && !string.IsNullOrEmpty(groupedWarrants[i][0].WarrantNumber) && string.Equals(groupedWarrants[i][0].WarrantNumber, w.WarrantNumber))
                            {
                                bMatch = true;
                                groupedWarrants[i].Add(w);
                                break;
                            }
                        }
                    }

                    if (!bMatch)
                    {
                        List<Warrant> newWL = new List<Warrant>();
                        newWL.Add(w);
                        groupedWarrants.Add(newWL);
                    }
                }
            }
            List<Warrant> condensedWarrants = new List<Warrant>();
            //Combine Case Number elements to create condensedWarrants warrant array
            foreach (List<Warrant> wl in groupedWarrants)
            {
                string cns = string.Empty;
                int z = 0;
                foreach (Warrant w in wl)
                {
                    if (z == 0)
                    {
                        cns = w.CaseNumber;
                    }
                    else
                    {
                        cns += "," + w.CaseNumber;
                    }
                    z++;
                }
                // The first warrant stands for its group. Every field other than CaseNumber,
                // including CaseProcessActionID, bond lookup and DocumentInfo, comes from that
                // warrant only.
                condensedWarrants.Add(wl.ElementAt(0));
                condensedWarrants.Last().CaseNumber = cns;
            }

            return condensedWarrants.ToArray();
        }

        /// <summary>
        /// Prefers the original stored image and falls back to the current one. It returns null
        /// when the document has neither, and GetWarrantDocuments treats that as a document with no
        /// pages.
        /// </summary>
        private byte[] GetDocumentImageBytes(int documentId)
        {
            byte[] imageBytes = null;

            if (_imageManagementService.HasImage(documentId, original: true))
            {
                imageBytes = _imageManagementService.GetOriginalImage(documentId);
            }
            else if (_imageManagementService.HasImage(documentId, original: false))
            {
                imageBytes = _imageManagementService.GetCurrentImage(documentId);
            }

            return imageBytes;
        }

        /// <summary>
        /// Decodes the TIFF bytes into a Bitmap and re-encodes it with CCITT4 compression through
        /// TiffUtilities, returning the resulting bytes. The input stream and the bitmap are
        /// disposed before returning.
        /// </summary>
        private byte[] GetCcitt4TiffBytes(byte[] tiffBytes)
        {
            using (MemoryStream stream = new MemoryStream(tiffBytes))
            {
                using (Bitmap bmp = new Bitmap(stream))
                {
                    var tiffF = ElvaRo.TiffUtilities.SaveImageAsStreamWithCCITT4Compression(bmp);
                    return tiffF.ToArray();
                }
            }
        }

        /// <summary>
        /// Converts a PDF into one TIFF file per page through PDFHelper, reads each file into
        /// memory and then deletes it. A failed delete is ignored, so the page already read is
        /// still returned. The result is an empty list when the conversion yields null or no files.
        /// </summary>
        private List<byte[]> GetTiffBytesFromPdf(byte[] pdfBytes)
        {
            List<byte[]> t = new List<byte[]>();
            string outputpath = null;
            // outputpath is passed by reference for the helper to fill in; the page files read
            // below come from the returned list.
            var tiffFiles = PDFHelper.ConvertPdfToTiff(pdfBytes, ref outputpath);
            if (tiffFiles?.Count > 0)
            {
                foreach (var pg in tiffFiles)
                {
                    t.Add(File.ReadAllBytes(pg));
                    try
                    {
                        File.Delete(pg);
                    }
                    catch { }
                }
            }

            return t;
        }

        /// <summary>
        /// Loads and converts each queried warrant's documents and appends warrants that end up
        /// with at least one page to sendList, which the caller then serializes. For every appended
        /// warrant, the cCaseProcessAction gets LastSentStatusCode set and committed right away,
        /// one commit per warrant. This happens before the batch is serialized or handed back.
        /// </summary>
        private void GetWarrantDocuments(IQueryable<Warrant> warrantList, ref List<Warrant> sendList, bool retrieveCancelled)
        {
            // Only changes the wording of the log line written for each sent warrant.
            string desc = retrieveCancelled == true ? "Recalled or Cancelled" : "Unexecuted";
            foreach (Warrant w in warrantList)
            {
                // Passes null as the docket code argument, where the public GetWarrantDocument
                // passes CurrentStatusDocketCode. CaseProcessActionID must have a value, since
                // .Value throws on null.
                w.DocumentInfo = _warrantsRepository.GetWarrantDocument(w.CaseProcessActionID.Value, null).ToArray();
                if (w.DocumentInfo != null && w.DocumentInfo.Length > 0)
                {
                    List<WarrantDocument> lWarrantDocument = new List<WarrantDocument>();
                    foreach (WarrantDocument wd in w.DocumentInfo)
                    {
                        int iAttemptCount = 0;
                        bool bSuccess = false;
                        // Each document gets up to three attempts. An exception while fetching or
                        // converting logs the attempt and restarts that document from scratch.
                        // After the third failure the document contributes no pages, while the
                        // remaining documents are still processed. A fetch that returns null
                        // counts as a success with no pages.
                        while (iAttemptCount < 3 && !bSuccess)
                        {
                            try
                            {
                                byte[] imageBytes = GetDocumentImageBytes(wd.DocumentID);
                                if (imageBytes != null)
                                {
                                    List<byte[]> TiffBytesList = new List<byte[]>();
                                    string docType = "image/tiff";
                                    // Only TIFF and PDF sources are converted, compared
                                    // case-insensitively. Any other MIME type leaves the list
                                    // empty, so that document adds nothing. Every page produced is
                                    // a TIFF, which is why docType is fixed to "image/tiff".
                                    if (string.Equals(wd.DocumentMimeType, "image/tiff", StringComparison.CurrentCultureIgnoreCase))
                                    {
                                        TiffBytesList.Add(GetCcitt4TiffBytes(imageBytes));
                                    }
                                    else if (string.Equals(wd.DocumentMimeType, "application/pdf", StringComparison.CurrentCultureIgnoreCase))
                                    {
                                        // Each PDF page becomes a separate TIFF entry, so one
                                        // stored PDF can yield several WarrantDocument items.
                                        TiffBytesList.AddRange(GetTiffBytesFromPdf(imageBytes));
                                    }


                                    if (TiffBytesList.Count > 0)
                                    {
                                        for (int i = 0; i < TiffBytesList.Count; i++)
                                        {
                                            // Creates one WarrantDocument per TIFF page, all
                                            // sharing the source's docket and document ids.
                                            // PageSequence keeps a stored value above 1 and
                                            // otherwise numbers pages from 1. A three-page PDF
                                            // stored with sequence 1 or 0 gives 1, 2, 3, while one
                                            // stored with sequence 4 gives 4, 4, 4.
                                            WarrantDocument wdTemp = new WarrantDocument
                                            {
                                                CaseDocketID = wd.CaseDocketID,
                                                DocumentID = wd.DocumentID,
                                                Document = TiffBytesList[i],
                                                DocumentMimeType = docType,
                                                PageSequence = (wd.PageSequence > 1) ? wd.PageSequence : (i + 1)
                                            };
                                            lWarrantDocument.Add(wdTemp);
                                        }
                                    }
                                }
                                bSuccess = true;
                            }
                            catch (Exception ex)
                            {
                                // The failure entry is written directly through the service
                                // management service, so it is stored regardless of the
                                // LoggingType filter applied by log().
                                iAttemptCount++;
                                bSuccess = false;
                                cServiceLog log = cServiceLog.NewJailServiceLog("Get Warrant Document(s)", JailServiceUserPartyID, string.Empty);
                                log.ServiceName += " - Warrant Management Service";
                                log.Info = string.Format("Attmept {0} of 3: Unable to Retrieve Image for Warrant #{1}. Exception: {2}", iAttemptCount, w.WarrantNumber, ex.ToString());
                                _serviceManagementService.AddLogEntry(log);
                            }
                        }
                    }
                    // The converted pages replace the metadata loaded above. A warrant whose
                    // documents all failed or were skipped ends with an empty array and is not
                    // sent.
                    w.DocumentInfo = lWarrantDocument.ToArray();
                    if (w.DocumentInfo.Any(x => x.Document != null))
                    {
                        sendList.Add(w);
                        cServiceLog log = cServiceLog.NewJailServiceLog(string.Empty, JailServiceUserPartyID, string.Empty);
                        log.ServiceName += " - Warrant Management Service";
                        log.Info = string.Format("{0} Warrants: Retrieving Warrant #{1}", desc, w.WarrantNumber);
                        _serviceManagementService.AddLogEntry(log);

                        //Update CPA LastSent record
                        cCaseProcessAction cpa = _caseProcessActionRepository.GetProcessActionID(w.CaseProcessActionID.Value);
                        // The warrant stays in sendList even when no cCaseProcessAction record is
                        // found; only the LastSentStatusCode stamp is skipped.
                        if (cpa != null)
                        {
                            // Stamps the status that was just sent.
                            // UpdateVendorReceiptForWarrantsByWarrantNumber flags VendorReceived
                            // only while ExecuteStatusCode still equals this value.
                            cpa.LastSentStatusCode = w.StatusCode;
                            _caseProcessActionRepository.Modify(cpa);
                            _caseProcessActionRepository.UnitOfWork.CommitAndRefreshChanges();
                        }
                    }
                }
            }
        }

        //Retrieve all active bond numbers associated to a given caseprocessactionid
        private IList<string> GetBondNumbersAssociatedToCaseProcessActionID(int caseProcessActionID)
        {
            // Collects bond numbers from the case's bonds whose CaseChargeID is one of the charges
            // linked to the given cCaseProcessAction. For example, with charges 5 and 7 linked,
            // and bonds on charge 5, on charge 9 and one with no charge, only the bond on charge 5
            // is returned. The result is an empty list, not null, when the record, its charges or
            // the bonds are missing. The record's CaseID must have a value.
            List<string> bondNumbers = new List<string>();
            //Attempt to retrieve the given cpa
            cCaseProcessAction cpa = GetCaseProcessActionForID(caseProcessActionID);
            if (cpa != null)
            {
                //Identify all charge id's via cpacc for given cpaid
                List<cCaseProcessActionCaseCharge> cpaccs = GetCaseProcessActionCaseChargesForCaseProcessActionID(caseProcessActionID).ToList();
                // The linked charges were materialized into a list above, so the filter below
                // works in memory instead of re-running the query for each bond.
                if (cpaccs?.Count > 0)
                {
                    //Retrieve all case bonds for court case
                    IList<cCaseBond> caseBonds = _caseBondRepository.GetCaseBondsByCaseId(cpa.CaseID.Value);
                    if (caseBonds != null && caseBonds.Count > 0)
                    {
                        //Compare case bonds chargeid with cpacc chargeid
                        bondNumbers = caseBonds.Where(b => b.CaseChargeID.HasValue && cpaccs.Select(cpacc => cpacc.CaseChargeID).Contains(b.CaseChargeID)).Select(mb => mb.BondNumber).ToList();
                    }
                }
            }

            return bondNumbers;
        }

        /// <summary>
        /// Builds the WarrantSet XML sent to the jail service. Warrants are first condensed by
        /// warrant number, so the output has one WarrantType per group, each with identifiers,
        /// status, document pages, court order details, subject person and requesting agency. The
        /// set is serialized to a byte buffer and parsed into a new XmlDocument. When the
        /// SaveSerializedWarrantFiles app setting is "true", a copy is also written to disk.
        /// </summary>
        private XmlDocument SerializeWarrantsCustom(Warrant[] warrants)
        {
            warrants = CondenseWarrantSet(warrants);
            WarrantSet wSet = new WarrantSet();
            // Sized after condensing, so cnt below fills exactly one slot per condensed warrant.
            wSet.Items = new WarrantType[warrants.Count()];

            // Folder for the optional on-disk copies: an "xml" subfolder of the path in the
            // "Logging" app setting.
            var warrantsF = Path.Combine(ConfigurationManager.AppSettings["Logging"], "xml");

            int cnt = 0;
            foreach (Warrant w in warrants)
            {
                WarrantType wType = new WarrantType();

                // Identifications are added in a fixed order: warrant, case numbers, origin and
                // agency, plus BOND when bonds exist. The CASE NUMBER(S) entry splits the comma
                // list built by CondenseWarrantSet back into one id per case and drops empty
                // pieces, so "10,11" gives ids "10" and "11". CaseNumber must not be null at this
                // point.
                List<ActivityIdentification> listActivityID = new List<ActivityIdentification>()
                {
                    // Warrant
                    new ActivityIdentification
                    {
                        // The warrant identification uses the description as its category. Its two
                        // ids are the CaseProcessActionID and the warrant number (empty string
                        // when missing), in that order.
                        IdentificationCategoryText = w.WarrantDescription,
                        IdentificationID = new []
                        {
                            new ActivityIdentificationIdentificationID{Value = w.CaseProcessActionID.ToString() },
                            new ActivityIdentificationIdentificationID{ Value = string.IsNullOrEmpty(w.WarrantNumber) == true ? string.Empty : w.WarrantNumber },
                        }
                    },
                    // Case Number(s)
                    new ActivityIdentification
                    {
                        IdentificationCategoryText = "CASE NUMBER(S)",
                        IdentificationID = w.CaseNumber.Split(new[]{","}, StringSplitOptions.RemoveEmptyEntries).Select(x => new ActivityIdentificationIdentificationID{Value=x}).ToArray(),
                    },
                    new ActivityIdentification // Origin
                    {
                        IdentificationCategoryText = "ORIGIN",
                        IdentificationID = new[]
                        {
                            new ActivityIdentificationIdentificationID{Value = OriginStateCode},
                            new ActivityIdentificationIdentificationID{Value = OriginCounty},
                        },
                    },
                    new ActivityIdentification // Agency
                    {
                        IdentificationCategoryText = "AGENCY",
                        IdentificationID = new[] { new ActivityIdentificationIdentificationID { Value = w.IssuingAgencyName } },
                    },
                };

                //Retrieve list of associated BondNumbers for caseprocessactionid
                var bondNumbers = GetBondNumbersAssociatedToCaseProcessActionID(w.CaseProcessActionID.Value);
                // A BOND identification is added only when bonds are linked to the charges of the
                // group's first warrant, since only that warrant's CaseProcessActionID is used.
                if (bondNumbers != null && bondNumbers.Count > 0)
                {
                    var act = new ActivityIdentification()
                    {
                        IdentificationCategoryText = "BOND",
                        IdentificationID = bondNumbers.Select(x => new ActivityIdentificationIdentificationID() { Value = x }).ToArray()
                    };
                    listActivityID.Add(act);
                }

                wType.ActivityIdentification = listActivityID.ToArray();

                // Status dates use default DateTime.ToString() formatting, so their text follows
                // the server's current culture. The issue date comes first, then the modify date.
                wType.ActivityStatus = new ActivityStatus
                {
                    StatusText = w.StatusCode,
                    StatusDate = new ActivityStatusStatusDateDate[]
                    {
                        new ActivityStatusStatusDateDate { Value = w.IssueDate.ToString()},
                        new ActivityStatusStatusDateDate { Value = w.ModifyDate.ToString()}
                    },
                    StatusDescriptionText = w.StatusDescription,
                };

                // Adds one disposition instrument per converted page. Each BinaryID pair holds the
                // docket id and then the document id, the page bytes go into BinaryBase64Object
                // and the page number into DocumentSequenceID. Pages of one document therefore
                // share both ids and differ only by sequence.
                List<ActivityDispositionDispositionInstrument> docInfoList = new List<ActivityDispositionDispositionInstrument>();
                foreach (WarrantDocument d in w.DocumentInfo)
                {
                    ActivityDispositionDispositionInstrument docInfo = new ActivityDispositionDispositionInstrument();
                    ActivityDispositionDispositionInstrumentDocumentBinary docBinary = new ActivityDispositionDispositionInstrumentDocumentBinary();
                    docBinary.BinaryID = new ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID[2];
                    docBinary.BinaryID[0] = new ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID();
                    docBinary.BinaryID[0].Value = d.CaseDocketID.ToString();
                    docBinary.BinaryID[1] = new ActivityDispositionDispositionInstrumentDocumentBinaryBinaryID();
                    docBinary.BinaryID[1].Value = d.DocumentID.ToString();
                    docBinary.BinaryBase64Object = d.Document;

                    docInfo.DocumentSequenceID = d.PageSequence.ToString();

                    docInfo.DocumentBinary = new ActivityDispositionDispositionInstrumentDocumentBinary[1];
                    docInfo.DocumentBinary[0] = docBinary;
                    docInfo.DocumentFormatText = d.DocumentMimeType;

                    docInfoList.Add(docInfo);
                }
                wType.ActivityDisposition = docInfoList.ToArray();

                // Like the status dates, the order date uses culture-dependent ToString
                // formatting.
                var cType = new WarrantTypeCourtOrderRequestDate { Date = w.OrderDate.ToString() };
                wType.CourtOrderRequestDate = new WarrantTypeCourtOrderRequestDate[1];
                wType.CourtOrderRequestDate[0] = cType;

                var cOrderJudge = new WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial();
                cOrderJudge = new WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial();
                cOrderJudge.PersonName = w.OrderedByJudge;

                wType.CourtOrderIssuingJudicialOfficial = new WarrantTypeCourtOrderIssuingJudicialOfficialOrganizationPrincipalOfficial[1];
                wType.CourtOrderIssuingJudicialOfficial[0] = cOrderJudge;

                // Court order conditions are "KEY|value" strings. A SetBondAmount of 1500 becomes
                // "BOND_AMOUNT|1,500.00" under an en-US culture, because N2 uses the current
                // culture's separators. A null amount becomes "BOND_AMOUNT|0.00". ReleaseOptions
                // is appended as it is, and null gives "RELEASE_OPTIONS|".
                var cData = new WarrantTypeCourtOrderCondition { ActivityDescriptionText = "RELEASE_OPTIONS|" + w.ReleaseOptions };
                var cBondData = new WarrantTypeCourtOrderCondition { ActivityDescriptionText = $"BOND_AMOUNT|{w.SetBondAmount.GetValueOrDefault():N2}" };
                wType.CourtOrderCondition = new[] { cData, cBondData };

                // The designated location is the address the warrant was issued to; the requesting
                // agency's own address is built separately further down.
                var cAddress = new CourtOrderDesignatedLocation();
                cAddress.LocationAddress = new System.Collections.Generic.List<Niem.NiemCore.v20.AddressType>();
                cAddress.LocationAddress.Add(new Niem.NiemCore.v20.AddressType(w.IssuedToAddress, w.IssuedToAddress2, w.IssuedToAddressCity, w.IssuedToAddressState, w.IssuedToAddressZip));
                wType.CourtOrderDesignatedLocation = cAddress;

                // The subject reference "1" points to the person whose Id is set to "1" below, so
                // the two values must stay equal.
                wType.CourtOrderDesignatedSubject = new WarrantTypeCourtOrderDesignatedSubjectRoleOfPersonReference[1];
                wType.CourtOrderDesignatedSubject[0] = new WarrantTypeCourtOrderDesignatedSubjectRoleOfPersonReference();
                wType.CourtOrderDesignatedSubject[0].@ref = "1";

                wType.EntityPerson = new Niem.NiemCore.v20.PersonType();

                //Name
                wType.EntityPerson.PersonName = new System.Collections.Generic.List<Niem.NiemCore.v20.PersonNameType>();
                var cName = new Niem.NiemCore.v20.PersonNameType();
                cName.PersonFullName = new System.Collections.Generic.List<Niem.NiemCore.v20.PersonNameTextType>();
                cName.PersonFullName.Add(new Niem.NiemCore.v20.PersonNameTextType(w.IssuedTo));
                wType.EntityPerson.PersonName.Add(cName);

                wType.EntityPerson.Id = "1";

                //Bday
                if (!string.IsNullOrEmpty(w.DateOfBirth.ToString()))
                {
                    // The DateOfBirth check passes only when it has a value, because a null
                    // nullable formats as an empty string. GetValueOrDefault therefore never
                    // supplies the default here.
                    wType.EntityPerson.PersonBirthDate = new System.Collections.Generic.List<Niem.NiemCore.v20.DateType>();
                    var cBDay = new Niem.NiemCore.v20.DateType(w.DateOfBirth.GetValueOrDefault());
                    wType.EntityPerson.PersonBirthDate.Add(cBDay);
                }

                //Gender
                if (!string.IsNullOrEmpty(w.Gender))
                {
                    wType.EntityPerson.PersonSexCode = new System.Collections.Generic.List<Niem.fbi.v20.SEXCodeType>();
                    Niem.fbi.v20.SEXCodeType cGender = new Niem.fbi.v20.SEXCodeType();
                    // Gender is matched case-insensitively on the whole string. "f" maps to F and
                    // "M" to M, while anything else, including "Male", maps to U.
                    if (string.Compare(w.Gender, "F", true) == 0)
                    {
                        cGender.Value = Niem.fbi.v20.SEXCodeSimpleType.F;
                    }
                    else if (string.Compare(w.Gender, "M", true) == 0)
                    {
                        cGender.Value = Niem.fbi.v20.SEXCodeSimpleType.M;
                    }
                    else
                    {
                        cGender.Value = Niem.fbi.v20.SEXCodeSimpleType.U;
                    }
                    wType.EntityPerson.PersonSexCode.Add(cGender);
                }

                //HairColor
                if (!string.IsNullOrEmpty(w.HairColor))
                {
                    wType.EntityPerson.PersonHairColor = new System.Collections.Generic.List<Niem.fbi.v20.HAICodeType>();
                    var hair = new Niem.fbi.v20.HAICodeType();
                    var hairValue = Niem.fbi.v20.HAICodeSimpleType.UNK;
                    // Hair color uses its first three characters as an enum member name, matched
                    // case-sensitively as Enum.TryParse does by default, so "BROWN" is tried as
                    // "BRO". Values shorter than three characters or matching no member give UNK.
                    if (w.HairColor.Length >= 3)
                    {
                        if (!Enum.TryParse(w.HairColor.Substring(0, 3), out hairValue))
                            hairValue = Niem.fbi.v20.HAICodeSimpleType.UNK;
                    }

                    hair.Value = hairValue;
                    wType.EntityPerson.PersonHairColor.Add(hair);
                }

                //EyeColor
                if (!string.IsNullOrEmpty(w.EyeColor))
                {
                    wType.EntityPerson.PersonEyeColor = new System.Collections.Generic.List<Niem.fbi.v20.EYECodeType>();
                    var eye = new Niem.fbi.v20.EYECodeType();
                    var eyeValue = Niem.fbi.v20.EYECodeSimpleType.UNK;
                    // Eye color follows the same three-character rule as hair color, with UNK as
                    // the fallback.
                    if (w.EyeColor.Length >= 3)
                    {
                        if (!Enum.TryParse(w.EyeColor.Substring(0, 3), out eyeValue))
                            eyeValue = Niem.fbi.v20.EYECodeSimpleType.UNK;
                    }

                    eye.Value = eyeValue;
                    wType.EntityPerson.PersonEyeColor.Add(eye);
                }

                //SSN
                if (!string.IsNullOrEmpty(w.SSN))
                {
                    // SSN is written into PersonOtherIdentification and tagged with the category
                    // text "SSN".
                    wType.EntityPerson.PersonOtherIdentification = new System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType>();
                    Niem.NiemCore.v20.IdentificationType ssn = new Niem.NiemCore.v20.IdentificationType(w.SSN);
                    ssn.IdentificationCategories = new System.Collections.Generic.List<Niem.NiemCore.v20.TextType>();
                    ssn.IdentificationCategories.Add(new Niem.NiemCore.v20.TextType("SSN"));
                    wType.EntityPerson.PersonOtherIdentification.Add(ssn);
                }

                //StateID
                wType.EntityPerson.PersonStateIdentification = new System.Collections.Generic.List<Niem.NiemCore.v20.IdentificationType>();
                // A state identification element is always added, even when license number, state
                // and class are all empty, in which case it has no ids and no categories.
                // "DRIVER'S LICENSE" is listed only when a number exists, followed by the state
                // and the class when present.
                Niem.NiemCore.v20.IdentificationType dl = new Niem.NiemCore.v20.IdentificationType();
                dl.IdentificationCategories = new System.Collections.Generic.List<Niem.NiemCore.v20.TextType>();

                //DL
                if (!string.IsNullOrEmpty(w.DriversLicenseNumber))
                {
                    dl.IdentificationID = new System.Collections.Generic.List<Niem.Proxy.xsd.v20.String>();
                    dl.IdentificationID.Add(new Niem.Proxy.xsd.v20.String(w.DriversLicenseNumber));
                    dl.IdentificationCategories.Add(new Niem.NiemCore.v20.TextType("DRIVER'S LICENSE"));
                }
                if (!string.IsNullOrEmpty(w.DriversLicenseState))
                {
                    dl.IdentificationCategories.Add(new Niem.NiemCore.v20.TextType(w.DriversLicenseState));
                }

                if (!string.IsNullOrEmpty(w.DriversLicenseClass))
                {
                    dl.IdentificationCategories.Add(new Niem.NiemCore.v20.TextType(w.DriversLicenseClass));
                }
                wType.EntityPerson.PersonStateIdentification.Add(dl);

                //Height
                if (!string.IsNullOrEmpty(w.Height))
                {
                    // Height and weight are copied as free text with no parsing or conversion.
                    // Only the unit codes are fixed: INH (inches) for height and LBR (pounds) for
                    // weight.
                    wType.EntityPerson.PersonHeightMeasure = new System.Collections.Generic.List<Niem.NiemCore.v20.LengthMeasureType>();
                    var hMeasure = new Niem.NiemCore.v20.LengthMeasureType();
                    hMeasure.MeasureValues = new System.Collections.Generic.List<Niem.NiemCore.v20.TextType>();
                    hMeasure.MeasureValues.Add(new Niem.NiemCore.v20.TextType(w.Height));
                    hMeasure.LengthUnitCode = new Niem.UneceRec20Misc.v20.LengthCodeType();
                    hMeasure.LengthUnitCode.Value = Niem.UneceRec20Misc.v20.LengthCodeSimpleType.INH;
                    wType.EntityPerson.PersonHeightMeasure.Add(hMeasure);
                }

                //Weight
                if (!string.IsNullOrEmpty(w.Weight))
                {
                    wType.EntityPerson.PersonWeightMeasure = new System.Collections.Generic.List<Niem.NiemCore.v20.WeightMeasureType>();
                    Niem.NiemCore.v20.WeightMeasureType hMeasure = new Niem.NiemCore.v20.WeightMeasureType();
                    hMeasure.MeasureValues = new System.Collections.Generic.List<Niem.NiemCore.v20.TextType>();
                    hMeasure.MeasureValues.Add(new Niem.NiemCore.v20.TextType(w.Weight));
                    hMeasure.WeightUnitCode = new Niem.UneceRec20Misc.v20.MassCodeType();
                    hMeasure.WeightUnitCode.Value = Niem.UneceRec20Misc.v20.MassCodeSimpleType.LBR;
                    wType.EntityPerson.PersonWeightMeasure.Add(hMeasure);
                }

                if (!string.IsNullOrEmpty(w.IdentifyingCharacteristics))
                {
                    //ID Char
                    wType.EntityPerson.PersonPhysicalFeature = new System.Collections.Generic.List<Niem.NiemCore.v20.PhysicalFeatureType>();
                    Niem.NiemCore.v20.PhysicalFeatureType iChar = new Niem.NiemCore.v20.PhysicalFeatureType();
                    iChar.PhysicalFeatureCategories = new System.Collections.Generic.List<object>();
                    iChar.PhysicalFeatureCategories.Add(new Niem.NiemCore.v20.TextType(w.IdentifyingCharacteristics));
                    wType.EntityPerson.PersonPhysicalFeature.Add(iChar);
                }

                //Race
                if (!string.IsNullOrEmpty(w.Race))
                {
                    // Race uses only its first character as the enum member name, and an unmatched
                    // letter gives U. The value is non-empty here, so Substring(0, 1) always has a
                    // character to take.
                    wType.EntityPerson.PersonRace = new System.Collections.Generic.List<object>();
                    Niem.fbi.v20.RACCodeType race = new Niem.fbi.v20.RACCodeType();
                    var raceValue = Niem.fbi.v20.RACCodeSimpleType.U;
                    if (!Enum.TryParse(w.Race.Substring(0, 1), out raceValue))
                        raceValue = Niem.fbi.v20.RACCodeSimpleType.U;
                    race.Value = raceValue;
                    wType.EntityPerson.PersonRace.Add(race);
                }

                if (!string.IsNullOrEmpty(w.CountryOfBirth))
                {
                    wType.EntityPerson.PersonCitizenship = new System.Collections.Generic.List<Niem.Fips104.v20.CountryCodeType>();
                    Niem.Fips104.v20.CountryCodeType countryBirthType = new Niem.Fips104.v20.CountryCodeType();
                    var countryBirthValue = Niem.Fips104.v20.CountryCodeSimpleType.US;
                    // Country of birth uses its first two characters as an enum member name and
                    // falls back to US when it is shorter or unmatched. The value is written as
                    // citizenship.
                    if (w.CountryOfBirth.Length >= 2)
                    {
                        if (!Enum.TryParse(w.CountryOfBirth.Substring(0, 2), out countryBirthValue))
                            countryBirthValue = Niem.Fips104.v20.CountryCodeSimpleType.US;
                    }
                    countryBirthType.Value = countryBirthValue;
                    wType.EntityPerson.PersonCitizenship.Add(countryBirthType);
                }

                // The requesting agency is written as an organization abbreviation, empty when
                // RequestedBy is missing, together with the requester's address.
                WarrantTypeCourtOrderRequestEntity reqEntity = new WarrantTypeCourtOrderRequestEntity();
                reqEntity.EntityOrganization = new EntityOrganization();
                reqEntity.EntityOrganization.OrganizationAbbreviationText = string.IsNullOrEmpty(w.RequestedBy) == true ? string.Empty : w.RequestedBy;
                reqEntity.EntityOrganization.OrganizationLocation = new System.Collections.Generic.List<Niem.NiemCore.v20.LocationType>();
                var cLoc = new Niem.NiemCore.v20.LocationType();
                cLoc.LocationAddress = new System.Collections.Generic.List<Niem.NiemCore.v20.AddressType>();
                cLoc.LocationAddress.Add(new Niem.NiemCore.v20.AddressType(w.RequestedByAddress, w.RequestedByAddress2, w.RequestedByAddressCity, w.RequestedByAddressState, w.RequestedByAddressZip));
                reqEntity.EntityOrganization.OrganizationLocation.Add(cLoc);

                wType.CourtOrderRequestEntity = new WarrantTypeCourtOrderRequestEntity[1];
                wType.CourtOrderRequestEntity[0] = reqEntity;
                wSet.Items[cnt] = wType;
                cnt++;
            }

            int z = 0;
            bool bComplete = false;
            // Saving a copy is opt-in: the app setting must equal "true", compared
            // case-insensitively. Each file is named with the current tick count plus
            // "WARRANT.xml". Up to three attempts are made; if all fail, no copy is written and
            // the XmlDocument is still returned.
            if (string.Compare(ConfigurationManager.AppSettings["SaveSerializedWarrantFiles"], "true", true) == 0)
            {
                while (!bComplete && z < 3)
                {
                    try
                    {
                        using (FileStream fs = new FileStream(Path.Combine(warrantsF, DateTime.Now.Ticks.ToString() + "WARRANT.xml"), System.IO.FileMode.Create, FileAccess.Write))
                        {
                            XmlSerializer wSetS = new XmlSerializer(typeof(Benchmark.Domain.MainModule.Entities.WarrantSet));
                            wSetS.Serialize(fs, wSet);
                        }
                        bComplete = true;
                    }
                    catch (Exception)
                    {
                        z++;
                        bComplete = false;
                    }
                }
            }

            byte[] warrantSetXmlBytes = null;
            // The set is serialized into memory and parsed back, so callers receive an XmlDocument
            // rather than a stream.
            var warrantSetSerializer = new XmlSerializer(typeof(Benchmark.Domain.MainModule.Entities.WarrantSet));

            using (MemoryStream memoryStream = new MemoryStream())
            {
                using (var xmlWriter = XmlWriter.Create(memoryStream))
                {
                    warrantSetSerializer.Serialize(xmlWriter, wSet);
                    warrantSetXmlBytes = memoryStream.ToArray();
                }
            }
            XmlDocument wbXmlDoc = new XmlDocument();
            using (MemoryStream memoryStream = new MemoryStream(warrantSetXmlBytes))
            {
                wbXmlDoc.Load(memoryStream);
            }

            return wbXmlDoc;

        }

        /// <summary>
        /// Passes batchSize to the repository query for unexecuted warrants, converts their
        /// documents and returns them as WarrantSet XML. Each warrant that had pages gets its
        /// LastSentStatusCode stamped before this method returns, even if the caller never delivers
        /// the XML.
        /// </summary>
        public XmlDocument GetUnexecutedWarrants(int batchSize)
        {
            var warrantList = _warrantsRepository.UnexecutedWarrants(batchSize);
            List<Warrant> uWarrants = new List<Warrant>();
            GetWarrantDocuments(warrantList, ref uWarrants, false);
            cServiceLog log = cServiceLog.NewJailServiceLog(string.Empty, JailServiceUserPartyID, string.Empty);
            log.ServiceName += " - Warrant Management Service";
            // The count is taken before condensing, so it counts warrants with pages, not the
            // distinct warrant numbers in the returned XML.
            log.Info = string.Format("Unexecuted Warrants: Retrieving {0} warrants total.", uWarrants.Count);
            _serviceManagementService.AddLogEntry(log);
            return SerializeWarrantsCustom(uWarrants.ToArray());
        }

        /// <summary>
        /// Marks cCaseProcessAction records as received by the vendor for each given warrant number
        /// and returns the numbers that were marked. It returns null, never an empty array, when
        /// the input is null or empty or nothing matched. A record is marked only when
        /// ExecuteStatusCode equals LastSentStatusCode, ignoring case, so a status changed after
        /// the last send is not acknowledged. String.Compare treats two nulls as equal, so records
        /// with neither code set also qualify. A number appears once per marked record, so
        /// duplicates are possible.
        /// </summary>
        public string[] UpdateVendorReceiptForWarrantsByWarrantNumber(string[] sAry)
        {
            List<string> updatedWarrants = null;

            if (sAry != null && sAry.Count() > 0)
            {
                updatedWarrants = new List<string>();
                foreach (string w in sAry)
                {
                    if (!string.IsNullOrEmpty(w))
                    {
                        var processesForWarrantNumber = _caseProcessActionRepository.GetProcessActionsByWarrantNumber(w);
                        if (processesForWarrantNumber != null && processesForWarrantNumber.Count() > 0)
                        {
                            //Because the client code uses the Executed flag as the impetus for 'finalizing' the warrant processing
                            //A case might have two warrant process actions for the given warrant number and if one has been executed and the other has not
                            //them all active ones need to be flagged as vendor received - so there isn't a possibility of having a record stuck in 'sending' state
                            foreach (cCaseProcessAction cpa in processesForWarrantNumber.ToList())
                            {
                                if (cpa != null &&
                                    string.Compare(cpa.ExecuteStatusCode, cpa.LastSentStatusCode, true) == 0)
                                {
                                    // Change tracking is switched on only around the
                                    // modify-and-commit and switched off afterwards. Each record
                                    // is committed on its own.
                                    cpa.ChangeTracker.ChangeTrackingEnabled = true;
                                    cpa.VendorReceived = true;
                                    _caseProcessActionRepository.Modify(cpa);
                                    _caseProcessActionRepository.UnitOfWork.CommitAndRefreshChanges();
                                    cpa.ChangeTracker.ChangeTrackingEnabled = false;
                                    updatedWarrants.Add(cpa.WarrantNumber);
                                }
                            }
                        }
                    }
                }
            }

            if (updatedWarrants != null && updatedWarrants.Count() > 0)
            {
                return updatedWarrants.ToArray();
            }

            return null;
        }

        /// <summary>
        /// Same flow as GetUnexecutedWarrants for the recalled-or-cancelled query, including the
        /// LastSentStatusCode stamp on each sent warrant.
        /// </summary>
        public XmlDocument GetRecalledOrCancelledWarrants(int batchSize)
        {
            var warrantList = _warrantsRepository.RecalledOrCancelledWarrants(batchSize);
            List<Warrant> uWarrants = new List<Warrant>();
            GetWarrantDocuments(warrantList, ref uWarrants, true);
            cServiceLog log = cServiceLog.NewJailServiceLog(string.Empty, JailServiceUserPartyID, string.Empty);
            log.ServiceName += " - Warrant Management Service";
            log.Info = string.Format("Recalled or Cancelled Warrants: Retrieving {0} warrants.", uWarrants.Count().ToString());
            _serviceManagementService.AddLogEntry(log);
            return SerializeWarrantsCustom(uWarrants.ToArray());
        }

        /// <summary>
        /// Records an executed or served notice under status code "E". In asynchronous mode the
        /// update starts on a task from Task.Factory.StartNew and true is returned at once. The
        /// outcome then shows only in the warrant request row and the service log. In synchronous
        /// mode the result of ApplyUpdateToCaseProcessAction is returned.
        /// </summary>
        public bool UpdateWarrantAsExecutedOrServed(string warrantNumber, string servedOrExecutedByAgencyCode, DateTime servedOrExecutedDate, byte[] warrantDocument)
        {
            if (bAsyncWarrantUpdate)
            {
                //Asynchronous 
                Task.Factory.StartNew(() => ApplyUpdateToCaseProcessAction(warrantNumber, servedOrExecutedByAgencyCode, servedOrExecutedDate, warrantDocument, "E"));
                return true;
            }
            else
            {
                //Synchronous
                return ApplyUpdateToCaseProcessAction(warrantNumber, servedOrExecutedByAgencyCode, servedOrExecutedDate, warrantDocument, "E");
            }
        }

        /// <summary>
        /// Same dispatch as UpdateWarrantAsExecutedOrServed with status code "ACCEPTRECALL".
        /// ApplyUpdateToCaseProcessAction lets that code through even for records in a terminal
        /// status.
        /// </summary>
        public bool UpdateCancelledWarrantAsAccepted(string warrantNumber, string acceptedByAgencyCode, DateTime acceptedDate, byte[] warrantDocument)
        {
            if (bAsyncWarrantUpdate)
            {
                //Asynchronous 
                Task.Factory.StartNew(() => ApplyUpdateToCaseProcessAction(warrantNumber, acceptedByAgencyCode, acceptedDate, warrantDocument, "ACCEPTRECALL"));
                return true;
            }
            else
            {
                //Synchronous
                return ApplyUpdateToCaseProcessAction(warrantNumber, acceptedByAgencyCode, acceptedDate, warrantDocument, "ACCEPTRECALL");
            }
        }

        /// <summary>
        /// Same dispatch as UpdateWarrantAsExecutedOrServed with status code "ACCEPTED".
        /// </summary>
        public bool WarrantAccepted(string warrantNumber, string acceptedByAgencyCode, DateTime acceptedDate, byte[] warrantDocument)
        {
            if (bAsyncWarrantUpdate)
            {
                //Asynchronous 
                Task.Factory.StartNew(() => ApplyUpdateToCaseProcessAction(warrantNumber, acceptedByAgencyCode, acceptedDate, warrantDocument, "ACCEPTED"));
                return true;
            }
            else
            {
                //Synchronous
                return ApplyUpdateToCaseProcessAction(warrantNumber, acceptedByAgencyCode, acceptedDate, warrantDocument, "ACCEPTED");
            }
        }

        /// <summary>
        /// Creates the warrant request row for one incoming notice and stores the notice itself as
        /// XML in ReceivedXML, which ApplyWarrantRequestFromXML can deserialize later for a replay.
        /// The row is committed once as PENDING to obtain its id. It is then committed again with
        /// the audit user ids and the XML.
        /// </summary>
        private cWarrantRequest SaveWarrantRequest(string warrantNumber, string agencyCode, DateTime statusDate, byte[] warrantDocument, string statusCode, string additionalNotes = null)
        {
            Type reqType = null;
            object reqObj = null;
            // Maps the four status codes used by the public update methods to their request
            // classes. Only REJECTED carries additionalNotes, which holds the rejection reason.
            switch (statusCode)
            {
                case "ACCEPTED":
                    reqObj = new WarrantAcceptedRequest(warrantNumber, agencyCode, statusDate, warrantDocument);
                    reqType = typeof(WarrantAcceptedRequest);
                    break;

                case "REJECTED":
                    reqObj = new WarrantRejectedRequest(warrantNumber, agencyCode, statusDate, additionalNotes, warrantDocument);
                    reqType = typeof(WarrantRejectedRequest);
                    break;

                case "ACCEPTRECALL":
                    reqObj = new UpdateCancelledWarrantAsAcceptedRequest(warrantNumber, agencyCode, statusDate, warrantDocument);
                    reqType = typeof(UpdateCancelledWarrantAsAcceptedRequest);
                    break;

                case "E":
                    reqObj = new UpdateWarrantAsExecutedOrServedRequest(warrantNumber, agencyCode, statusDate, warrantDocument);
                    reqType = typeof(UpdateWarrantAsExecutedOrServedRequest);
                    break;
            }

            cWarrantRequest wReq = new cWarrantRequest();
            try
            {

                wReq.WarrantNumber = warrantNumber;
                wReq.WarrantRequestStatus = "PENDING";
                wReq.Errors = string.Empty;
                _warrantRequestRepository.Add(wReq);
                _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();

                //Add/update createby/modifyby fields to have JailService user set
                if (JailServiceUserPartyID > 0)
                {
                    // Audit ids are set only when the jail service user resolved to a party;
                    // otherwise they keep the new object's defaults.
                    wReq.CreateByUserID = JailServiceUserPartyID;
                    wReq.ModifyByUserID = JailServiceUserPartyID;
                }

                string serializedXml = null;
                using (StringWriter sw = new StringWriter())
                {
                    XmlSerializer wSer = new XmlSerializer(reqType);
                    wSer.Serialize(sw, reqObj);
                    serializedXml = sw.ToString();
                }
                if (!string.IsNullOrEmpty(serializedXml))
                {
                    wReq.ReceivedXML = serializedXml;
                }

                _warrantRequestRepository.Modify(wReq);
                _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();

            }
            catch (Exception ex)
            {
                ex.Message.ToString();
            }
            return wReq;
        }

        /// <summary>
        /// Finds the case docket holding the current warrant status for one cCaseProcessAction. It
        /// picks the first docket whose code id matches CurrentStatusDocketCode, whose
        /// SourceTableName is exactly "tblCaseProcessAction" and whose SourceTableID equals the
        /// record's id. It returns null when the code id is 0 or less, the case has no dockets, or
        /// nothing matches. tCase must not be null.
        /// </summary>
        public cCaseDocket GetCurrentWarrantStatusDocket(cCaseProcessAction cpa, cCase tCase)
        {
            int dcID = _courtCaseRepository.GetDocketCodeIdForCode(CurrentStatusDocketCode);
            cCaseDocket caseDocket = null;
            if (dcID > 0 && tCase.CaseDockets != null)
            {
                foreach (cCaseDocket cd in tCase.CaseDockets)
                {
                    //If the doc code matches and it belongs to the given CPA
                    if (cd.DocketCodeID.GetValueOrDefault() == dcID
                        && string.Compare(cd.SourceTableName, "tblCaseProcessAction") == 0)
                    {
                        if (cd.SourceTableID.GetValueOrDefault() == cpa.CaseProcessActionID)
                        {
                            caseDocket = cd;
                            break;
                        }
                    }
                }
            }
            return caseDocket;
        }

        /// <summary>
        /// Applies one incoming status notice to every cCaseProcessAction with the warrant number.
        /// For each record it adds and commits a request detail, stops on a terminal status, loads
        /// the case, finds its status docket and subscribes to auto-docketing. It then resolves the
        /// agency, updates and commits the record, updates the docket, recomputes ActiveProcess,
        /// commits the case and unsubscribes. Non-fatal errors are appended to the detail, and the
        /// final request status comes from ComputeWarrantRequestStatus. The method returns true
        /// once all records were visited.
        /// </summary>
        public bool ApplyUpdateToCaseProcessAction(string warrantNumber, string agencyCode, DateTime statusDate, byte[] warrantDocument, string statusCode, string additionalNotes = null)
        {
            cWarrantRequest wReq = null;
            try
            {
                //Add/update WarrantRequest Record
                wReq = SaveWarrantRequest(warrantNumber, agencyCode, statusDate, warrantDocument, statusCode, additionalNotes);
                // These log calls pass an empty message. The description goes into ServiceAction
                // and the values into ActionParameters.
                log(string.Empty, "Applying warrant update", string.Format("WarrantNumber: {0}, ExecuteStatus: {1}", warrantNumber, statusCode));

                log(string.Empty, "Retrieving CaseProcessAction records to update...", string.Format("WarrantNumber: {0}", warrantNumber));
                // ToList runs the query once, so the records updated below are a snapshot taken
                // before any change.
                var processesForWarrantNumbers = _caseProcessActionRepository.GetProcessActionsByWarrantNumber(warrantNumber).ToList();
                if (processesForWarrantNumbers != null && processesForWarrantNumbers.Count() > 0)
                {
                    log(string.Format("{0} CaseProcessAction record(s) found!", processesForWarrantNumbers.Count()), "Locate CaseProcessAction Record(s)", string.Format("WarrantNumber: {0}", warrantNumber));
                    //Because the client code uses the Executed flag as the impetus for 'finalizing' the warrant processing
                    //A case might have two warrant process actions for the given warrant number and if one has been executed and the other has not
                    //them all active ones need to be updated as executed, accepted, etc...
                    foreach (cCaseProcessAction cpa in processesForWarrantNumbers)
                    {
                        log(string.Empty, "Load CaseProcessAction", string.Format("WarrantNumber: {0}, CaseProcessActionID: {1}", warrantNumber, cpa.CaseProcessActionID));

                        //Add WarrantRequestDetail Record
                        cWarrantRequestDetail wrd = new cWarrantRequestDetail
                        {
                            CaseID = cpa.CaseID,
                            CaseProcessActionID = cpa.CaseProcessActionID,
                            WarrantRequestID = wReq.WarrantRequestID,
                            CreateByUserID = JailServiceUserPartyID,
                            ModifyByUserID = JailServiceUserPartyID,
                            Errors = string.Empty
                        };

                        // The detail is saved through its parent request, so later error text
                        // added to wrd is persisted by committing wReq.
                        wReq.WarrantRequestDetails.Add(wrd);
                        _warrantRequestRepository.Modify(wReq);
                        _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();

                        //Check for Terminal Statuses
                        if (string.Compare(statusCode, "ACCEPTRECALL", true) != 0
                            && IsTerminalWarrantStatus(cpa.ExecuteStatusCode))
                        {
                            // A terminal ExecuteStatusCode on any record ends the whole call with
                            // false and an ERROR request. Records earlier in the list have already
                            // been updated and committed, and later ones are not touched.
                            // ACCEPTRECALL skips this check.
                            log("Terminal Status encountered!", "Check for Terminal Warrant Status", string.Format("WarrantNumber: {0},ExecuteStatusCode: {1}", warrantNumber, cpa.ExecuteStatusCode));
                            wReq.WarrantRequestStatus = "ERROR";
                            if (!string.IsNullOrEmpty(wrd.Errors))
                            {
                                wrd.Errors += ", ";
                            }
                            wrd.Errors += "ExecuteStatusCode is a Terminal Status!";
                            _warrantRequestRepository.Modify(wReq);
                            _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();
                            return false;
                        }

                        //Get CourtCase using servicemanagement
                        cCase tCase = null;
                        // The loaded navigation property is preferred; otherwise the case is
                        // fetched by CaseID when that is positive. When neither yields a case, the
                        // record is left unchanged and only gets an error.
                        if (cpa.CourtCase != null)
                        {
                            tCase = cpa.CourtCase;
                        }
                        else if (cpa.CourtCase == null && cpa.CaseID > 0)
                        {
                            tCase = _caseManagementService.GetCaseByCaseID(cpa.CaseID.GetValueOrDefault());
                        }

                        if (tCase != null)
                        {
                            log(string.Empty, "Load Warrant Case", string.Format("WarrantNumber: {0}, CaseNumber: {1}, CaseID: {2}", warrantNumber, tCase.CaseNumber, tCase.CaseID));
                            //Get dockets
                            int dcID = _courtCaseRepository.GetDocketCodeIdForCode(CurrentStatusDocketCode);
                            cCaseDocket currWarrStatusCaseDocket = null;
                            // Same docket search as GetCurrentWarrantStatusDocket. When nothing
                            // matches, currWarrStatusCaseDocket stays null and is still passed to
                            // UpdateWarrantStatusDocket below.
                            if (dcID > 0 && tCase.CaseDockets != null)
                            {
                                foreach (cCaseDocket cd in tCase.CaseDockets)
                                {
                                    //If the doc code matches and it belongs to the given CPA
                                    if (cd.DocketCodeID.GetValueOrDefault() == dcID
                                        && string.Compare(cd.SourceTableName, "tblCaseProcessAction") == 0)
                                    {
                                        if (cd.SourceTableID.GetValueOrDefault() == cpa.CaseProcessActionID)
                                        {
                                            currWarrStatusCaseDocket = cd;
                                            break;
                                        }
                                    }
                                }
                            }
                            else
                            {
                                // Reached when the docket code id is unknown or CaseDockets is
                                // null. Both conditions are only logged, and processing continues
                                // with a null docket.
                                if (dcID <= 0)
                                {
                                    log(string.Format("Unable to locate DocketCodeID for DocketCode: {0}", CurrentStatusDocketCode));
                                }

                                if (tCase.CaseDockets == null || tCase.CaseDockets.Count() <= 0)
                                {
                                    log(string.Format("Case {0} does not have any dockets to update!", tCase.CaseNumber));
                                }
                            }

                            //Get org using servicemanagement
                            _caseManagementService.SubscribeToWarrantAutoDocket(tCase, cpa);
                            // The agency is the first party with the given code whose
                            // PrimaryPartyType is "AGCY" after trimming and upper-casing. A
                            // missing agency records an error but processing continues, and the
                            // agency-dependent fields are left unchanged.
                            cParty agcyPt = _partyManagementService.GetPartyByPartyCode(agencyCode).Where(p => p.PrimaryPartyType.ToUpper().Trim() == "AGCY").FirstOrDefault();
                            if (agcyPt == null)
                            {
                                log(string.Format("Could Not Find Agency By Code ({0})", agencyCode));
                                if (!string.IsNullOrEmpty(wrd.Errors))
                                {
                                    wrd.Errors += ", ";
                                }
                                wrd.Errors += string.Format("Unable to locate Agency by code: {0}", agencyCode);
                                _warrantRequestRepository.Modify(wReq);
                                _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();
                            }

                            //Ensure valid status date
                            if (statusDate == DateTime.MinValue)
                            {
                                // A DateTime.MinValue date is replaced by the current server time
                                // before it is written to AcceptedDate or ExecuteDate.
                                statusDate = DateTime.Now;
                            }

                            //Set processaction.executestatuscode/preferreddocketcategory
                            cpa.ChangeTracker.ChangeTrackingEnabled = true;
                            // Fields change per status code. "E" sets ExecuteAgencyPartyID when
                            // the agency was found, plus ExecuteStatusCode and ExecuteDate.
                            // "ACCEPTED" and "REJECTED" set AcceptedByUserID (the agency's party
                            // id, when found), AcceptedDate, ExecuteStatusCode and ExecuteDate.
                            // "ACCEPTRECALL" sets only AcceptedByUserID and AcceptedDate. The "E"
                            // test ignores case, but the list checks below are case-sensitive.
                            if (string.Compare(statusCode, "E", true) == 0 && agcyPt != null)
                            {
                                log(string.Empty, "Updating CaseProcessAction ExecuteAgencyPartyID", string.Format("WarrantNumber: {0}, CaseProcessActionID: {1}, CaseID: {2}, ExecuteAgencyPartyID: {3}", warrantNumber, cpa.CaseProcessActionID, cpa.CaseID, agcyPt.PartyID));
                                cpa.ExecuteAgencyPartyID = agcyPt.PartyID;
                            }

                            if (new List<string>() { "ACCEPTED", "REJECTED", "ACCEPTRECALL" }.Contains(statusCode))
                            {
                                if (agcyPt != null)
                                    cpa.AcceptedByUserID = agcyPt.PartyID;
                                cpa.AcceptedDate = statusDate;
                            }

                            if (new List<string>() { "ACCEPTED", "REJECTED", "E" }.Contains(statusCode))
                            {
                                cpa.ExecuteStatusCode = statusCode;
                                cpa.ExecuteDate = statusDate;
                            }

                            //Set IssuanceNotes
                            if (!string.IsNullOrEmpty(additionalNotes))
                            {
                                // Notes are appended with a single space, so existing "A" plus new
                                // "B" gives "A B". Among the public methods, only WarrantRejected
                                // supplies notes.
                                log(string.Empty, "Updating Warrant IssuanceNotes", string.Format("WarrantNumber: {0}, CaseProcessActionID: {1} CaseID: {2}", warrantNumber, cpa.CaseProcessActionID, cpa.CaseID));
                                if (string.IsNullOrEmpty(cpa.IssuanceNotes))
                                {
                                    cpa.IssuanceNotes = additionalNotes;
                                }
                                else
                                {
                                    cpa.IssuanceNotes = cpa.IssuanceNotes + " " + additionalNotes;
                                }
                            }

                            if (JailServiceUserPartyID > 0)
                            {
                                //Update Modify Info
                                cpa.ModifyByUserID = JailServiceUserPartyID;
                                tCase.ModifyByUserID = JailServiceUserPartyID;
                            }

                            // The record is committed, and its tracking switched off, before the
                            // docket update and before the case is saved.
                            _caseProcessActionRepository.Modify(cpa);
                            _caseProcessActionRepository.UnitOfWork.CommitAndRefreshChanges();
                            cpa.ChangeTracker.ChangeTrackingEnabled = false;

                            // Only status "E" sets the submit flag passed to
                            // UpdateWarrantStatusDocket. The incoming document is passed with the
                            // extension "tif" whatever its content.
                            bool bSubmitToCourt = false;
                            if (string.Compare(statusCode, "E", true) == 0)
                            {
                                bSubmitToCourt = true;
                            }

                            //Update CaseDocket
                            string updateErrors = null;
                            updateErrors = _caseManagementService.UpdateWarrantStatusDocket(cpa, warrantDocument, bSubmitToCourt, currWarrStatusCaseDocket, "tif");
                            // A non-empty result is treated as error text and appended to the
                            // detail with ", " as separator, for example "Unable to locate Agency
                            // by code: X, " followed by the docket text.
                            if (!string.IsNullOrEmpty(updateErrors))
                            {
                                if (!string.IsNullOrEmpty(wrd.Errors))
                                {
                                    wrd.Errors += ", ";
                                }
                                wrd.Errors += updateErrors;
                            }

                            //Save
                            _warrantRequestRepository.Modify(wReq);
                            _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();

                            //Update Case Update 'ActiveProcess' flag if needed
                            log(string.Empty, "Updating ActiveProcess on Case", string.Format("WarrantNumber: {0}, CaseProcessActionID: {1}, CaseID: {2}", warrantNumber, cpa.CaseProcessActionID, tCase.CaseID));
                            bool bActiveProcess = false;
                            // ActiveProcess is recomputed from the repository after this record
                            // was committed, so it becomes false once the case has no active
                            // process actions left.
                            if (_warrantsRepository.GetActiveProcessActionsByCaseID(tCase.CaseID).ToList().Count() > 0)
                            {
                                bActiveProcess = true;
                            }
                            tCase.ActiveProcess = bActiveProcess;

                            //Save Changes
                            log(string.Empty, "Saving Case Updates", string.Format("WarrantNumber: {0}, CaseProcessActionID: {1}, CaseID: {2}", warrantNumber, cpa.CaseProcessActionID, cpa.CaseID));
                            _courtCaseRepository.Modify(tCase);
                            _courtCaseRepository.UnitOfWork.CommitAndRefreshChanges();
                            // Unsubscribing follows the case commit and pairs with the
                            // subscription made before the record changes.
                            _caseManagementService.UnsubscribeToWarrantAutoDocket(tCase, cpa);
                            log(string.Empty, "Warrant Update Complete", string.Format("WarrantNumber: {0}, ExecuteStatus: {1}, CaseProcessActionID: {2}, CaseID: {3}", warrantNumber, statusCode, cpa.CaseProcessActionID, cpa.CaseID));
                        }
                        else
                        {
                            log(string.Empty, "Unable to load Warrant Case", string.Format("WarrantNumber: {0}, CaseProcessActionID: {1}, CaseID: {2}", warrantNumber, cpa.CaseProcessActionID, cpa.CaseID));
                            if (!string.IsNullOrEmpty(wrd.Errors))
                            {
                                wrd.Errors += ", ";
                            }
                            wrd.Errors += "Unable to load Warrant Case";
                            _warrantRequestRepository.Modify(wReq);
                            _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();
                        }
                    }

                    //Update WarrantRequest record
                    wReq.WarrantRequestStatus = ComputeWarrantRequestStatus(wReq);
                    // The status is recomputed from the request's own errors and from every
                    // detail, including errors from earlier records.
                    _warrantRequestRepository.Modify(wReq);
                    _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();
                    // true here means every record was visited, not that every record was updated
                    // without errors.
                    return true;
                }
                else
                {
                    // When no record exists for the warrant number, the request-level error makes
                    // ComputeWarrantRequestStatus return ERROR, and the method returns false.
                    log(string.Empty, "Unable to locate CaseProcessAction record by WarrantNumber", string.Format("WarrantNumber: {0}", warrantNumber));
                    wReq.Errors = "Unable to locate CaseProcessAction record by WarrantNumber";
                    wReq.WarrantRequestStatus = ComputeWarrantRequestStatus(wReq);
                    _warrantRequestRepository.Modify(wReq);
                    _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();
                    return false;
                }
            }
            catch (Exception ex)
            {
                // Any exception ends processing. It is logged as ERROR with its details, its text
                // is appended to the request's errors, and the request is marked ERROR.
                log(EntryType.ERROR, ex.ToString(), ex);
                if (wReq != null)
                {
                    if (!string.IsNullOrEmpty(wReq.Errors))
                    {
                        wReq.Errors += ", ";
                    }
                    wReq.Errors += ex.ToString();
                    wReq.WarrantRequestStatus = "ERROR";
                    _warrantRequestRepository.Modify(wReq);
                    _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();
                }
            }
            return false;
        }

        /// <summary>
        /// A request is ERROR when its own Errors or any detail's Errors is non-empty, and COMPLETE
        /// otherwise. For example, no request errors plus two details, one holding "Unable to load
        /// Warrant Case", gives ERROR. It never returns PENDING or REPROCESSED.
        /// </summary>
        private string ComputeWarrantRequestStatus(cWarrantRequest warrReq)
        {
            string warrReqStatus = "COMPLETE";
            if (!string.IsNullOrEmpty(warrReq.Errors))
            {
                warrReqStatus = "ERROR";
            }
            else if (warrReq.WarrantRequestDetails != null && warrReq.WarrantRequestDetails.Count() > 0)
            {
                var warrRDEors = warrReq.WarrantRequestDetails.Where(x => !string.IsNullOrEmpty(x.Errors));
                if (warrRDEors != null && warrRDEors.Count() > 0)
                {
                    warrReqStatus = "ERROR";
                }
            }
            return warrReqStatus;
        }

        /// <summary>
        /// Returns null instead of an empty query when nothing matches. Count() runs the query once
        /// here, and the caller's enumeration runs it again.
        /// </summary>
        public IQueryable<cCaseProcessAction> GetCaseProcessActionsForWarrantNumber(string warrantNumber)
        {
            var processesForWarrantNumbers = _caseProcessActionRepository.GetProcessActionsByWarrantNumber(warrantNumber);
            if (processesForWarrantNumbers != null && processesForWarrantNumbers.Count() > 0)
            {
                return processesForWarrantNumbers;
            }

            return null;
        }

        /// <summary>
        /// Same dispatch as the other update methods with status "REJECTED". The reason travels as
        /// additionalNotes and ends up appended to IssuanceNotes.
        /// </summary>
        public bool WarrantRejected(string warrantNumber, string rejectedByAgencyCode, DateTime rejectedDate, string rejectedReason, byte[] warrantDocument)
        {
            if (bAsyncWarrantUpdate)
            {
                //Asynchronous 
                Task.Factory.StartNew(() => ApplyUpdateToCaseProcessAction(warrantNumber, rejectedByAgencyCode, rejectedDate, warrantDocument, "REJECTED", rejectedReason));
                return true;
            }
            else
            {
                return ApplyUpdateToCaseProcessAction(warrantNumber, rejectedByAgencyCode, rejectedDate, warrantDocument, "REJECTED", rejectedReason);
            }
        }

        /// <summary>
        /// Returns the matching record's ID property, or 0 when no record has the warrant number.
        /// </summary>
        public int GetWarrantIDFromWarrantNumber(string warrantNumber)
        {
            int warrantId = 0;
            cCaseProcessAction cpa = _caseProcessActionRepository.GetWarrantByNumber(warrantNumber);
            if (cpa != null)
            {
                warrantId = cpa.ID;
            }
            return warrantId;
        }

        public cCaseProcessAction GetCaseProcessActionForWarrantNumber(string warrantNumber)
        {
            return _caseProcessActionRepository.GetWarrantByNumber(warrantNumber);
        }

        public IQueryable<cCaseProcessActionCaseCharge> GetCaseProcessActionCaseChargesForCaseProcessActionID(int caseProcessActionID)
        {
            return _caseProcessActionRepository.GetAssociatedCharges(caseProcessActionID);
        }

        /// <summary>
        /// Commits immediately; the ref parameter is never reassigned.
        /// </summary>
        public void UpdateCaseProcessAction(ref cCaseProcessAction warrant)
        {
            _caseProcessActionRepository.Modify(warrant);
            _caseProcessActionRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        public cCaseProcessAction GetCaseProcessActionForID(int ID)
        {
            return _caseProcessActionRepository.GetProcessActionID(ID);
        }

        /// <summary>
        /// Unlike the internal GetWarrantDocuments path, this passes CurrentStatusDocketCode to the
        /// repository.
        /// </summary>
        public IQueryable<WarrantDocument> GetWarrantDocument(int cpaID)
        {
            return _warrantsRepository.GetWarrantDocument(cpaID, CurrentStatusDocketCode);
        }

        public cProcessActionType GetProcessActionTypeByID(int id)
        {
            return _warrantsRepository.GetProcessActionTypeByID(id);
        }

        public int ActiveCaseCPAsCountByCaseID(int id)
        {
            // This retrieves all ACTIVE cpa's within a case by ID and returns a count.
            return _warrantsRepository.GetActiveProcessActionsByCaseID(id).Count();
        }

        /// <summary>
        /// Replays a stored request. Its row is marked REPROCESSED and committed, then its
        /// ReceivedXML is applied as a new notice, which creates a fresh request row through
        /// SaveWarrantRequest. It returns false, leaving the status unchanged, when the row is
        /// missing or has no XML. Otherwise it returns the result of the replay.
        /// </summary>
        public bool ReProcessWarrantRequest(int id)
        {
            log(string.Empty, "Re-processing WarrantRequest", string.Format("WarrantRequestID: {0}", id));

            var wReq = _warrantRequestRepository.GetWarrantRequestById(id);
            if (wReq != null)
            {
                log(string.Empty, "WarrantRequest record found!", string.Format("WarrantRequestID: {0}", id));
                string xml = wReq.ReceivedXML;
                if (!string.IsNullOrEmpty(xml))
                {
                    log(string.Empty, "Updating WarrantRequestStatus to REPROCESSED.", string.Format("WarrantRequestID: {0}", id));
                    //Update ReceivedRecord
                    wReq.WarrantRequestStatus = "REPROCESSED";
                    _warrantRequestRepository.Modify(wReq);
                    _warrantRequestRepository.UnitOfWork.CommitAndRefreshChanges();

                    log(string.Empty, "Applying new WarrantRequest for re-processing...", string.Format("WarrantRequestID: {0}", id));
                    return ApplyWarrantRequestFromXML(xml);
                }
            }
            else
            {
                log(string.Empty, "Unable to retrieve WarrantRequest!", string.Format("WarrantRequestID: {0}", id));
            }
            return false;
        }

        /// <summary>
        /// Rebuilds the ApplyUpdateToCaseProcessAction arguments from XML written by
        /// SaveWarrantRequest. The request kind is found by looking for an element named after each
        /// request class. They are checked in the order accepted, recall accepted, executed,
        /// rejected, and the first one found wins.
        /// </summary>
        private bool ApplyWarrantRequestFromXML(string xml)
        {
            Type reqType = null;
            object reqObj = null;

            XmlDocument doc = new XmlDocument();
            // With XmlResolver set to null, loading does not resolve external resources such as
            // DTDs or external entities.
            doc.XmlResolver = null;
            doc.LoadXml(xml);

            XmlNodeList accepted = doc.GetElementsByTagName(typeof(WarrantAcceptedRequest).Name);
            XmlNodeList acceptRecall = doc.GetElementsByTagName(typeof(UpdateCancelledWarrantAsAcceptedRequest).Name);
            XmlNodeList exec = doc.GetElementsByTagName(typeof(UpdateWarrantAsExecutedOrServedRequest).Name);
            XmlNodeList rejected = doc.GetElementsByTagName(typeof(WarrantRejectedRequest).Name);
            XmlSerializer wSer = null;

            if (accepted != null && accepted.Count > 0)
            {
                reqType = typeof(WarrantAcceptedRequest);
            }
            else if (acceptRecall != null && acceptRecall.Count > 0)
            {
                reqType = typeof(UpdateCancelledWarrantAsAcceptedRequest);
            }
            else if (exec != null && exec.Count > 0)
            {
                reqType = typeof(UpdateWarrantAsExecutedOrServedRequest);
            }
            else if (rejected != null && rejected.Count > 0)
            {
                reqType = typeof(WarrantRejectedRequest);
            }

            //Deserialize received xml
            if (wSer == null)
            {
                wSer = new XmlSerializer(reqType);
            }

            using (TextReader sr = new StringReader(xml))
            {
                reqObj = wSer.Deserialize(sr);
            }

            //Extract the necessary data from the serialized xml to pass to ApplyUpdateToCaseProcessAction
            string warrantNumber = null;
            string agencyCode = null;
            string additionalNotes = null;
            string statusCode = null;
            byte[] warrantDocument = null;
            // Each branch below overwrites this value, so the current time is only a starting
            // value. A MinValue date taken from the XML is still replaced with the current time
            // later, in ApplyUpdateToCaseProcessAction.
            DateTime statusDate = DateTime.Now;

            if (reqType == typeof(WarrantAcceptedRequest))
            {
                warrantNumber = (reqObj as WarrantAcceptedRequest).warrantNumber;
                agencyCode = (reqObj as WarrantAcceptedRequest).acceptedByAgencyCode;
                statusDate = (reqObj as WarrantAcceptedRequest).acceptedDate;
                statusCode = "ACCEPTED";
                warrantDocument = (reqObj as WarrantAcceptedRequest).warrantDocument;
            }
            else if (reqType == typeof(UpdateCancelledWarrantAsAcceptedRequest))
            {
                warrantNumber = (reqObj as UpdateCancelledWarrantAsAcceptedRequest).warrantNumber;
                agencyCode = (reqObj as UpdateCancelledWarrantAsAcceptedRequest).acceptedByAgencyCode;
                statusDate = (reqObj as UpdateCancelledWarrantAsAcceptedRequest).acceptedDate;
                statusCode = "ACCEPTRECALL";
                warrantDocument = (reqObj as UpdateCancelledWarrantAsAcceptedRequest).warrantDocument;
            }
            else if (reqType == typeof(UpdateWarrantAsExecutedOrServedRequest))
            {
                warrantNumber = (reqObj as UpdateWarrantAsExecutedOrServedRequest).warrantNumber;
                agencyCode = (reqObj as UpdateWarrantAsExecutedOrServedRequest).servedOrExecutedByAgencyCode;
                statusDate = (reqObj as UpdateWarrantAsExecutedOrServedRequest).servedOrExecutedDate;
                statusCode = "E";
                warrantDocument = (reqObj as UpdateWarrantAsExecutedOrServedRequest).warrantDocument;
            }
            else if (reqType == typeof(WarrantRejectedRequest))
            {
                warrantNumber = (reqObj as WarrantRejectedRequest).warrantNumber;
                agencyCode = (reqObj as WarrantRejectedRequest).rejectedByAgencyCode;
                statusDate = (reqObj as WarrantRejectedRequest).rejectedDate;
                additionalNotes = (reqObj as WarrantRejectedRequest).rejectedReason;
                statusCode = "REJECTED";
                warrantDocument = (reqObj as WarrantRejectedRequest).warrantDocument;
            }

            //Perform CPA/Warrant update
            return ApplyUpdateToCaseProcessAction(warrantNumber, agencyCode, statusDate, warrantDocument, statusCode, additionalNotes);
        }

        /// <summary>
        /// Takes the minimal criteria applied to new criminal cases from the eFile data and applies it as a case number.
        /// </summary>
        /// <param name="warrant">warrant reference</param>
        public cCase ProcessNewWarrantData(FENRIZA.Utilities.eFile.Warrant warrant, eFile eFile, cParty firstDefendant, int nameIdAtArrest)
        {
            // WARNING entries are stored only when LoggingType is missing or "all", as the rule in
            // log shows, so this message is dropped under "error".
            log(EntryType.WARNING, "No match found for warrant number: " + warrant.WarrantNumber + ".");

            log("Creating pending case from warrant data for manual handling...");

            // Creating the pending case is left to the court case management service, which
            // receives the current time along with the eFile data, defendant and arrest name id.
            return _caseManagementService.CreateNewPendingWarrantCase(DateTime.Now, eFile, firstDefendant, warrant, nameIdAtArrest);
        }
        #endregion
    }
}

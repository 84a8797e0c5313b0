/*
 * Serves court case data to the web layer: it loads cases and their tabs, dockets, notes, fees and
 * payment plans through injected repositories, checks the current User's rights to cases and
 * images, sends case emails with document links or attachments, and takes card and hosted
 * payments. Many reads are wrapped in a LogEntry that is written before the work and updated with
 * SUCCESS or ERROR after it. On error these reads usually return an empty object, or a placeholder
 * case whose CaseStyle carries the message, instead of throwing. LoadCase chooses which
 * collections to fill from the selected tab and reuses CaseDockets, ViewableCaseNotes, GetParties
 * and CheckWebPayment. Payment methods build their own cGlobal bound to the cashier;
 * ApplyPaymentToCase applies and posts a payment through cMasterFinancial, then hands each
 * affected case to DocketReceiptReport to docket a PDF receipt.
 */
using Benchmark.Business.Security;
using Benchmark.Core;
using Benchmark.Core.Entities;
using Benchmark.Core.Enums;
using Benchmark.Core.Interfaces.Data;
using Newtonsoft.Json;
using PioneerPaymentsLib;
using FENRIZA;
using FENRIZA.Court.Business;
using FENRIZA.AppServices;
using System;
using System.Collections.Generic;
using System.Configuration;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Mail;
using System.Text;
using System.Web;

namespace Benchmark.Business
{
    /// <summary>
    /// Business facade over several repositories and services, acting for one current User. Each
    /// instance keeps court type presentations in _presentations, so once a non-null set has been
    /// loaded it is reused by every later case load on the same instance.
    /// </summary>
    public class CourtCase : BaseBusiness
    {
        /// <summary>
        /// Selects the single extra collection that LoadCase(int, Section) fills; each of the six
        /// values has its own case in that method's switch.
        /// </summary>
        public enum Section
        {
            Parties,
            Charges,
            Dockets,
            Fees,
            History,
            Events
        }

        /// <summary>
        /// Not readonly because LoadCase, LoadCaseLight and LoadCaseThumbnail fill it on first use
        /// when the constructor received null.
        /// </summary>
        private CourtTypePresentations _presentations;
        /// <summary>
        /// Main case data source; it is a sequence, so every call goes through Execute or
        /// ExecuteAll instead of a direct method call on one instance.
        /// </summary>
        private readonly IEnumerable<ICase> _repository;
        /// <summary>
        /// The remaining repositories each serve a narrower area: setting values, party records,
        /// docket and email rows, court type presentations, notes, user rights and web purchases.
        /// </summary>
        private readonly IEnumerable<ISettings> _settingsRepository;
        private readonly IEnumerable<IParty> _partyRepository;
        private readonly IEnumerable<ICaseDocket> _caseDocketRep;
        private readonly IEnumerable<ICourtType> _courtTypeRep;
        private readonly IEnumerable<INotes> _notesRep;
        private readonly IEnumerable<IUserRepository> _userRep;
        private readonly IEnumerable<IWebPurchase> _webpurchaserepository;
        /// <summary>
        /// Services injected alongside the repositories: file requests for the RequestFile tab,
        /// settings for payment and IP lookups, reports for receipt PDFs, and docket permission
        /// rules for CaseDockets.
        /// </summary>
        private readonly CaseFileRequests _caseFileRequestService;
        private readonly Settings _settingsService;
        private readonly Report _reportService;
        private readonly CaseDocket _caseDocketService;

        /// <summary>
        /// Stores each dependency unchanged and passes the connection, user, log, settings and
        /// cache to the base constructor.
        /// </summary>
        public CourtCase(ConnectionInfo connection, IUser user, IEnumerable<ICase> repository,
            IEnumerable<INotes> notesRep, IEnumerable<ISettings> settingsRepository,
            IEnumerable<ILog> log, IEnumerable<ICaseDocket> caseDocketRep, IEnumerable<ICourtType> courtTypeRep,
            CaseFileRequests caseFileRequestService,
            Settings settingsService,
            CaseDocket caseDocketService,
            IEnumerable<IUserRepository> userRep,
            Report reportService, IEnumerable<IParty> partyRep, CourtTypePresentations presentations, IEnumerable<IWebPurchase> webpurchaserepository,
            ISetting settings, ICache cache) : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _settingsRepository = settingsRepository;
            _presentations = presentations;
            _notesRep = notesRep;
            _courtTypeRep = courtTypeRep;
            _caseDocketRep = caseDocketRep;
            _userRep = userRep;
            _caseFileRequestService = caseFileRequestService;
            _settingsService = settingsService;
            _reportService = reportService;
            _caseDocketService = caseDocketService;
            _partyRepository = partyRep;
            _webpurchaserepository = webpurchaserepository;
        }

        /// <summary>
        /// Runs the reopen query inside the Logging wrapper under the action name shown, with
        /// caseId as a logged argument; LoadCase calls it only for users holding WebCaseReopens.
        /// </summary>
        public CaseReopens GetCaseReopens(int caseId)
        {
            return Logging("LOAD CASE REOPENS", () =>
            {
                return _repository.Execute(x => x.GetCourtCaseReopens(caseId));
            }, false, caseId);
        }

        /// <summary>
        /// Registries and garnishments both come back as CaseRegistryGarnishments from separate
        /// queries; LoadCase calls each only when the case presentation enables it and the user
        /// holds the matching right.
        /// </summary>
        public CaseRegistryGarnishments GetCaseRegistries(int caseId)
        {
            return Logging("LOAD CASE REGISTRIES", () =>
            {
                return _repository.Execute(x => x.GetCaseRegistries(caseId));
            }, false, caseId);
        }

        public CaseRegistryGarnishments GetCaseGarnishments(int caseId)
        {
            return Logging("LOAD CASE GARNISHMENTS", () =>
            {
                return _repository.Execute(x => x.GetCaseGarnishments(caseId));
            }, false, caseId);
        }

        /// <summary>
        /// A partyId of 0 or less counts documents for the current user's own party, and the
        /// current party is always passed as the second argument. Example: partyId 0 with
        /// User.PartyId 42 calls the query with (42, 42); partyId 7 calls it with (7, 42).
        /// </summary>
        public int GetTotalDocumentCount(int partyId)
        {
            return _repository.Execute(x => x.GetTotalDocumentCount(partyId > 0 ? partyId : User.PartyId, User.PartyId));
        }

        public int GetPendingDocumentsOverDueCount()
        {
            return _repository.Execute(x => x.GetPendingDocumentsOverDueCount(User.PartyId));
        }

        public DocketCodes AllDocketCodes()
        {
            return _repository.Execute(x => x.GetAllDocketCodes(User.PartyId));
        }

        /// <summary>
        /// Logged wrapper around the five-argument overload that also copies the attorney-of-record
        /// result onto cc. If the check throws, the error is logged and the method returns false,
        /// so callers see denial instead of an exception.
        /// </summary>
        public bool CanAccessCase(Benchmark.Core.CourtCase cc)
        {
            bool accessible = false;
            LogEntry log = CreateLogEntry("CAN ACCESS CASE");
            log.AddParam("CaseId", cc.CaseId);

            WriteLogEntry(log, false);

            try
            {
                bool attorneyAccess;
                accessible = CanAccessCase(cc.CaseId, cc.CourtTypeID, cc.CaseTypeID, cc.CaseSecurity, out attorneyAccess);
                cc.AttorneyOfRecord = attorneyAccess;

                log.ActionResult = "SUCCESS";
                log.Result = accessible.ToString();

                UpdateLogEntry(log, false);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
            }

            return accessible;
        }

        /// <summary>
        /// Grants access when the user is attorney of record, or when all three checks pass: court
        /// type right, case type right and case security level. attorneyOfRecord is set through the
        /// out parameter in every case, so callers can show it even when the other checks fail.
        /// </summary>
        public bool CanAccessCase(int caseId, int courtTypeID, int caseTypeID, int caseSecurity, out bool attorneyOfRecord)
        {
            // The InvolvedInCase query runs only for users holding WebCasePartyAccess, because &&
            // short-circuits; without that right the attorney override never applies.
            attorneyOfRecord = User.CanAccess("WebCasePartyAccess") && InvolvedInCase(caseId);
            CourtCaseCourtType courtType = User.CourtTypes.FirstOrDefault(x => x.CourtTypeId == courtTypeID);
            CourtCaseType caseType = User.CaseTypes.FirstOrDefault(x => x.CaseTypeId == caseTypeID);

            // RightPermission counts as granted when above 0 or exactly -2. Example: 3 or -2
            // grants, 0 or -1 denies. A court type missing from User.CourtTypes makes both lifted
            // comparisons null, which evaluate false, so access is denied. A caseTypeID of 0 skips
            // the case type check entirely.
            bool courtTypeRightPermission = courtType?.RightPermission > 0 || courtType?.RightPermission == -2;
            bool caseTypeRightPermission = caseTypeID == 0 || (caseType != null && (caseType.RightPermission > 0 || caseType.RightPermission == -2));

            //check case security
            bool securityCheck = (caseType?.HideOnWeb != true || User.CanAccess("ViewCaseTypeMarkedHideFromWeb"))
                && ((caseSecurity == (int)global::CourtConstants.CaseSecurity.HideFromWeb && User.CanAccess("ViewCaseMarkedHideFromWeb"))
                || (caseSecurity == (int)global::CourtConstants.CaseSecurity.Sealed && User.CanAccess("WebSealedCaseAccess"))
                || (caseSecurity == (int)global::CourtConstants.CaseSecurity.Expunged && User.CanAccess("WebExpungedCaseAccess"))
                || (caseSecurity == (int)global::CourtConstants.CaseSecurity.Confidential && User.CanAccess("WebConfidentialCaseAccess"))
                || (caseSecurity == (int)global::CourtConstants.CaseSecurity.Normal || caseSecurity == (int)global::CourtConstants.CaseSecurity.VORRequired));

            // Example: a Sealed case for a user without WebSealedCaseAccess fails securityCheck,
            // yet the result is still true when attorneyOfRecord is set. Normal and VORRequired
            // cases pass the level check with no extra right, and a case type flagged HideOnWeb
            // also needs ViewCaseTypeMarkedHideFromWeb.
            return (caseTypeRightPermission && courtTypeRightPermission && securityCheck) || attorneyOfRecord;
        }

        /// <summary>
        /// Loads the dockets visible to the current party, works out every per-user permission flag
        /// once, then applies them docket by docket through SetDocketPermissions and drops dockets
        /// left Hidden. imageViewerIds pairs mark which dockets are already open in the image
        /// viewer; only each pair's Value is compared with CaseDocketId.
        /// </summary>
        public CourtCaseDockets CaseDockets(int caseId, List<KeyValuePair<int, int>> imageViewerIds = null)
        {
            if (imageViewerIds == null)
            {
                imageViewerIds = new List<KeyValuePair<int, int>>();
            }
            CourtCaseDockets dockets = new CourtCaseDockets();
            // Original images are open to users with the global right, or with the self right when
            // the party-access query confirms a link to this case; the query is skipped when the
            // first operand is true. The result is passed on as isPIOrSelfRepCase.
            var hasAccess = User.WebViewOriginalImages || (User.CanAccess("WebViewSelfOriginalImages") && _repository.Execute(x => x.GetCasePartyAccess(User.PartyId, caseId)));

            dockets = _repository.Execute(x => x.GetCaseDockets(caseId, User.PartyId));
            var caseTypeCode = string.Empty;
            var courtTypeCode = string.Empty;
            // Court and case type codes feed WebViewSelfImagesOnly; they come from the first
            // docket, or, for a case with no visible dockets, from a separate case load.
            if (dockets.Count > 0)
            {
                caseTypeCode = dockets[0].CaseTypeCode;
                courtTypeCode = dockets[0].CourtTypeCode;
            }
            else
            {
                var courtCase = _repository.Execute(x => x.GetCase(caseId, User.PartyId));
                caseTypeCode = courtCase.CaseTypeCode;
                courtTypeCode = courtCase.CourtTypeCode;
            }

            var canViewImagesAlways = User.WebViewImagesAlways;
            var canViewHiddenPages = User.WebViewHiddenPages;
            var canViewSelfImagesOnly = User.WebViewSelfImagesOnly(courtTypeCode, caseTypeCode);
            var canViewHiddenDockets = User.WebViewHiddenDockets;

            var isPIOrSelfRepCase = hasAccess;
            var involvedInCase = InvolvedInCase(caseId);
            var isIP = _caseDocketService.IPCanViewImages(User);
            // imageViewerIds was replaced by an empty list above when null, so this is true here,
            // and an empty set simply marks every docket as not in the viewer.
            var hasImageViewerIds = imageViewerIds != null;
            var idsHashSet = new HashSet<int>();
            if (hasImageViewerIds) { idsHashSet = new HashSet<int>(imageViewerIds.Select(x => x.Value)); }

            var documentPurchaseEnabled = User.CanAccess("WebDocumentPurchase");
            var hasActiveSubscription = false;
            // An active subscription needs the WebSubscriptionPurchase right, a subscription
            // record, and an EndDate later than the local current time.
            if (User.CanAccess("WebSubscriptionPurchase"))
            {
                var webPurchaseSubscription = _webpurchaserepository.Execute(x => x.GetActiveWebPurchaseSubscription());
                hasActiveSubscription = webPurchaseSubscription != null && webPurchaseSubscription.EndDate > DateTime.Now;
            }

            // Permissions and colors are applied before the removal below, so SetDocketPermissions
            // and SetBackGroundColor see every docket, including those about to be dropped.
            foreach (var cd in dockets)
            {
                if (hasImageViewerIds) { cd.InImageViewer = idsHashSet.Contains(cd.CaseDocketId); }
                _caseDocketService.SetDocketPermissions(Connection, cd, this.User, canViewImagesAlways, canViewHiddenPages,
                    canViewSelfImagesOnly, canViewHiddenDockets, involvedInCase, isIP, isPIOrSelfRepCase, documentPurchaseEnabled, hasActiveSubscription);
                SetBackGroundColor(cd);
            }
            // Removes each docket whose Hidden flag is set after the permission pass; notes on the
            // list are shown only to judges.
            dockets.RemoveAll(x => x.Hidden);
            dockets.ShowNotes = User.IsJudge;

            return dockets;
        }

        public CourtCaseEvents CaseEvents(int caseId)
        {
            return _repository.Execute(x => x.GetCaseEvents(caseId));
        }

        public Benchmark.Core.CourtCase CaseExists(int caseId)
        {
            return _repository.Execute(x => x.CaseExists(caseId));
        }

        public CourtCaseFees CaseFees(int caseId)
        {
            return _repository.Execute(x => x.GetCaseFees(caseId));
        }

        public CourtCaseTransactions CaseTransactions(int caseId)
        {
            return _repository.Execute(x => x.GetCaseTransactions(caseId));
        }

        /// <summary>
        /// Reads EmailTypes from a global created for this call and disposed on return.
        /// </summary>
        public cEmailTypes GetEmailTypes()
        {
            using (cGlobal g = CreateGlobal())
            {
                return g.EmailTypes;
            }
        }

        /// <summary>
        /// The repository fills the email type's subject and body templates for this case; the log
        /// records both caseId and the email type id.
        /// </summary>
        public CourtCaseEmail GetNotifyClerkEmail(int caseId, EmailType emailType)
        {
            return this.Logging("NOTIFY CLERK EMAIL", () =>
            {
                return _repository.Execute(x => x.GetNotifyClerkEmail(caseId, emailType.Subject, emailType.Body));
            }, true, caseId, emailType.EmailTypeID);
        }

        /// <summary>
        /// Records the email first and sends it afterwards: a cCaseEmail row with one
        /// cCaseDocumentService entry addressed to the type's ToAddress is saved inside a scoped
        /// global, and only then is the message sent over SMTP. A send failure therefore still
        /// leaves the saved record. The body is turned into HTML by replacing each
        /// Environment.NewLine with a br tag.
        /// </summary>
        public void NotifyClerk(int caseId, string subject, string body, EmailType emailType, SmtpConfig smtpconfig)
        {
            Logging("NOTIFY CLERK", () =>
            {

                using (cGlobal g = CreateGlobal())
                {
                    cCaseEmail email = new cCaseEmail(g.Database, g);
                    email.EmailTypeID = emailType.EmailTypeID;
                    email.Subject = subject;
                    email.Body = body;
                    email.CaseID = caseId;
                    email.SentByUserID = User.PartyId;
                    email.SentDate = DateTime.Now;
                    email.FromAddress = emailType.FromAddress;

                    cCaseDocumentService cds = new cCaseDocumentService(g.Database, g);
                    cds.ServiceEmailSentDate = DateTime.Now;
                    cds.ToEmailAddress = emailType.ToAddress;


                    email.CaseDocumentServices.Add(cds);

                    email.Save();
                }

                // MailAddress throws a FormatException for a malformed From or To address on the
                // email type, after the record above has been saved.
                FENRIZA.AppServices.Email.Send.CaseEmail(smtpconfig.Host, smtpconfig.Port, smtpconfig.User, smtpconfig.Password, smtpconfig.Domain, new MailAddress(emailType.FromAddress), new MailAddress(emailType.ToAddress), subject, body.Replace(Environment.NewLine, "<br />"), null, null, smtpconfig.UseTLS);
            }, true, caseId);
        }

        public CourtCaseHistorys MatchingCases(int caseId, int partyId, string matchOn, bool attorney)
        {
            return _repository.Execute(x => x.GetMatchingCases(caseId, partyId, matchOn, attorney));
        }

        public CourtCaseHistorys CaseHistory(int caseId)
        {
            return _repository.Execute(x => x.GetCaseHistory(caseId));
        }

        /// <summary>
        /// Anonymous users get an empty collection without a query. Otherwise notes from every
        /// repository are merged by Combine and each one receives permission flags for the current
        /// user; ViewableCaseNotes depends on those flags being set here.
        /// </summary>
        public CourtCaseNotes CaseNotes(int caseId)
        {
            CourtCaseNotes ccNotes;
            if (!User.IsAnonymous)
            {
                ccNotes = _repository.ExecuteAll(x => x.GetCaseNotes(caseId, User.PartyId)).Combine();
                foreach (var ccNote in ccNotes)
                {
                    Notes.SetNotePermissions(ccNote, User, true);
                }
            }
            else
            {
                ccNotes = new CourtCaseNotes();
            }

            return ccNotes;
        }

        public int DeletePartyDocumentImportanceLink(int partyDocumentImportanceLinkId)
        {
            return _repository.Execute(x => x.DeletePartyDocumentImportanceLink(partyDocumentImportanceLinkId));
        }

        public DocketCode DocketCode(int id)
        {
            return _repository.Execute(x => x.GetDocketCode(id));
        }

        public DocketCodes DocketCodes()
        {
            return _repository.Execute(x => x.GetDocketCodes(User.PartyId));
        }

        /// <summary>
        /// The parameterless overload is scoped only to the party; this one narrows the codes to
        /// the case as well.
        /// </summary>
        public DocketCodes DocketCodes(int caseId)
        {
            return _repository.Execute(x => x.GetDocketCodes(caseId, User.PartyId));
        }

        /// <summary>
        /// Returns an empty CourtCaseReopens with no Charge when the user lacks
        /// WebViewChargeReopens. Otherwise it loads the reopens for the charge and attaches the
        /// charge through LoadCaseCharge, which itself falls back to an empty charge on error.
        /// </summary>
        public CourtCaseReopens GetCaseChargeReopens(int caseChargeId)
        {
            CourtCaseReopens reopens = new CourtCaseReopens();

            if (!User.WebViewChargeReopens)
            {
                return reopens;
            }

            reopens = _repository.Execute(x => x.GetCaseReopens(caseChargeId));

            reopens.Charge = LoadCaseCharge(caseChargeId);
            return reopens;
        }

        /// <summary>
        /// Looks up mug shots for the party on this case; when none come back, the same query is
        /// repeated with case id 0 and that second result is returned even if it is also empty. Any
        /// exception is logged and the empty collection created first is returned.
        /// </summary>
        public CaseDocketDocuments GetCaseDefendantMugShots(int caseID, int partyId)
        {
            CaseDocketDocuments mugShots = new CaseDocketDocuments();
            LogEntry log = CreateLogEntry("VIEW CASE DEFENDANT MUG SHOT");
            log.AddParam("Case ID", caseID);

            WriteLogEntry(log, false);

            try
            {
                mugShots = _repository.Execute(x => x.GetCaseDefendantMugShots(caseID, partyId));
                if (mugShots.Count == 0)
                {
                    mugShots = _repository.Execute(x => x.GetCaseDefendantMugShots(0, partyId));
                }

                log.ActionResult = "SUCCESS";
                log.Result = mugShots.ToJson();

                UpdateLogEntry(log, false);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
            }
            return mugShots;
        }

        public CourtCaseDocket GetCaseDocket(int caseDocketId)
        {
            return _repository.Execute(x => x.GetCaseDocket(caseDocketId));
        }

        /// <summary>
        /// Unlike most reads here, this one and GetCaseEmailDocument go through the docket
        /// repository.
        /// </summary>
        public CaseDocumentService GetCaseDocumentService(int caseDocumentServiceId)
        {
            return _caseDocketRep.Execute(x => x.GetCaseDocumentService(caseDocumentServiceId));
        }

        public CaseEmailDocument GetCaseEmailDocument(int caseEmailDocumentId)
        {
            return _caseDocketRep.Execute(x => x.GetCaseEmailDocument(caseEmailDocumentId));
        }

        public int GetCaseId(string casenumber)
        {
            return _repository.Execute(x => x.GetCaseId(casenumber));
        }

        /// <summary>
        /// Uses its own cGlobal built over the connection string rather than the repositories. On
        /// error the exception is logged and an empty list is returned; the log is updated in
        /// finally for both outcomes, with ActionResult set only on error.
        /// </summary>
        public List<string> GetCaseIDList(string ucn, bool ordered = false)
        {
            LogEntry log = new LogEntry();
            log.Action = "GET CASE NUMBER LIST";
            log.AddParam("Ucn", ucn);
            WriteLogEntry(log, false);
            List<string> t = new List<string>();
            try
            {
                using (cGlobal g = new cGlobal())
                {
                    g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true);
                    g.Load(Connection.SettingsGroup, false);
                    t = g.GetListCaseIDs(ucn, ordered);
                }
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(log, false);
            }

            return t;
        }

        /// <summary>
        /// Prepares a typed case number for a LIKE search: it trims it, formats it, and appends %
        /// unless it already ends with one. Example: ' 20CF12 ' is trimmed, formatted by the
        /// repository, and returned with a trailing %. Null, empty or whitespace input comes back
        /// unchanged.
        /// </summary>
        public string GetFormattedCaseNumberForSearch(string casenumber)
        {
            if (!string.IsNullOrWhiteSpace(casenumber))
            {
                casenumber = GetFormattedCaseNumber(casenumber.Trim());
                if (!casenumber.EndsWith("%"))
                {
                    casenumber += "%";
                }
            }

            return casenumber;
        }

        /// <summary>
        /// Formats through the repository; if that throws, the error is logged and the raw input is
        /// returned, because d_casenumber starts out as casenum.
        /// </summary>
        public string GetFormattedCaseNumber(string casenum, bool bUcn = false, bool bEFile = false)
        {
            LogEntry log = new LogEntry();
            log.Action = "FORMAT CASE NUMBER";
            log.AddParam("CaseNumber", casenum);
            WriteLogEntry(log, false);
            string d_casenumber = casenum;

            try
            {
                d_casenumber = _repository.Execute(x => x.GetFormattedCaseNumber(casenum, bUcn, bEFile));
                log.ActionResult = "SUCCESS";
                log.Result = d_casenumber;
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(log, false);
            }

            return d_casenumber;
        }

        /// <summary>
        /// Tries the standard format first. When that yields null or empty, each alternate key
        /// found in casenum has its first occurrence replaced by the paired value and the result is
        /// formatted again, stopping at the first non-empty result. Example: with the pair 'CR' to
        /// 'CF', '2020CR123' that fails to format is retried as '2020CF123'.
        /// </summary>
        public string GetFormattedCaseNumber(string casenum, Dictionary<string, string> caseAlt, bool bUcn = false, bool bEFile = false)
        {
            LogEntry log = new LogEntry();
            log.Action = "FORMAT CASE NUMBER";
            log.AddParam("CaseNumber", casenum);
            WriteLogEntry(log, false);
            string d_casenumber = casenum;

            try
            {
                using (cGlobal g = new cGlobal())
                {
                    g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true);
                    g.Load(Connection.SettingsGroup, false);
                    d_casenumber = g.FormatCaseNumber(casenum, false, false, bUcn, bEFile);
                    if (string.IsNullOrEmpty(d_casenumber))
                    {
                        // Keys are tried in the dictionary's enumeration order. If none produce a
                        // result, the empty or null formatter result is returned, not casenum.
                        foreach (KeyValuePair<string, string> item in caseAlt)
                        {
                            if (casenum.IndexOf(item.Key.ToString()) != -1)
                            {
                                int st_index = casenum.IndexOf(item.Key.ToString());
                                // Example: casenum 'AB-CR-9' with key 'CR' and value 'CF' gives
                                // st_index 3, so the retry string is 'AB-' plus 'CF' plus '-9',
                                // that is 'AB-CF-9'.
                                string n_casenum = casenum.Substring(0, st_index) + item.Value.ToString() + casenum.Substring(st_index + item.Key.Length);
                                d_casenumber = g.FormatCaseNumber(n_casenum, false, false, bUcn, bEFile);
                                if (!string.IsNullOrEmpty(d_casenumber))
                                {
                                    break;
                                }
                            }
                        }
                    }
                }

                log.ActionResult = "SUCCESS";
                log.Result = d_casenumber;
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
            }
            finally
            {
                UpdateLogEntry(log, false);
            }

            return d_casenumber;
        }

        /// <summary>
        /// Reads the link for the document and the current party. A null result makes the log line
        /// below throw, which is caught like any repository error, so the caller receives a new
        /// empty link instead of null.
        /// </summary>
        public PartyDocumentImportanceLink GetPartyDocumentImportanceLink(int documentId)
        {
            LogEntry log = CreateLogEntry("LOAD PARTY DOCUMENT IMPORTANCE LINK");
            WriteLogEntry(log, false);
            PartyDocumentImportanceLink partyDocumentImportanceLink = null;

            try
            {
                partyDocumentImportanceLink = _repository.Execute(x => x.GetPartyDocumentImportanceLink(documentId, User.PartyId));

                log.ActionResult = "SUCCESS";
                log.Result = "PartyDocumentImportanceLinkID = " + partyDocumentImportanceLink.PartyDocumentImportanceLinkId.ToString();

                UpdateLogEntry(log, false);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
                partyDocumentImportanceLink = new PartyDocumentImportanceLink();
            }

            return partyDocumentImportanceLink;
        }

        /// <summary>
        /// On any error, including a null result reaching the Count read, the error is logged and
        /// an empty collection is returned.
        /// </summary>
        public PartyDocumentImportanceLinks GetPartyDocumentImportanceLinksForDocket(int caseDocketId)
        {
            LogEntry log = CreateLogEntry("LOAD PARTY DOCUMENT IMPORTANCE LINKS FOR DOCKET");
            WriteLogEntry(log, false);
            PartyDocumentImportanceLinks partyDocumentImportanceLinks = null;

            try
            {
                partyDocumentImportanceLinks = _repository.Execute(x => x.GetPartyDocumentImportanceLinksForDocket(caseDocketId, User.PartyId));

                log.ActionResult = "SUCCESS";
                log.Result = "Retrieved count: " + partyDocumentImportanceLinks.Count.ToString();

                UpdateLogEntry(log, false);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
                partyDocumentImportanceLinks = new PartyDocumentImportanceLinks();
            }

            return partyDocumentImportanceLinks;
        }

        /// <summary>
        /// Returns null without logging when caseId is 0 or less. A repository failure yields a new
        /// email whose EmailBody carries the exception message, so callers must handle both null
        /// and that placeholder.
        /// </summary>
        public CourtCaseEmail GetCaseEmail(int caseId, int templateId = 0)
        {
            CourtCaseEmail email = null;
            if (caseId > 0)
            {
                LogEntry log = CreateLogEntry("GET EMAIL INFO");
                log.AddParam("CaseId", caseId);

                WriteLogEntry(log, false);

                try
                {
                    email = _repository.Execute(x => x.GetCourtCaseEmail(caseId, templateId));
                    log.ActionResult = "SUCCESS";
                    log.Result = "Email object retreived successfully";

                    UpdateLogEntry(log, false);
                }
                catch (Exception e)
                {
                    log.ActionResult = "ERROR";
                    log.ErrorInfo = e.ToString();
                    UpdateLogEntry(log, false);
                    email = new CourtCaseEmail();
                    email.EmailBody = "Error Occured Retrieving Email Information -" + e.Message;
                }
            }

            return email;
        }

        /// <summary>
        /// Merges the selectable documents from every repository. Exceptions are logged and turn
        /// into a null return; finally updates the log in both cases.
        /// </summary>
        public CaseDocumentList GetSelectableDocuments(int CaseId)
        {
            LogEntry log = CreateLogEntry("GET CASE DOCUMENT LIST");
            log.AddParam("CaseId", CaseId);
            WriteLogEntry(log, false);

            try
            {
                return _repository.ExecuteAll(x => x.GetSelectableDocuments(CaseId)).Combine();
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                return null;
            }
            finally
            {
                UpdateLogEntry(log, false);
            }
        }

        /// <summary>
        /// Same pattern as GetSelectableDocuments but through the notes repository, returning null
        /// on error.
        /// </summary>
        public CourtCaseNoteDocumentList GetUserUploadedCaseNoteDocuments(int caseNoteId)
        {
            LogEntry log = CreateLogEntry("GET USER UPLOADED CASE NOTE DOCS");
            log.AddParam("CaseNoteID", caseNoteId);
            WriteLogEntry(log, false);

            try
            {
                return _notesRep.Execute(x => x.GetUserUploadedCaseNoteDocuments(caseNoteId));
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                return null;
            }
            finally
            {
                UpdateLogEntry(log, false);
            }
        }

        /// <summary>
        /// Sends one message per recipient, with service records and links for each document. Flow:
        /// parse To and CC, resolve which addresses belong to known parties, build the document
        /// list, store the email and its documents, prepare attachments or write files under
        /// savePath, then mail each party and then each remaining manual address. Recipient-level
        /// SMTP failures are collected and rethrown together at the end; any other exception stops
        /// processing. Returns true only when every send succeeded; otherwise errorMsg receives a
        /// message for the user.
        /// </summary>
        public bool SendCaseEmail(CourtCaseEmail email, SmtpConfig smtpConfig, string savePath, int userID, string appUrl, ref string errorMsg)
        {
            LogEntry log = CreateLogEntry("SEND COURT EMAIL");
            log.AddParam("EmailSubject", email.EmailSubject);
            WriteLogEntry(log, false);

            string badAddresses = string.Empty;
            string badAddressesExceptionMessage = string.Empty;

            // When the EmailOverride app setting is non-empty, every message, to parties and
            // manual addresses alike, is delivered to that address instead, while the service
            // records still name the real recipient.
            string impersonatedEmailTo = ConfigurationManager.AppSettings["EmailOverride"];
            string appURL = appUrl;
            
            List<CaseEmailDocument> caseEmailDocs = new List<CaseEmailDocument>();
            // Placeholders {0} and {1} receive the encrypted, URL-encoded service record id and
            // case id.
            string downloadDocLink = appURL + "ExternalDocuments.aspx/DownloadDocuments?id={0}&caseid={1}";
            string receivedDocLink = appURL + "ExternalDocuments.aspx/ReceivedDocuments?id={0}&caseid={1}";

            try
            {
                // Addresses are separated by semicolons, empty pieces are dropped and each address
                // is trimmed. Example: To 'A; B;' with CC 'C' becomes three addresses, joined as
                // 'A,B,C' for the party lookup.
                var addresses = email.EmailTo.Split(new[] { ";" }, StringSplitOptions.RemoveEmptyEntries);

                var emailAddresses = !string.IsNullOrEmpty(email.CarbonCopy)
                    ? addresses.Concat(email.CarbonCopy.Split(new[] { ";" }, StringSplitOptions.RemoveEmptyEntries)).ToArray()
                    : addresses;

                emailAddresses = emailAddresses.Select(x => x.Trim()).ToArray();

                string addressParam = string.Join(",", emailAddresses);

                CourtCaseEmailParties caseEmailParties = null;
                caseEmailParties = _repository.Execute(x => x.GetEmailParties(addressParam));
                // A malformed From or ReplyTo address throws here and ends the whole send with the
                // generic error message, before anything is stored.
                MailAddress from = new MailAddress(email.EmailFrom);
                MailAddress replyTo = new MailAddress(email.EmailReplyTo);

                // Dockets are loaded through CaseDockets, so document names come only from dockets
                // the current user may see.
                var docketList = CaseDockets(email.CaseId);

                foreach (CaseDocument doc in email.CaseDocuments)
                {
                    // The document name is the docket's text followed by the document's own
                    // DocketText, or '.pdf' when that is blank. Example: docket text 'MOTION' with
                    // a blank DocketText gives 'MOTION.pdf'; a docket missing from the visible
                    // list contributes null, giving just '.pdf'.
                    var docText = !string.IsNullOrWhiteSpace(doc.DocketText) ? doc.DocketText : ".pdf";
                    caseEmailDocs.Add(new CaseEmailDocument()
                    {
                        CaseID = email.CaseId,
                        CaseDocketID = doc.CaseDocketId,
                        CreateByUserID = userID,
                        DocumentName = docketList.Find(x => x.CaseDocketId == doc.CaseDocketId)?.DocketText + docText,
                        IsServiceable = doc.Servicable,
                        Bytes = doc.Bytes,
                    });
                }

                // Uploaded files carry no bytes here; their content is looked up by name in
                // email.UploadedFiles when saving or attaching below.
                foreach (UploadedFile file in email.UploadedFiles)
                {
                    caseEmailDocs.Add(new CaseEmailDocument()
                    {
                        CaseID = email.CaseId,
                        CreateByUserID = userID,
                        DocumentName = file.Name,
                        IsServiceable = file.Serviceable,
                        DocumentPath = "~/uploads/" + userID.ToString() + "/"
                    });
                }

                // A missing or non-boolean setting value leaves attachDocs false, so documents are
                // saved to disk and linked instead of attached.
                object returnVal = _settingsRepository.Execute(x => x.GetSettingValue("WebCaseEmailAttachDocuments"));
                bool attachDocs = false;
                if (returnVal != null)
                {
                    bool.TryParse(returnVal.ToString(), out attachDocs);
                }
                List<Attachment> attachments = new List<Attachment>();

                // The email row is inserted before its documents so that each document and each
                // service record can carry its id.
                int id = _caseDocketRep.Execute(x => x.InsertCaseEmail(email.EmailSubject, email.EmailBody, email.EmailFrom, email.CaseId));

                // Each document is inserted first; the CaseEmailDocumentID it carries after the
                // insert names the saved file and is used by every service record built later.
                foreach (CaseEmailDocument doc in caseEmailDocs)
                {
                    doc.DocumenTemplateId = email.DocumentTemplateId;
                    doc.CaseEmailID = id;
                    _caseDocketRep.Execute(x => x.InsertCaseEmailDocument(doc));
                    // Matching is by exact name, so a case document whose composed name equals an
                    // uploaded file's name also finds that file.
                    UploadedFile file = email.UploadedFiles.Find(f => f.Name == doc.DocumentName);
                    // A document with neither stored bytes nor a matching uploaded file is
                    // recorded in the database but is neither attached nor written to disk.
                    if (file == null && doc.Bytes == null)
                    {
                        if (file?.InputStream == null)
                        {
                            continue;
                        }
                    }
                    if (attachDocs)
                    {
                        // Stored bytes win over the uploaded file; with no bytes, the file's
                        // InputStream is attached as is, which is why attachments are rewound
                        // before each send.
                        byte[] fileBytes = doc.Bytes != null ? doc.Bytes : file.Bytes;
                        if (fileBytes == null)
                        {
                            attachments.Add(new Attachment(file.InputStream, doc.DocumentName));
                        }
                        else
                        {
                            var fileByte = new MemoryStream(fileBytes);
                            attachments.Add(new Attachment(fileByte, doc.DocumentName));
                        }

                    }
                    else
                    {
                        // savePath is joined directly to the document id with no extension, so it
                        // must end with a separator for the file to land inside that folder.
                        // Stream content is copied in 32 KB chunks.
                        string path = savePath + doc.CaseEmailDocumentID.ToString();
                        doc.DocumentPath = savePath;
                        byte[] buffer = new byte[32768];

                        byte[] fileBytes = doc.Bytes != null ? doc.Bytes : file.Bytes;
                        using (FileStream fileStream = File.Create(path))
                        {
                            if (fileBytes == null)
                            {
                                int read;
                                while ((read = file.InputStream.Read(buffer, 0, buffer.Length)) > 0)
                                {
                                    fileStream.Write(buffer, 0, read);
                                }
                            }
                            else
                            {
                                fileStream.Write(fileBytes, 0, fileBytes.Length);
                            }
                        }
                    }

                }

                // Each party resolved from the addresses gets its own message. For every document
                // a service record is inserted first, because the link embeds its new
                // CaseDocumentServiceID; when attaching, the link asks the recipient to confirm
                // receipt, otherwise it downloads the document.
                foreach (CourtCaseEmailParty caseEmailParty in caseEmailParties)
                {
                    System.Text.StringBuilder sb = new System.Text.StringBuilder();

                    sb.Append("<div>" + email.EmailBody + "</div><br /><br />");
                    MailAddress to = new MailAddress(caseEmailParty.EmailAddress);

                    foreach (CaseEmailDocument caseDoc in caseEmailDocs)
                    {
                        CaseDocumentService docService = new CaseDocumentService
                        {
                            CaseEmailDocumentID = caseDoc.CaseEmailDocumentID,
                            PartyID = caseEmailParty.PartyId,
                            ServiceEmailSentDate = DateTime.Now,
                            ToEmail = caseEmailParty.EmailAddress,
                            CaseEmailID = id
                        };

                        _caseDocketRep.Execute(x => x.InsertCaseDocumentService(docService));

                        if (!attachDocs)
                        {
                            string targetUrl = string.Format(downloadDocLink, HttpUtility.UrlEncode(Encryption.Encrypt(docService.CaseDocumentServiceID.ToString())),
                                HttpUtility.UrlEncode(Encryption.Encrypt(email.CaseId.ToString())));
                            // The URL is encoded for the attribute and the document name for HTML
                            // text before both go into the anchor.
                            sb.AppendFormat("<a href='{0}'>{1}</a><br/>", HttpUtility.HtmlAttributeEncode(targetUrl), HttpUtility.HtmlEncode(caseDoc.DocumentName));
                        }
                        else
                        {
                            string targetUrl = string.Format(receivedDocLink, HttpUtility.UrlEncode(Encryption.Encrypt(docService.CaseDocumentServiceID.ToString())),
                                HttpUtility.UrlEncode(Encryption.Encrypt(email.CaseId.ToString())));
                            sb.AppendFormat("<a href='{0}'>I have receieved {1}</a><br/>", HttpUtility.HtmlAttributeEncode(targetUrl), HttpUtility.HtmlEncode(caseDoc.DocumentName));
                        }
                    }

                    if (!string.IsNullOrEmpty(impersonatedEmailTo))
                    {
                        to = new MailAddress(impersonatedEmailTo);
                    }

                    // Send an email to the selected parties
                    try
                    {
                        // The same Attachment streams are reused for every recipient, so each send
                        // must start from position 0.
                        RewindAttachments(attachments);
                        FENRIZA.AppServices.Email.Send.CaseEmail(smtpConfig.Host, smtpConfig.Port, smtpConfig.User, smtpConfig.Password, smtpConfig.Domain, from, to, replyTo, email.EmailSubject,
                            sb.ToString().Replace(Environment.NewLine, "<br />"), attachments, smtpConfig.UseTLS);
                    }
                    catch (SmtpFailedRecipientException ex)
                    {
                        // Only recipient failures are collected: addresses are joined with ', '
                        // and the latest exception text is kept for the rethrow below, while
                        // sending moves on to the next recipient.
                        if (badAddresses.Length > 0)
                        {
                            badAddresses += ", ";
                        }
                        badAddresses += to.ToString();
                        badAddressesExceptionMessage = ex.ToString();
                    }
                }

                //manual addresses
                foreach (string address in emailAddresses.Distinct().Where(x => !string.IsNullOrEmpty(x)
                    && !caseEmailParties.Any(y => string.Compare(y.EmailAddress.Trim(), x.Trim(), StringComparison.OrdinalIgnoreCase) == 0)))
                {
                    // Manual addresses are those from To and CC that match no party address,
                    // compared trimmed and ignoring case; Distinct itself is case-sensitive, so
                    // 'A' and 'a' both get mail. Their service records use PartyID -1 and carry no
                    // CaseEmailID, and no receipt-confirmation link is added for them when
                    // attaching.
                    StringBuilder sb = new StringBuilder();

                    sb.Append("<div>" + email.EmailBody + "</div><br /><br />");
                    MailAddress to = new MailAddress(address);

                    foreach (CaseEmailDocument caseDoc in caseEmailDocs)
                    {
                        CaseDocumentService docService = new CaseDocumentService
                        {
                            CaseEmailDocumentID = caseDoc.CaseEmailDocumentID,
                            PartyID = -1,
                            ServiceEmailSentDate = DateTime.Now,
                            ToEmail = address
                        };

                        _caseDocketRep.Execute(x => x.InsertCaseDocumentService(docService));

                        if (!attachDocs)
                        {
                            string targetUrl = string.Format(downloadDocLink, HttpUtility.UrlEncode(Encryption.Encrypt(docService.CaseDocumentServiceID.ToString())),
                                HttpUtility.UrlEncode(Encryption.Encrypt(email.CaseId.ToString())));
                            sb.Append(string.Format("<a href='{0}'>{1}</a><br/>", HttpUtility.HtmlAttributeEncode(targetUrl), HttpUtility.HtmlEncode(caseDoc.DocumentName)));
                        }
                    }

                    if (!string.IsNullOrEmpty(impersonatedEmailTo))
                    {
                        to = new MailAddress(impersonatedEmailTo);
                    }

                    try
                    {
                        RewindAttachments(attachments);
                        FENRIZA.AppServices.Email.Send.CaseEmail(smtpConfig.Host, smtpConfig.Port, smtpConfig.User, smtpConfig.Password, smtpConfig.Domain, from, to, replyTo, email.EmailSubject,
                            sb.ToString().Replace(Environment.NewLine, "<br />"), attachments, smtpConfig.UseTLS);
                    }
                    catch (SmtpFailedRecipientException ex)
                    {
                        if (badAddresses.Length > 0)
                        {
                            badAddresses += ", ";
                        }
                        badAddresses += to.ToString();
                        badAddressesExceptionMessage = ex.ToString();
                    }
                }

                // Rethrowing sends recipient failures to the catch below. The text passed in is
                // the original exception's ToString, which starts with its type name, so the
                // Contains test there picks the address-specific message.
                if (badAddresses.Length > 0)
                {
                    throw new SmtpFailedRecipientException(badAddressesExceptionMessage);
                }

                log.ActionResult = "SUCCESS";
                log.Result = "Email successfully sent";

                UpdateLogEntry(log, false);

                return true;
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);

                string message = string.Empty;
                if (e.Message.Contains("SmtpFailedRecipientException") && badAddresses.Length > 0)
                {
                    message = "An error occured while processing the email for " + badAddresses.ToString() + ". Please double check the email address";
                }
                else
                {
                    // Every other failure, such as a malformed address or a storage error, gets
                    // this generic text; rows inserted before the failure stay in place.
                    message = "An error occurred while processing your request.\n Please try again later.\n\nIf the problem persists please contact technical support.";
                }

                errorMsg = message;
                return false;
            }
        }

        /// <summary>
        /// Resolves the number to an id, and a non-positive id returns null. The tab used is fixed:
        /// Overview for a full load and Parties for a light one.
        /// </summary>
        public Benchmark.Core.CourtCase LoadCase(string casenumber, string tabSelected = null, bool bLightLoad = false)
        {
            int caseId = GetCaseId(casenumber);
            Benchmark.Core.CourtCase st_case = null;
            if (caseId > 0 && !bLightLoad)
            {
                st_case = LoadCase(caseId, CaseDetailsTab.Overview);
            }
            else if (caseId > 0 & bLightLoad)
            {
                st_case = LoadCaseLight(caseId, CaseDetailsTab.Parties);
            }
            return st_case;
        }

        /// <summary>
        /// Raw repository load with no presentation, related collections, permission filtering or
        /// logging.
        /// </summary>
        public Benchmark.Core.CourtCase LoadCaseL(int caseId)
        {
            return _repository.Execute(x => x.GetCase(caseId, User.PartyId));
        }

        /// <summary>
        /// Minimal load: the case, its presentation, and parties only for the Parties or Overview
        /// tab, so the default Details tab loads no parties. Errors yield a placeholder case whose
        /// CaseStyle carries the message.
        /// </summary>
        private Benchmark.Core.CourtCase LoadCaseLight(int caseId, CaseDetailsTab tabSelected = CaseDetailsTab.Details)
        {
            LogEntry log = CreateLogEntry("VIEW CASE LIGHT");

            log.AddParam("CaseId", caseId);

            WriteLogEntry(log, false);
            Benchmark.Core.CourtCase st_case = null;
            try
            {
                // Presentations are fetched once and cached in the field for later loads on this
                // instance.
                if (_presentations == null)
                {
                    _presentations = _courtTypeRep.Execute(x => x.GetPresentations());
                }

                st_case = _repository.Execute(x => x.GetCase(caseId, User.PartyId));

                st_case.Presentation = _presentations.GetPresentation(st_case.CourtTypeID, st_case.CaseTypeID);

                if (tabSelected == CaseDetailsTab.Parties || tabSelected == CaseDetailsTab.Overview)
                {
                    st_case.CaseParties = _repository.Execute(x => x.GetCaseParties(caseId));
                }

                log.ActionResult = "SUCCESS";
                log.Result = st_case.ToJson();

                UpdateLogEntry(log, false);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
                st_case = new Benchmark.Core.CourtCase();
                st_case.CaseStyle = "Error Occured Retrieving Case -" + e.Message;
            }
            return st_case;
        }

        /// <summary>
        /// The repository fills CaseStyle through the ref parameter on a stub that carries only the
        /// id.
        /// </summary>
        public string GetCaseStyle(int caseId)
        {
            var courtCase = new Benchmark.Core.CourtCase { CaseId = caseId };
            _repository.Execute(x => x.GetCaseStyleAction(ref courtCase, false));
            return courtCase.CaseStyle;
        }

        public Dictionary<int, string> GetCaseStyles(IEnumerable<int> caseids)
        {
            return _repository.Execute(x => x.GetCaseStyles(caseids));
        }

        /// <summary>
        /// Builds the case for one details tab: the base case and its presentation always, then
        /// only the collections that the tab and the user's rights call for. Returns null for a
        /// non-positive id or when the loaded case has a CaseId of 0 or less. Any exception instead
        /// yields a placeholder case whose CaseStyle starts with 'Error Occured Retrieving Case -'.
        /// Overview loads dockets, the party block, notes, payment plans and history together.
        /// </summary>
        public Benchmark.Core.CourtCase LoadCase(int caseId, CaseDetailsTab tabSelected = CaseDetailsTab.Details)
        {
            LogEntry log = CreateLogEntry("VIEW CASE");

            log.AddParam("CaseId", caseId);

            WriteLogEntry(log, false);
            Benchmark.Core.CourtCase st_case = null;
            try
            {
                if (_presentations == null)
                {
                    _presentations = _courtTypeRep.Execute(x => x.GetPresentations());
                }

                if (caseId <= 0)
                {
                    return null;
                }

                _repository.Execute(x => x.GetCaseStyleAction(ref st_case, true));

                st_case = _repository.Execute(x => x.GetCase(caseId, User.PartyId));

                st_case.PartyInCase = InvolvedInCase(caseId);

                if (st_case.CaseId <= 0)
                {
                    return null;
                }

                st_case.Presentation = _presentations.GetPresentation(st_case.CourtTypeID, st_case.CaseTypeID);

                // Dockets load for the Dockets, Overview and Reopens tabs, through CaseDockets, so
                // the same permission filtering applies as on the docket list.
                if (tabSelected == CaseDetailsTab.Dockets || tabSelected == CaseDetailsTab.Overview || tabSelected == CaseDetailsTab.Reopens)
                {
                    st_case.CaseDockets = CaseDockets(caseId);
                }

                // The party block: events, transactions and text replacements load for these tabs
                // without further checks, fees for signed-in users or holders of WebViewCaseFees,
                // and the rest only where the presentation and the matching right allow.
                if (tabSelected == CaseDetailsTab.Parties || tabSelected == CaseDetailsTab.Overview || tabSelected == CaseDetailsTab.Reopens)
                {
                    st_case.CaseEvents = _repository.Execute(x => x.GetCaseEvents(caseId));

                    if (!User.IsAnonymous || User.CanAccess("WebViewCaseFees"))
                    {
                        st_case.CaseFees = _repository.Execute(x => x.GetCaseFees(caseId));
                    }

                    st_case.CaseTransactions = _repository.Execute(x => x.GetCaseTransactions(caseId));

                    if (st_case.Presentation.Charges)
                    {
                        st_case.CaseCharges = _repository.Execute(x => x.GetCaseCharges(caseId));
                    }

                    // GetParties runs before the History block below; for search-option cases it
                    // sets FirstDefendantId, which that block reads.
                    GetParties(caseId, st_case);

                    if (User.CanAccess("WebViewPartyDispositionDetail"))
                    {
                        st_case.CasePartyDispositions = _repository.Execute(x => x.GetCaseDispositions(caseId));
                    }

                    st_case.DeatilsSummaryTextReplacements = _repository.Execute(x => x.GetDetailsSummaryTextReplacements());
                    if (User.CanAccess("WebViewCaseCompliances"))
                    {
                        st_case.CaseCompliances = _repository.Execute(x => x.GetCaseCompliances(caseId));
                    }

                    if (User.CanAccess("WebViewCaseProcessActions"))
                    {
                        st_case.CaseProcessActions = _repository.Execute(x => x.GetCaseProcessActions(caseId, User.PartyId));
                    }

                    if (st_case.Presentation.Registry && User.CanAccess("WebViewCaseRegistry"))
                    {
                        st_case.CaseRegistries = GetCaseRegistries(caseId);
                    }

                    if (st_case.Presentation.Garnishment && User.CanAccess("WebViewCaseGarnishments"))
                    {
                        st_case.CaseGarnishments = GetCaseGarnishments(caseId);
                    }

                    if (User.CanAccess("WebCaseReopens"))
                    {
                        st_case.CaseReopens = GetCaseReopens(caseId);
                    }
                }

                // Notes need WebCaseNotesAccess and one of these four tabs; CaseNoteCount counts
                // only the notes the user may view.
                if (User.WebCaseNotesAccess && (tabSelected == CaseDetailsTab.Parties || tabSelected == CaseDetailsTab.Reopens || tabSelected == CaseDetailsTab.Notes || tabSelected == CaseDetailsTab.Overview))
                {
                    st_case.CaseNotes = ViewableCaseNotes(caseId);
                    st_case.CaseNoteCount = st_case.CaseNotes.Count;
                }

                if (tabSelected == CaseDetailsTab.Parties || tabSelected == CaseDetailsTab.PaymentPlans || tabSelected == CaseDetailsTab.Overview)
                {
                    // Plans load for users with WebCasePaymentPlansAccess, or on the Parties tab
                    // when the WebPaymentOnline setting is true. Example: a user without that
                    // right, on Parties with the setting 'True', gets plans; the same user on
                    // Overview does not. A non-boolean setting value makes Convert.ToBoolean
                    // throw, which ends in the error placeholder.
                    Setting payonlineSetting = _settingsService.GetSettingByKeyAndCategory("WebPaymentOnline", "Web.Payment");
                    if (User.CanAccess("WebCasePaymentPlansAccess") || (payonlineSetting != null && Convert.ToBoolean(payonlineSetting.SettingValue) && tabSelected == CaseDetailsTab.Parties))
                    {
                        st_case.PaymentPlans = _repository.Execute(x => x.GetPaymentPlans(caseId));
                        // Full plan details are fetched only when at least one plan allows
                        // payment; CheckWebPayment receives the setting as a bool, false when the
                        // setting is missing.
                        if (st_case.PaymentPlans.Where(x => x.AllowPayment).Count() > 0)
                        {
                            CheckWebPayment(st_case, payonlineSetting != null && Convert.ToBoolean(payonlineSetting.SettingValue));
                        }
                    }
                }

                // Each of the following tabs loads one dedicated collection and nothing more.
                if (tabSelected == CaseDetailsTab.Citations)
                {
                    st_case.Citations = _repository.Execute(x => x.GetCitations(caseId));
                }

                if (tabSelected == CaseDetailsTab.Evidence)
                {
                    SetCaseEvidence(caseId, st_case);
                }

                if (tabSelected == CaseDetailsTab.Redemptions)
                {
                    st_case.Redemptions = _repository.Execute(x => x.GetRedemptions(caseId));
                }

                if (tabSelected == CaseDetailsTab.Cures)
                {
                    st_case.Cures = _repository.Execute(x => x.GetCures(caseId));
                }

                if (tabSelected == CaseDetailsTab.Foreclosure)
                {
                    st_case.Foreclosure = _repository.Execute(x => x.GetForeclosure(caseId));
                }

                if (tabSelected == CaseDetailsTab.Bonds)
                {
                    st_case.Bonds = _repository.Execute(x => x.GetBonds(caseId));
                }

                if (tabSelected == CaseDetailsTab.Charges)
                {
                    st_case.Charges = _repository.Execute(x => x.GetCharges(caseId));
                }

                if (tabSelected == CaseDetailsTab.RequestFile)
                {
                    st_case.FileRequestHistory = _caseFileRequestService.GetCaseStorageItems(caseId);
                }

                if (tabSelected == CaseDetailsTab.History || tabSelected == CaseDetailsTab.Overview)
                {
                    // History is replaced by an empty CourtCaseHistorys when the first defendant's
                    // display name equals 'state of florida' ignoring case. Example: a defendant
                    // shown as 'STATE OF FLORIDA' yields no history. With no first defendant,
                    // isState stays false and history loads.
                    bool isState = st_case.FirstDefendantId > 0;
                    Core.Party tempParty = null;

                    if (isState)
                    {
                        tempParty = _partyRepository.Execute(x => x.GetParty(st_case.FirstDefendantId, false));
                        isState = !string.IsNullOrEmpty(tempParty.DisplayName) && string.Equals(tempParty.DisplayName, "state of florida", StringComparison.CurrentCultureIgnoreCase);
                    }
                    else if (st_case.Option != Options.Search)
                    {
                        isState = false;
                    }

                    //Let's not even worry about doing all this if the first defendant is the state!! 
                    st_case.CaseHistory = isState ? new CourtCaseHistorys() : CaseHistory(caseId);
                    // Related cases need WebRelatedCasesAccess and load on the same two tabs as
                    // history.
                    if (User.CanAccess("WebRelatedCasesAccess"))
                    {
                        st_case.RelatedCases = _repository.Execute(x => x.GetRelatedCases(caseId));
                    }
                }

                if (tabSelected == CaseDetailsTab.Probation)
                {
                    // Probation data comes from three sources: dosages and sanctions from the
                    // parent probation case, activities and tests from the first defendant, and
                    // PSIs and compliances from this case. The parent case number is null when the
                    // parent case load returns null.
                    st_case.ProbationInfo = new ProbationInformation();

                    st_case.ProbationInfo.Dosages = _repository.Execute(x => x.GetProbationDosages(st_case.ParentProbationCaseID));
                    st_case.ProbationInfo.Sanctions = _repository.Execute(x => x.GetProbationSanctions(st_case.ParentProbationCaseID));
                    st_case.ProbationInfo.Activities = _repository.Execute(x => x.GetPartyActivities(st_case.FirstDefendantId));
                    st_case.ProbationInfo.Tests = _repository.Execute(x => x.GetPartyTesting(st_case.FirstDefendantId));
                    st_case.ProbationInfo.PSIs = _repository.Execute(x => x.GetCasePSIs(st_case.CaseId));
                    st_case.ProbationInfo.Compliances = _repository.Execute(x => x.GetCaseCompliances(st_case.CaseId));
                    st_case.ProbationInfo.ParentProbationCaseID = st_case.ParentProbationCaseID;

                    Benchmark.Core.CourtCase parent = _repository.Execute(x => x.GetCase(st_case.ParentProbationCaseID, User.PartyId));

                    st_case.ProbationInfo.ParentProbationCaseNumber = parent?.CaseNumber;
                }

                // Attorney of record here means a primary party type of ATT plus involvement in
                // the case, which differs from CanAccessCase, where the WebCasePartyAccess right
                // is used instead.
                st_case.AttorneyOfRecord = string.Equals(User.PrimaryPartyType, "ATT", StringComparison.CurrentCultureIgnoreCase) && InvolvedInCase(st_case.CaseId);

                log.ActionResult = "SUCCESS";

                UpdateLogEntry(log, false);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
                st_case = new Benchmark.Core.CourtCase();
                st_case.CaseStyle = "Error Occured Retrieving Case -" + e.Message;
            }
            return st_case;
        }

        /// <summary>
        /// The repository returns one row per evidence document. Rows are grouped by EvidenceID,
        /// the first row of each group stands for the item, and every row in the group becomes one
        /// EvidenceDocument. Extensions lose a 'MEDIA.' prefix and are upper-cased: 'MEDIA.jpg'
        /// becomes 'JPG', 'pdf' becomes 'PDF', and null stays null.
        /// </summary>
        private void SetCaseEvidence(int caseId, Benchmark.Core.CourtCase courtCase)
        {
            courtCase.Evidence = new CourtCaseEvidences(_repository.Execute(x => x.GetCaseEvidences(caseId)).GroupBy(x => x.EvidenceID).Select(x =>
            {
                var evi = x.First();
                evi.Documents = new List<EvidenceDocument>(x.Select(y => new EvidenceDocument
                {
                    DocumentID = y.DocumentID,
                    DocumentExtension = y.DocumentExtension?.Replace("MEDIA.", "").ToUpper(),
                    PageSequence = y.PageSequence
                }));
                return evi;
            }));
        }

        /// <summary>
        /// Does nothing when the presentation hides parties. Otherwise every party is stamped with
        /// the case number, and for search-option cases the first defendant in list order becomes
        /// FirstDefendantParty. With no defendant, FirstDefendantId is 0 and ShowMugShot is false,
        /// because the null count compares false.
        /// </summary>
        private void GetParties(int caseId, Benchmark.Core.CourtCase courtCase)
        {
            if (courtCase.Presentation.Parties)
            {
                courtCase.CaseParties = _repository.Execute(x => x.GetCaseParties(caseId));
                courtCase.CaseParties.ForEach(x => x.CaseNumber = courtCase.CaseNumber);

                if (courtCase.Option == Options.Search)
                {
                    courtCase.FirstDefendantParty = courtCase.CaseParties.FirstOrDefault(x => x.Defendant);
                    courtCase.FirstDefendantId = courtCase.FirstDefendantParty?.PartyId ?? 0;
                    courtCase.ShowMugShot = courtCase.FirstDefendantParty?.Party.MugshotIds.Count > 0;
                }
            }
        }

        /// <summary>
        /// Acts only when online payment is enabled. Paying by plan needs the case not to be
        /// ExcludeBCCS and at least one plan with RemainingAmount above zero; example: plans with
        /// 0.00 and 15.00 remaining set PayWithPaymentPlan true. Each plan that allows payment is
        /// then replaced in place by a full reload with its cases, while the other plans keep their
        /// summary form.
        /// </summary>
        private void CheckWebPayment(Benchmark.Core.CourtCase courtCase, bool payOnlineSetting)
        {
            if (payOnlineSetting)
            {
                courtCase.PayWithPaymentPlan = !courtCase.ExcludeBCCS && courtCase.PaymentPlans != null && courtCase.PaymentPlans.Count > 0 &&
                                               courtCase.PaymentPlans.Where(x => x.RemainingAmount > 0.00M).Count() > 0;

                if (courtCase.PayWithPaymentPlan)
                {
                    for (int i = 0; i < courtCase.PaymentPlans.Count(); i++)
                    {
                        if (courtCase.PaymentPlans[i].AllowPayment)
                        {
                            courtCase.PaymentPlans[i] = _repository.Execute(x => x.GetPaymentPlan(courtCase.PaymentPlans[i].PaymentPlanId));
                            courtCase.PaymentPlans[i].PaymentPlanCases = _repository.Execute(x => x.GetPaymentPlanCases(courtCase.PaymentPlans[i].PaymentPlanId));
                        }
                    }
                }
            }
        }

        public DetailsSummaryTextReplacement GetCasePartyDispositionHeaderNames()
        {
            return _repository.Execute(x => x.GetDetailsSummaryTextReplacements());
        }

        /// <summary>
        /// Ids of 0 or less return an empty object without a query.
        /// </summary>
        public CaseComplianceRequiredAmounts GetCaseComplianceRequiredAmounts(int id)
        {
            CaseComplianceRequiredAmounts retVal = null;
            if (id <= 0)
            {
                retVal = new CaseComplianceRequiredAmounts();
            }
            else
            {
                retVal = _repository.Execute(x => x.GetCaseComplianceRequiredAmounts(id));
            }
            return retVal;
        }

        /// <summary>
        /// Lighter overload that loads the case plus one collection chosen by section, with no
        /// presentation and no tab rules; only the Dockets section applies permission filtering,
        /// through CaseDockets. Non-positive ids return null without logging, and errors return the
        /// usual placeholder case. History loads only when the case has a first defendant.
        /// </summary>
        public Benchmark.Core.CourtCase LoadCase(int caseId, CourtCase.Section section)
        {
            Benchmark.Core.CourtCase courtCase = null;

            if (caseId > 0)
            {
                LogEntry log = CreateLogEntry("VIEW CASE");
                log.AddParam("CaseId", caseId);

                WriteLogEntry(log, false);

                try
                {
                    courtCase = _repository.Execute(x => x.GetCase(caseId, User.PartyId));

                    switch (section)
                    {
                        case CourtCase.Section.Parties:
                            courtCase.CaseParties = _repository.Execute(x => x.GetCaseParties(caseId));
                            break;
                        case CourtCase.Section.Charges:
                            courtCase.CaseCharges = _repository.Execute(x => x.GetCaseCharges(caseId));
                            break;
                        case CourtCase.Section.Dockets:
                            courtCase.CaseDockets = CaseDockets(caseId);
                            break;
                        case CourtCase.Section.History:
                            if (courtCase.FirstDefendantId > 0) { courtCase.CaseHistory = CaseHistory(caseId); }
                            break;
                        case CourtCase.Section.Fees:
                            courtCase.CaseFees = CaseFees(caseId);
                            break;
                        case CourtCase.Section.Events:
                            courtCase.CaseEvents = CaseEvents(caseId);
                            break;
                    }

                    courtCase.AttorneyOfRecord = string.Equals(User.PrimaryPartyType, "ATT", StringComparison.CurrentCultureIgnoreCase) && InvolvedInCase(courtCase.CaseId);

                    log.ActionResult = "SUCCESS";
                    log.Result = courtCase.ToJson();

                    UpdateLogEntry(log, false);
                }
                catch (Exception e)
                {
                    log.ActionResult = "ERROR";
                    log.ErrorInfo = e.ToString();
                    UpdateLogEntry(log, false);
                    courtCase = new Benchmark.Core.CourtCase();
                    courtCase.CaseStyle = "Error Occured Retrieving Case -" + e.Message;
                }
            }

            return courtCase;
        }

        /// <summary>
        /// Errors are logged and an empty CourtCaseCharge is returned instead of null.
        /// </summary>
        public CourtCaseCharge LoadCaseCharge(int caseChargeId)
        {
            LogEntry log = CreateLogEntry("VIEW CASE CHARGE");

            log.AddParam("CaseChargeId", caseChargeId);

            WriteLogEntry(log, false);

            CourtCaseCharge charge = null;
            try
            {
                charge = _repository.Execute(x => x.GetCaseChargeByID(caseChargeId));

                log.ActionResult = "SUCCESS";
                log.Result = charge.ToJson();

                UpdateLogEntry(log, false);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
                charge = new CourtCaseCharge();
            }

            return charge;
        }

        /// <summary>
        /// Returns null when the number does not resolve to a positive id.
        /// </summary>
        public Benchmark.Core.CourtCase LoadCaseThumbnail(string casenumber)
        {
            int caseId = GetCaseId(casenumber);
            Benchmark.Core.CourtCase st_case = null;
            if (caseId > 0)
            {
                st_case = LoadCaseThumbnail(caseId);
            }

            return st_case;
        }

        /// <summary>
        /// Loads only the case and its presentation; charges are added when requested and the
        /// presentation exists and enables them. Errors give the placeholder case.
        /// </summary>
        public Benchmark.Core.CourtCase LoadCaseThumbnail(int caseId, bool loadCharges = false)
        {
            LogEntry log = CreateLogEntry("VIEW CASE THUMBNAIL");

            log.AddParam("CaseId", caseId);

            WriteLogEntry(log, false);
            Benchmark.Core.CourtCase st_case = null;
            try
            {
                if (_presentations == null)
                {
                    _presentations = _courtTypeRep.Execute(x => x.GetPresentations());
                }

                st_case = _repository.Execute(x => x.GetCase(caseId, User.PartyId));

                st_case.Presentation = _presentations.GetPresentation(st_case.CourtTypeID, st_case.CaseTypeID);

                if (loadCharges && st_case.Presentation != null && st_case.Presentation.Charges)
                {
                    st_case.CaseCharges = _repository.Execute(x => x.GetCaseCharges(caseId));
                }

                log.ActionResult = "SUCCESS";

                UpdateLogEntry(log, false);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
                st_case = new Benchmark.Core.CourtCase();
                st_case.CaseStyle = "Error Occured Retrieving Case -" + e.Message;
            }
            return st_case;
        }

        public CourtCaseCitation Citation(int citationID)
        {
            return _repository.Execute(x => x.GetCitation(citationID));
        }

        public CourtCaseBond Bond(int bondID)
        {
            return _repository.Execute(x => x.GetBond(bondID));
        }

        public CourtCaseChargeInfo Charge(int chargeID)
        {
            return _repository.Execute(x => x.GetCharge(chargeID));
        }

        public CourtCasePaymentPlan PaymentPlan(int paymentPlanId)
        {
            return _repository.Execute(x => x.GetPaymentPlan(paymentPlanId));
        }

        public CourtCasePaymentPlanCaseFees PaymentPlanCaseFees(int paymentPlanId, int caseId)
        {
            return _repository.Execute(x => x.GetPaymentPlanCaseFees(paymentPlanId, caseId));
        }

        public CourtCasePaymentPlanCases PaymentPlanCases(int paymentPlanId)
        {
            return _repository.Execute(x => x.GetPaymentPlanCases(paymentPlanId));
        }

        /// <summary>
        /// PartyId is overwritten with the current user's party before saving, so the stored link
        /// is tied to that party whatever the caller sent. Errors return a new empty link.
        /// </summary>
        public PartyDocumentImportanceLink UpdatePartyDocumentImportanceLink(PartyDocumentImportanceLink link)
        {
            LogEntry log = CreateLogEntry("UPDATE PARTY DOCUMENT IMPORTANCE LINKS FOR DOCKET");
            WriteLogEntry(log, false);
            PartyDocumentImportanceLink partyDocumentImportanceLink = null;

            try
            {
                link.PartyId = User.PartyId;
                partyDocumentImportanceLink = _repository.Execute(x => x.UpdatePartyDocumentImportanceLink(link, User.PartyId));

                log.ActionResult = "SUCCESS";
                log.Result = "PartyDocumentImportanceLinkID = " + partyDocumentImportanceLink.PartyDocumentImportanceLinkId.ToString();

                UpdateLogEntry(log, false);

            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                UpdateLogEntry(log, false);
                partyDocumentImportanceLink = new PartyDocumentImportanceLink();
            }

            return partyDocumentImportanceLink;

        }

        /// <summary>
        /// Starts from CaseNotes, which sets LoggedInUserCanView, keeps only the notes the user may
        /// view and loads each kept note's documents. An exception part way through returns the
        /// notes gathered so far, possibly none.
        /// </summary>
        public CourtCaseNotes ViewableCaseNotes(int caseId)
        {
            LogEntry log = new LogEntry();
            log.Action = "LOAD VIEWABLE CASE NOTES";
            log.AddParam("CaseID", caseId);
            WriteLogEntry(log, false);

            CourtCaseNotes viewableCaseNotes = new CourtCaseNotes();

            try
            {
                CourtCaseNotes notes = CaseNotes(caseId);

                foreach (CourtCaseNote note in notes)
                {
                    if (note.LoggedInUserCanView)
                    {
                        note.Documents = _repository.Execute(x => x.GetCaseNoteDocuments(note.CaseNoteId));
                        viewableCaseNotes.Add(note);
                    }
                }

                log.ActionResult = "SUCCESS";
                log.Result = viewableCaseNotes.Count.ToString() + " Viewable Case Notes Found";

            }
            catch (Exception ex)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = ex.ToString();

            }
            finally
            {
                UpdateLogEntry(log, false);
            }

            return viewableCaseNotes;
        }

        /// <summary>
        /// Secured cases are never viewable. Otherwise any single grant is enough and no later
        /// check revokes it: an address accepted by IPList.CheckNumber, the always-view right, the
        /// self-images right for this court and case type, or, for court-appointed-only users,
        /// appearing on the case as party type ATT with subtype CA, both compared ignoring case.
        /// CaseParties must be loaded when that last branch is reached.
        /// </summary>
        public bool WebCanViewImages(string ipAddress, Benchmark.Core.CourtCase courtCase)
        {
            bool canViewImages = false;
            if (courtCase.isSecured)
            {
                return false;
            }

            string bypassCases = string.Empty;
            bypassCases = _settingsService.AsString("WebPublicIPs");
            
            using (FENRIZA.Shared.IPList ipList = new FENRIZA.Shared.IPList())
            {
                if (ipList.CheckNumber(ipAddress))
                {
                    canViewImages = true;
                }
            }

            if (User.WebViewImagesAlways)
            {
                canViewImages = true;
            }
            else if (User.WebViewSelfImagesOnly(courtCase.CourtTypeCode, courtCase.CaseTypeCode))
            {
                canViewImages = true;
            }
            else if (User.WebViewCourtAppointedOnly)
            {
                foreach (CourtCaseParty party in courtCase.CaseParties)
                {
                    if (party.PartyId == User.PartyId && string.Compare(party.CasePartyType, "ATT", true) == 0 && string.Compare(party.CasePartySubType, "CA", true) == 0)
                    {
                        canViewImages = true;
                        break;
                    }
                }
            }

            return canViewImages;
        }

        /// <summary>
        /// Checks whether the current user's party is on the case; access checks, docket loading
        /// and case loads all call it, and each call is a separate repository query.
        /// </summary>
        internal bool InvolvedInCase(int caseId)
        {
            return _repository.Execute(x => x.InvolvedInCase(caseId, User.PartyId));
        }

        /// <summary>
        /// Sending reads attachment streams to the end; resetting the seekable ones lets the same
        /// Attachment list go out to the next recipient. Non-seekable streams are left where they
        /// are.
        /// </summary>
        private static void RewindAttachments(List<Attachment> attachments)
        {
            foreach (Attachment attachment in attachments)
            {
                if (attachment.ContentStream.CanSeek)
                {
                    attachment.ContentStream.Position = 0;
                }
            }
        }

        /// <summary>
        /// Sets the docket's color from its ARGB highlight for signed-in users, storing the six RGB
        /// hex digits without a leading '#', unlike GetBackGroundColor.
        /// </summary>
        void SetBackGroundColor(CourtCaseDocket cd)
        {
            if (!User.IsAnonymous && cd.HighlightArgb != 0)
            {
                // ToString("X8") gives AARRGGBB and Substring(2, 6) drops the alpha byte. Example:
                // 0xFF336699, the int -13408615, gives 'FF336699' and then '336699'.
                cd.BackgroundColor = cd.HighlightArgb.ToString("X8").Substring(2, 6);
            }

            if (!User.IsAnonymous && cd.Highlight && cd.BackgroundColor == "#FFFFFF" | cd.BackgroundColor == "#")
            {
                cd.BackgroundColor = "ffff00";
            }
        }

        /// <summary>
        /// Static form for callers without a docket: it returns '#RRGGBB', white for anonymous
        /// users or when no color is set, and '#ffff00' for highlighted rows that would otherwise
        /// be white. Example: highlightArgb -1 is 0xFFFFFFFF, which gives '#FFFFFF', and a
        /// highlighted row turns that into '#ffff00'.
        /// </summary>
        public static string GetBackGroundColor(bool highlight, int highlightArgb, bool isAnonymous)
        {
            string retval = "#FFFFFF";

            if (!isAnonymous && highlightArgb != 0)
            {
                retval = "#" + highlightArgb.ToString("X8").Substring(2, 6);
            }

            if (!isAnonymous & highlight)
            {
                if (retval == "#FFFFFF" || retval == "#")
                {
                    retval = "#ffff00";
                }
            }

            return retval;
        }

        /// <summary>
        /// Finds the docket made for a receipt: the receipt number maps to its newest transaction
        /// id, and the last docket on the case whose source is that tbltransaction row, table name
        /// compared ignoring case, is reloaded through GetCaseDocket. DocketReceiptReport sets
        /// exactly this source on receipt dockets. Returns null when none match.
        /// </summary>
        public CourtCaseDocket GetCaseDocketForReceiptNumber(int receiptNumber, int caseId)
        {
            CourtCaseDocket courtCaseDocket = null;

            using (cGlobal g = new cGlobal())
            {
                g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, false);
                g.Load(Connection.SettingsGroup, false);
                int transId = cTransaction.GetNewestTransactionIDFromReceiptNumber(receiptNumber);

                using (cCase c = new cCase(g.Database, g))
                {

                    c.Load(caseId);
                    cCaseDocket cd = c.CaseDockets.Where(x => x.SourceTableID == transId && string.Compare(x.SourceTableName, "tbltransaction", true) == 0).LastOrDefault();
                    if (cd != null)
                    {
                        courtCaseDocket = GetCaseDocket(cd.CaseDocketID);
                    }
                }
            }

            return courtCaseDocket;
        }

        /// <summary>
        /// Starts a hosted payment instead of charging directly. It checks that the payment type is
        /// tied to a provider of type pioneerpayments, then creates a pending payment and returns
        /// its web URL and reference number. A missing type or provider id returns an empty model
        /// with no error text; a wrong provider type or an unsuccessful response fill ErrorInfo,
        /// and a null response leaves the model empty.
        /// </summary>
        public PioneerPaymentReturnModel PrepTransactionItemsForHCSPayment(User cashier, int caseId, decimal amountToPay, int paymentTypeId, string lastName, string firstName, string address1, string address2, string city, string state, string zip, bool electSchool, ConnectionInfo coninfo, IUser user, IEnumerable<IReport> rept, IEnumerable<ISettings> sett, int paymentPlanId, bool webOnlinePayment = false)
        {
            PioneerPaymentReturnModel retVal = new PioneerPaymentReturnModel();

            // The global is bound to the cashier's party, loads that user's info and the
            // connection's settings group, and is then assigned to the static
            // CourtDataLayer.GlobalsShared.
            using (cGlobal g = new cGlobal())
            {
                g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, false, cashier.PartyId);
                g.DataLayer.Security.GetUserInfo(cashier.PartyId, true);
                g.SettingsGroup = Connection.SettingsGroup;
                g.Load(Connection.SettingsGroup, false);
                CourtDataLayer.GlobalsShared = g;


                string casenumber = string.Empty;

                // Only the case number is taken from the loaded case; it becomes both CaseNumber
                // and PaymentDetail on the request.
                using (cCase c = new cCase(g.Database, g))
                {
                    c.Load(caseId);
                    casenumber = c.CaseNumber;
                }

                var paymentType = g.PaymentTypes.GetByID(paymentTypeId);

                if (paymentType == null || paymentType.PaymentProviderID <= 0)
                {
                    return retVal;
                }

                cPaymentProvider provider = g.PaymentProviders.GetByID(paymentType.PaymentProviderID);

                // A null provider or any other provider type takes the error path, because the
                // null-conditional gives null, which never equals 'pioneerpayments'.
                if (!string.Equals(provider?.ProviderType, "pioneerpayments", StringComparison.CurrentCultureIgnoreCase))
                {
                    LogEntry logPpErr = CreateLogEntry("PrepTransactionItemsForHCSPayment");
                    logPpErr.ActionResult = "ERROR";
                    logPpErr.ErrorInfo = "Invalid configuration for PioneerPayments payment processing.";
                    WriteLogEntry(logPpErr, false);

                    retVal.ErrorInfo = "Invalid configuration for PioneerPayments payment processing.";
                    return retVal;
                }

                // The filing fee is fixed at zero, so the amount sent equals amountToPay; for
                // 125.50 the request carries PaymentAmount 125.50 and FilingFeeAmount 0.
                string? fileFeeDescription = null;
                string? fileFeeDetail = null;
                decimal fileFeeAmount = 0;

                decimal totalAmount = amountToPay + fileFeeAmount;

                CreatePendingPaymentRequest request = new CreatePendingPaymentRequest
                {
                    CaseID = caseId,
                    CaseNumber = casenumber,
                    PaymentDescription = "Case Number",
                    PaymentDetail = casenumber,
                    PaymentPlanID = paymentPlanId,
                    PaymentDate = DateTime.Now,
                    PaymentAmount = totalAmount,
                    PayerFirstName = firstName,
                    PayerLastName = lastName,
                    PayerAddress1 = address1,
                    PayerAddress2 = address2,
                    PayerCity = city,
                    PayerState = state,
                    PayerZip = zip,
                    FilingFeeAmount = fileFeeAmount,
                    FilingFeeDescription = fileFeeDescription,
                    FilingFeeDetail = fileFeeDetail,
                    CashierPartyID = cashier.PartyId,
                    PaymentTypeID = paymentTypeId
                };

                var provSettings = provider.CreateSettings();
                var ppProv = new PioneerPaymentsLib.PioneerPaymentsProvider(provSettings);
                var response = ppProv.CreatePendingPioneerPayment(request);

                // A null response leaves the model empty without logging; otherwise the outcome is
                // logged whichever way it went.
                if (response is not null)
                {
                    // Populate return response
                    if (!response.Success)
                    {
                        LogEntry logErr = CreateLogEntry("PrepTransactionItemsForHCSPayment");
                        logErr.ActionResult = "ERROR";
                        logErr.ErrorInfo = "Pending PioneerPayment creation unsuccessful - " + response.Message;
                        WriteLogEntry(logErr, false);

                        retVal.ErrorInfo = response.Message;
                    }
                    else
                    {
                        LogEntry log = CreateLogEntry("PrepTransactionItemsForHCSPayment");
                        log.ActionResult = "SUCCESS";
                        log.ErrorInfo = "Pending PioneerPayment created - RequestId: " + response.RequestId + ", ReferenceNumber: " + response.ReferenceNumber;
                        WriteLogEntry(log, false);

                        retVal.WebUrl = response.WebUrl;
                        retVal.ReferenceNumber = response.ReferenceNumber;
                    }
                }
            }

            return retVal;
        }

        /// <summary>
        /// Multi-case form of PrepTransactionItemsForHCSPayment: case ids, case numbers and amounts
        /// arrive as pipe-separated strings and are sent as parallel arrays next to one total, with
        /// CaseID 0 and an empty CaseNumber on the request. Validation and result handling match
        /// the single-case method.
        /// </summary>
        public PioneerPaymentReturnModel PrepTransactionItemsForHCSMultiplePayment(User cashier, string caseIds, string caseNumbers, string paymentAmounts, decimal totalAmountToPay, int paymentTypeId, bool electSchool, ConnectionInfo coninfo, IUser user, IEnumerable<IReport> rept, IEnumerable<ISettings> sett, int paymentPlanId, bool webOnlinePayment = false)
        {
            PioneerPaymentReturnModel retVal = new PioneerPaymentReturnModel();

            using (cGlobal g = new cGlobal())
            {
                g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, false, cashier.PartyId);
                g.DataLayer.Security.GetUserInfo(cashier.PartyId, true);
                g.SettingsGroup = Connection.SettingsGroup;
                g.Load(Connection.SettingsGroup, false);
                CourtDataLayer.GlobalsShared = g;

                var paymentType = g.PaymentTypes.GetByID(paymentTypeId);

                if (paymentType == null || paymentType.PaymentProviderID <= 0) {
                    return retVal;
                }

                cPaymentProvider provider = g.PaymentProviders.GetByID(paymentType.PaymentProviderID);

                if (!string.Equals(provider?.ProviderType, "pioneerpayments", StringComparison.CurrentCultureIgnoreCase))
                {
                    LogEntry logPpErr = CreateLogEntry("PrepTransactionItemsForHCSMultiplePayment");
                    logPpErr.ActionResult = "ERROR";
                    logPpErr.ErrorInfo = "Invalid configuration for PioneerPayments payment processing.";
                    WriteLogEntry(logPpErr, false);

                    retVal.ErrorInfo = "Invalid configuration for PioneerPayments payment processing.";
                    return retVal;
                }

                string? fileFeeDescription = null;
                string? fileFeeDetail = null;
                decimal fileFeeAmount = 0;

                decimal totalAmount = totalAmountToPay + fileFeeAmount;

                // Each list is split on its own, so the arrays take their own lengths, and
                // unparsable entries become 0. Example: caseIds '101|x' and amounts '50.00|25.00'
                // give [101, 0] and [50.00, 25.00], parsed in the current culture; PaymentDetail
                // joins the case numbers with commas.
                string[] caseIdInfo = caseIds.Split('|').ToArray();
                string[] paymentAmountInfo = paymentAmounts.Split('|').ToArray();
                string[] caseNumberInfo = caseNumbers.Split('|').ToArray();

                int[] int_caseIds = new int[caseIdInfo.Count()];
                decimal[] decimal_amounts = new decimal[paymentAmountInfo.Count()];

                for (int i = 0; i < caseIdInfo.Count(); i++)
                {
                    int.TryParse(caseIdInfo[i], out int_caseIds[i]);
                }

                for (int i = 0; i < paymentAmountInfo.Count(); i++)
                {
                    decimal.TryParse(paymentAmountInfo[i], out decimal_amounts[i]);
                }

                CreatePendingPaymentRequest request = new CreatePendingPaymentRequest
                {
                    CaseID = 0,
                    CaseNumber = "",
                    PaymentDescription = "Multiple Cases",
                    PaymentDetail = string.Join(",", caseNumberInfo),
                    PaymentPlanID = paymentPlanId,
                    PaymentDate = DateTime.Now,
                    PaymentAmount = totalAmount,
                    FilingFeeAmount = fileFeeAmount,
                    FilingFeeDescription = fileFeeDescription,
                    FilingFeeDetail = fileFeeDetail,
                    CashierPartyID = cashier.PartyId,
                    PaymentTypeID = paymentTypeId,
                    CaseIds = int_caseIds,
                    CaseNumbers = caseNumberInfo,
                    PaymentAmounts = decimal_amounts
                };

                var provSettings = provider.CreateSettings();
                var ppProv = new PioneerPaymentsLib.PioneerPaymentsProvider(provSettings);
                var response = ppProv.CreatePendingPioneerMultiplePayment(request);

                if (response is not null)
                {
                    // Populate return response
                    if (!response.Success)
                    {
                        LogEntry logErr = CreateLogEntry("PrepTransactionItemsForHCSMultiplePayment");
                        logErr.ActionResult = "ERROR";
                        logErr.ErrorInfo = "Pending PioneerPayment creation unsuccessful - " + response.Message;
                        WriteLogEntry(logErr, false);

                        retVal.ErrorInfo = response.Message;
                    }
                    else
                    {
                        LogEntry log = CreateLogEntry("PrepTransactionItemsForHCSMultiplePayment");
                        log.ActionResult = "SUCCESS";
                        log.ErrorInfo = "Pending PioneerPayment created - RequestId: " + response.RequestId + ", ReferenceNumber: " + response.ReferenceNumber;
                        WriteLogEntry(log, false);

                        retVal.WebUrl = response.WebUrl;
                        retVal.ReferenceNumber = response.ReferenceNumber;
                    }
                }
            }

            return retVal;
        }

        /// <summary>
        /// Charges and posts a payment on a case. Order: check the cashier, build a cashier-bound
        /// cGlobal, gather cases in a cMasterFinancial, optionally elect driving school, build the
        /// payment and transaction, add plan cases, apply, process cards with the transaction
        /// marked PENDINGTRANS, post, auto-dispose, save, attach the transaction to plans, then
        /// docket receipts. Card failures save the transaction, undo a driving school election and
        /// return FailureText; ReceiptNumber is set only after a successful post.
        /// </summary>
        public PaymentReturnModel ApplyPaymentToCase(User cashier, int caseId, decimal amountToPay, int paymentTypeId, string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth, string expireYear, string ccvNum, string routing, string account, string reference, string checkName, bool electSchool, ConnectionInfo coninfo, IUser user, IEnumerable<IReport> rept, IEnumerable<ISettings> sett, int paymentPlanId, bool webOnlinePayment = false)
        {
            PaymentReturnModel retVal = new PaymentReturnModel();

            // The cashier needs the WebCashier right or its WebOnlinePayment flag; otherwise the
            // WebCashier identity fields are blanked and 'invalid user' is returned before any
            // data work.
            if (!_userRep.Execute(x => x.CanAccess(cashier.PartyId, "WebCashier")) && !cashier.WebOnlinePayment)
            {
                WebCashier.PartyId = 0;
                WebCashier.PrimaryPartyType = "";
                WebCashier.DisplayName = "";
                retVal.FailureText = "invalid user";
                return retVal;
            }

            using (cGlobal g = new cGlobal())
            {
                g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, false, cashier.PartyId);
                g.DataLayer.Security.GetUserInfo(cashier.PartyId, true);
                g.SettingsGroup = Connection.SettingsGroup;
                g.Load(Connection.SettingsGroup, false);
                CourtDataLayer.GlobalsShared = g;
                cMasterFinancial mf = new cMasterFinancial(g);
                // A placeholder case with id -1 is added first; its TotalAmountOutstanding later
                // decides auto-disposal for online payments.
                cCase USNewCase = new cCase(g.Database, g);
                USNewCase.CaseID = -1;
                mf.AddCase(USNewCase);

                cCase c = new cCase(g.Database, g);
                c.Load(caseId);

                try
                {
                    // Electing driving school adds the affidavit fee and saves the case before the
                    // payment is built. Errors here are only logged and the payment continues.
                    if (electSchool)
                    {
                        bool bCanDedesignate = false;
                        c.AddAffidavitFee(ref bCanDedesignate);
                        c.ElectDrivingSchool(false);
                        c.Save(g.Database.GetCurrentDateTime());
                    }
                }
                catch (Exception x)
                {
                    LogEntry log = CreateLogEntry("ApplyPaymentToCase");
                    log.ActionResult = "ERROR";
                    log.ErrorInfo = x.ToString();

                    WriteLogEntry(log, false);
                }

                // The target case joins the master financial after any election has been saved.
                mf.AddCase(c);
                cTransaction t = null;
                cPayment p = null;
                cPaymentType pt = g.PaymentTypes.GetByID(paymentTypeId);

                if (pt != null)
                {
                    cTransactionPayment tp = new cTransactionPayment(g.Database, g);
                    tp.ReferenceNumber = "";
                    tp.PaymentTypeID = pt.PaymentTypeID;
                    tp.PaymentAmount = amountToPay;

                    p = new cPayment(tp, false);
                    p.PaymentInfo = CreatePaymentInfo(pt, amountToPay, ccNum, lastName, firstName, address1, address2, city, state, zip, expireMonth, expireYear, ccvNum, routing, account, reference, checkName);

                    // The payer name is 'Last, First', or just the last name when firstName is
                    // blank. Example: 'L' and 'F' give 'L, F'; 'L' and '  ' give 'L'. Address
                    // parts are trimmed, so none may be null.
                    t = new cTransaction(g.Database, g, string.Format("{0}{1}", lastName, firstName.Trim().Length > 0 ? ", " + firstName : ""), address1.Trim(), address2.Trim(), city.Trim(), state.Trim(), zip.Trim(), this.User.PartyId, false);
                    t.PaymentLocation = this.Settings.GetSetting("WebCasePaymentLocation")?.SettingValue;

                    // For plan payments, every other case on the plan with a positive id that is
                    // not already present is opened and added, making it available to
                    // ApplyPayments.
                    if (paymentPlanId > 0)
                    {
                        t.PaymentPlanID = paymentPlanId;
                        t.SetPaymentPlan(c.PaymentPlans.GetByPaymentPlanID(paymentPlanId));
                        mf.PaymentPlan = t.PaymentPlan;
                        if (t.PaymentPlan.PaymentPlanCases != null) { 
                            foreach (cPaymentPlanCase caseNum in t.PaymentPlan.PaymentPlanCases)
                            {
                                if (caseNum.CaseID > 0 && !mf.ContainsKey(caseNum.CaseID)) {
                                    cCase newCase = g.OpenGlobalCase(caseNum.CaseID);
                                    mf.AddCase(newCase);
                                }
                            }
                        }
                    }

                    mf.AddPayment(ref p, g);

                    mf.ApplyPayments(g);

                    // The transaction is marked PENDINGTRANS only while cards are processed. Each
                    // failure path below saves it in that state and returns; the earlier status is
                    // restored only on success.
                    eTransactionStatus previousStatus = t.eStatus;
                    t.eStatus = eTransactionStatus.PENDINGTRANS;
                    try
                    {
                        StringBuilder cardMessages = t.ProcessCreditCardPayments(mf, true);
                        // Card failures are detected by the text 'Error Processing Charge' in the
                        // returned messages, not by an exception.
                        if (cardMessages.ToString().Contains("Error Processing Charge"))
                        {
                            t.Save();

                            if (electSchool)
                            {
                                c.UndoElectDrivingSchool();
                                c.Save(g.Database.GetCurrentDateTime());
                            }

                            retVal.FailureText = cardMessages.ToString();
                            return retVal;
                        }
                    }
                    catch (System.Net.WebException ex)
                    {
                        LogEntry log = CreateLogEntry("ApplyPaymentToCase");
                        log.ActionResult = "ERROR";
                        log.ErrorInfo = ex.ToString();

                        WriteLogEntry(log, false);

                        t.Save();

                        if (electSchool)
                        {
                            c.UndoElectDrivingSchool();
                            c.Save(g.Database.GetCurrentDateTime());
                        }

                        retVal.FailureText = ex.Message;
                        return retVal;
                    }
                    catch (Exception ex)
                    {
                        LogEntry log = CreateLogEntry("ApplyPaymentToCase");
                        log.ActionResult = "ERROR";
                        log.ErrorInfo = ex.ToString();

                        WriteLogEntry(log, false);

                        t.Save();

                        if (electSchool)
                        {
                            c.UndoElectDrivingSchool();
                            c.Save(g.Database.GetCurrentDateTime());
                        }

                        retVal.FailureText = ex.Message;
                        return retVal;
                    }
                    t.eStatus = previousStatus;

                    try
                    {
                        // A posting failure returns the full exception text as FailureText; the
                        // case is not saved and no receipt is docketed.
                        t.PostCMF(mf);
                    }
                    catch (Exception x)
                    {
                        LogEntry log = CreateLogEntry("ApplyPaymentToCase");
                        log.ActionResult = "ERROR";
                        log.ErrorInfo = x.ToString();

                        WriteLogEntry(log, false);
                        retVal.FailureText = x.ToString();
                        t.Dispose();
                        t = null;
                        return retVal;
                    }

                    try
                    {
                        // Auto-disposal runs for every payment that is not online, and for online
                        // ones only when the placeholder case's outstanding total is exactly 0.00.
                        // Failures are logged and do not stop the payment.
                        if (!webOnlinePayment || USNewCase.TotalAmountOutstanding == 0.00M) { 
                            c.AutoDisposeCase(true, true);
                        }
                    }
                    catch (Exception x)
                    {
                        LogEntry log = CreateLogEntry("ApplyPaymentToCase");
                        log.ActionResult = "ERROR";
                        log.ErrorInfo = x.ToString();
                        WriteLogEntry(log, false);
                    }

                    try
                    {
                        // The case is saved with the transaction's cashier date; failures are only
                        // logged.
                        c.Save(t.CashierDate);
                    }
                    catch (Exception x)
                    {
                        LogEntry log = CreateLogEntry("ApplyPaymentToCase");
                        log.ActionResult = "ERROR";
                        log.ErrorInfo = x.ToString();
                        WriteLogEntry(log, false);
                    }

                    retVal.ReceiptNumber = t.ReceiptNumber.ToString();

                    // For plan payments, each transaction case still open in the global gets this
                    // transaction added to the plan's list and is saved, unless the list already
                    // holds it.
                    if (t.PaymentPlanID > 0)
                    {
                        cTransactionCase transactionCase = null;
                        cCase openCase = null;
                        for (int i = 0; i < t.TransactionCases.Count(); i++)
                        {
                            transactionCase = t.TransactionCases.Items[i];
                            if (g.OpenCases.Contains(transactionCase.CaseID))
                            {
                                openCase = ((cGlobal.OpenCaseInfo)g.OpenCases[transactionCase.CaseID]).CaseObject;
                                if (openCase != null && !openCase.PaymentPlans.GetByPaymentPlanID(t.PaymentPlanID).Transactions.Contains(t))
                                {
                                    openCase.PaymentPlans.GetByPaymentPlanID(t.PaymentPlanID).Transactions.Add(t);
                                    openCase.Save();
                                }
                                openCase = null;
                            }
                            transactionCase = null;
                        }
                    }

                    // Receipts are docketed only when a 'receipt' query with a TransactionID field
                    // exists: the main case first, then each other case the transaction touched
                    // under a plan, each as its own FENRIZADocketAsync passed to
                    // DocketReceiptReport in turn.
                    cQuery receiptQuery = g.Queries.GetQueryByKey("receipt");
                    if (receiptQuery != null)
                    {
                        int queryFieldId = 0;
                        cQueryField transactionIdField = receiptQuery.QueryFields.FirstOrDefault(x => x.FieldName == "TransactionID");
                        if (transactionIdField != null)
                        {
                            queryFieldId = transactionIdField.QueryFieldID;
                        }

                        if (queryFieldId > 0)
                        {
                            FENRIZADocketAsync receiptDocket = new FENRIZADocketAsync(receiptQuery.QueryID, queryFieldId, caseId, cashier.PartyId, t.TransactionID, coninfo, user, rept, sett, webOnlinePayment);
                            DocketReceiptReport(receiptDocket);

                            if (paymentPlanId > 0)
                            {
                                List<int> otherCaseIds = t.TransactionCases.Where(x => x.CaseID > 0 && x.CaseID != caseId).Select(y => y.CaseID).ToList();
                                if (otherCaseIds.Count > 0)
                                {
                                    foreach (int otherCaseId in otherCaseIds)
                                    {
                                        FENRIZADocketAsync otherReceiptDocket = new FENRIZADocketAsync(receiptQuery.QueryID, queryFieldId, otherCaseId, cashier.PartyId, t.TransactionID, coninfo, user, rept, sett, webOnlinePayment);
                                        DocketReceiptReport(otherReceiptDocket);
                                    }
                                }
                            }
                        }
                    }
                }
                else
                {
                    retVal.FailureText = "Invalid Payment Type";
                    return retVal;
                }

                // Frees the financial objects and closes the cases opened through the global
                // before the global itself is disposed.
                if (mf != null) { mf.Dispose(); }
                if (t != null) { t.Dispose(); }

                g.CloseAllOpenCases();
            }

            return retVal;
        }

        /// <summary>
        /// Prefers a docket code in category web.payment whose default image is receipt, then any
        /// code named receipt, all compared in lower case; returns null when neither exists.
        /// </summary>
        internal static cDocketCode GetReceiptDocketCode(cGlobal g)
        {
            cDocketCode retVal = g.DocketCodes.Where(x => x.Category.ToLower() == "web.payment" && x.DefaultImage.ToLower() == "receipt").FirstOrDefault();
            if (retVal == null)
            {
                retVal = g.DocketCodes.Where(x => x.DocketCode.ToLower() == "receipt").FirstOrDefault();
            }

            return retVal;
        }

        /// <summary>
        /// Builds a receipt docket and PDF on one case for one transaction, using a cGlobal bound
        /// to the cashier from bgw. With a receipt docket code the docket text is parsed from the
        /// transaction; without one a free-text docket is written. The docket's source is
        /// tblTransaction with the transaction id, which GetCaseDocketForReceiptNumber relies on.
        /// All exceptions are discarded, so a receipt failure never reaches the payment caller.
        /// </summary>
        public void DocketReceiptReport(FENRIZADocketAsync bgw)
        {
            try
            {
                if (bgw != null)
                {
                    using (cGlobal g = new cGlobal())
                    {
                        g.DataLayer = new CourtDataLayer(true, bgw.ConnInfo.ConnectionString, false, bgw.CashierID);
                        g.DataLayer.Security.GetUserInfo(bgw.CashierID, true);
                        g.Load(bgw.ConnInfo.SettingsGroup, false);
                        cCase cC = null;
                        cCaseDocket cD = null;
                        cTransaction cT = null;
                        cDocument cDoc = null;
                        cDocketCode receiptDocketCode = null;
                        byte[] pdfData = null;
                        try
                        {
                            cC = new cCase(g.Database, g);
                            cC.Load(bgw.CaseId);
                            cT = new cTransaction(g.Database, g);
                            cT.Load(bgw.TransactionId);                           
                            receiptDocketCode = GetReceiptDocketCode(g);
                            if (receiptDocketCode != null)
                            {
                                cD = cC.CaseDockets.AddDocketCodeWithParse(receiptDocketCode.DocketCodeID, cT.CashierDate, cT.ToBaseItem());
                            }
                            else
                            {
                                cD = cC.CaseDockets.CreateNew();
                                cD.DocketCodeID = g.DocketCodes.GetFreeTypeID();
                                // Example: payments totaling 45.5, receipt 1234 and no refund give
                                // 'WEB PAYMENT $45.50  RECEIPT #1234' with two spaces; a refund of
                                // 5 puts ' REFUND $5.00 ' between them. The N format follows the
                                // current culture.
                                cD.DocketText = string.Format("WEB PAYMENT ${0} {2} RECEIPT #{1}", cT.TransactionPayments.TotalPayments.ToString("N"), cT.ReceiptNumber, cT.RefundAmount > 0.00M ? string.Format(" REFUND ${0} ", cT.RefundAmount.ToString("N")) : "");
                                cD.DocketDate = cT.CashierDate;
                            }
                            cD.SourceTableName = "tblTransaction";
                            cD.SourceTableID = cT.TransactionID;
                            cD.Save();
                            
                            // The report runs with the single argument 'TransactionID|id'; a null
                            // result leaves the docket without a document.
                            string[] args = new string[] { string.Format("TransactionID|{0}", bgw.TransactionId) };
                            pdfData = _reportService.RunReport(bgw.QueryId, Report.ReportFormat.PortableDocFormat, args);
                            if (pdfData != null)
                            {
                                // The PDF becomes page 1 of document 1 on the docket; for online
                                // payments a second copy is also attached directly to the
                                // transaction row.
                                cD.DocumentCount++;
                                cDoc = cD.get_Documents(0).CreateNew();
                                cDoc.SourceTableID = cD.ID;
                                cDoc.SourceTableName = cD.GetTableName;
                                cDoc.DocumentExtension = "pdf";
                                cDoc.DocumentSequence = 1;
                                cDoc.PageSequence = 1;
                                cDoc.Save(DateTime.Now);
                                using (MemoryStream ms = new MemoryStream(pdfData))
                                {
                                    cDoc.SaveImage(ms, true, 0, true, "", true, true);

                                    if (bgw.WebPaymentOnline)
                                    {
                                        cDocument replicateDoc = new cDocument(g.Database, g);
                                        replicateDoc.SourceTableName = "tblTransaction";
                                        replicateDoc.SourceTableID = bgw.TransactionId;
                                        replicateDoc.DocumentExtension = "pdf";
                                        replicateDoc.DocumentSequence = 1;
                                        replicateDoc.PageSequence = 1;
                                        replicateDoc.Save();
                                        replicateDoc.SaveImage(ms, false, 0, true, "", true, true);
                                        replicateDoc.Save();
                                    }
                                }
                            }
                            // The icon is refreshed and the docket saved again after any document
                            // was added.
                            cD.SetDocketIcon();
                            cD.Save();
                        }
                        catch (Exception ex)
                        { }
                        finally
                        {
                            // Every object is disposed whether or not the steps succeeded, and the
                            // PDF buffer is released.
                            if (cC != null) { cC.Dispose(); }
                            if (cD != null) { cD.Dispose(); }
                            if (cT != null) { cT.Dispose(); }
                            if (cDoc != null) { cDoc.Dispose(); }
                            if (pdfData != null) { Array.Resize(ref pdfData, 0); pdfData = null; }
                            receiptDocketCode = null;
                        }
                    }
                }
            }
            catch (Exception ex)
            { }
        }

        public int GetWebPaymentTypeId()
        {
            return _repository.Execute(x => x.GetWebPaymentTypeId());
        }

        /// <summary>
        /// Finds the service named 'Pioneer Payments API' and parses its paymenttypeid setting,
        /// matched ignoring case; returns 0 when the service, the setting or a parsable number is
        /// missing.
        /// </summary>
        public int GetPioneerPaymentsPaymentTypeId()
        {
            int ppPaymentTypeId = 0;

            using (cGlobal g = CreateGlobal())
            {
                var service = g.Services.GetByServiceName("Pioneer Payments API");

                if (service?.ServiceID > 0)
                {
                    string? svcSetting = g.ServiceSettings.FirstOrDefault(
                        x => x.ServiceID == service.ServiceID && string.Equals(
                            x.SettingName,
                            "paymenttypeid",
                            StringComparison.CurrentCultureIgnoreCase
                        )
                    )?.SettingValue;
                    int.TryParse(svcSetting, out ppPaymentTypeId);
                }
            }

            return ppPaymentTypeId;
        }

        /// <summary>
        /// Gathers the inputs into a cPaymentInfo. All string arguments are trimmed, so none may be
        /// null. Only CREDIT payments carry a card number, CVV and detected card type; every
        /// category uses reference as the order id. Unparsable expiry values become 0.
        /// </summary>
        private cPaymentInfo CreatePaymentInfo(cPaymentType paymentType, decimal amountToPay, string ccNum, string lastName, string firstName, string address1, string address2, string city, string state, string zip, string expireMonth, string expireYear, string ccvNum, string routing, string account, string reference, string checkName)
        {
            string ccNumber = string.Empty;
            string ccType = string.Empty;
            int ccExpMonth = 0;
            int.TryParse(expireMonth, out ccExpMonth);
            int ccExpYear = 0;
            int.TryParse(expireYear, out ccExpYear);
            decimal ccAmount = amountToPay;
            string ccOrderID = string.Empty;
            string ccCVV = string.Empty;
            string ccZip = zip.Trim();
            string chRouting = routing.Trim();
            string chAccount = account.Trim();
            string chTransaction = reference.Trim();
            string chName = checkName.Trim();
            string ccLastName = lastName.Trim();
            string ccFirstName = firstName.Trim();

            switch (paymentType.PaymentCategory)
            {
                case "CREDIT":
                    ccOrderID = reference;

                    ccNumber = ccNum;

                    if (ccvNum.Trim().Length > 0) { ccCVV = ccvNum.Trim(); }

                    // The card type comes from the leading digits: 6 Discover, 5 MasterCard, 4
                    // Visa, and 3 followed by 4 or 7 Amex; any other prefix leaves the type empty.
                    // Example: '4...' gives VISA, '37...' AMEX, '36...' none. The number needs at
                    // least two leading digits or these conversions throw.
                    int digit1 = Convert.ToInt32(ccNumber.Substring(0, 1));
                    int digit2 = Convert.ToInt32(ccNumber.Substring(1, 1));

                    switch (digit1)
                    {
                        case 6:
                            ccType = "DISCOVER";
                            break;
                        case 5:
                            ccType = "MASTERCARD";
                            break;
                        case 4:
                            ccType = "VISA";
                            break;
                        case 3:
                            if (digit2 == 4 || digit2 == 7) { ccType = "AMEX"; }
                            break;
                    }
                    break;
                default:
                    ccOrderID = reference;
                    break;
            }

            return new cPaymentInfo(paymentType.PaymentType, ccNumber, ccType, ccExpMonth, ccExpYear, ccAmount, ccLastName, ccFirstName, ccOrderID, ccZip, ccCVV, chRouting, chAccount, chTransaction, chName);

        }

        public CourtTypeCourtResults GetCourtResults()
        {
            return _repository.Execute(x => x.GetCourtResults());
        }

        public CourtTypeFees GetCourtTypeFees()
        {
            return _repository.Execute(x => x.GetCourtTypeFees());
        }
    }
}

/*
 * Holds the key names and the helpers that keep values either in a cache reached through
 * Current.Cache or in the per-user ASP.NET session. The cache helpers run a supplied factory only
 * when the key is missing and store its result with an expiry time computed from UTC now.
 * GetSetting and GetFromCacheByRole build on GetFromCache by supplying the settings service or a
 * role-scoped key. The session helpers read HttpContext.Current.Session directly and add a value
 * on first use, and ClearSession resets an entry so the next read rebuilds it. The constants only
 * name slots; callers decide what is stored under them.
 */
using System.Linq;
using System.Web;
using System;
using BenchmarkWeb.Helpers;

namespace BenchmarkWeb.Application
{
    /// <summary>
    /// Static, so it holds no state of its own; everything lives in Current.Cache or the session.
    /// </summary>
    public static class WebSessionState
    {
        /// <summary>
        /// Prefix for role-scoped cache keys built by GetFromCacheByRole; the trailing dot
        /// separates it from the role id.
        /// </summary>
        public const string UserRole = "Role.";

        // constant's describing Session items
        public const string CurrentUser = "Current.CurrentUser";
        /// <summary>
        /// Keys under the Current. prefix; some serve as cache keys for GetSetting, as the Settings
        /// properties show. Only the string value matters for lookup. Renaming a constant is
        /// harmless, but changing its text moves the stored item, and two constants with equal text
        /// would share one slot.
        /// </summary>
        public const string EventTypes = "Current.EventTypes";
        public const string CourtRooms = "Current.CourtRooms";
        public const string AppearanceReasons = "Current.AppearanceReasons";
        public const string DocumentTemplateTypes = "Current.DocumentTemplateTypes";
        public const string EmailTypes = "Current.EmailTypes";
        public const string ActiveJudges = "Current.ActiveJudges";
        public const string ActiveJudgesByPartyAccess = "Current.ActiveJudgesByPartyAccess";
        public const string ActiveJudicialUsers = "Current.ActiveJudicialUsers";
        public const string ActiceUsersWithNoteAccess = "Current.ActiceUsersWithNoteAccess";
        public const string EFileParcelDefaults = "Current.EFileParcelDefaults";
        public const string ActiveClerks = "Current.ActiveClerks";
        public const string DocumentTemplateSignatureParties = "Current.DocumentTemplateSignatureParties";
        public const string AddressTypes = "Current.AddressTypes";
        public const string States = "Current.States";
        public const string CaseDigest = "Current.CaseDigest";
        public const string DocketCodes = "Current.DocketCodes";
        public const string PublicMessage = "Current.PublicMessage";
        public const string eFileDocumentMessage = "Current.eFileDocumentMessage";
        public const string DisplayDisposedEventsOnCalendar = "Current.DisplayDisposedEventsOnCalendar";
        public const string UseCaptcha = "Current.UseCaptcha";
        public const string ShowForgotUsernamePassword = "Current.ShowForgotUsernamePassword";
        public const string SearchBanner = "Current.SearchBanner";
        public const string Countries = "Current.Countries";
        public const string NumberSearchesBeforeCaptcha = "Current.NumberSearchesBeforeCaptcha";
        public const string WebTimePickerMinuteStep = "Current.WebTimePickerMinuteStep";
        public const string WebCalendarSlotDuration = "Current.WebCalendarSlotDuration";
        public const string WebCalendarMinTime = "Current.WebCalendarMinTime";
        public const string WebCalendarMaxTime = "Current.WebCalendarMaxTime";
        public const string WebEFileEscrowMinimumThreshold = "Current.WebEFileEscrowMinimumThreshold";
        public const string WebEFileEscrowMinimumThresholdMessage = "Current.WebEFileEscrowMinimumThresholdMessage";
        public const string ShowImportNewEfileOption = "Current.ShowImportNewEfileOption";
        public const string WebEfileHideFeesAndPayment = "Current.WebEfileHideFeesAndPayment";
        public const string WebNewEfileSkipParties = "Current.WebNewEfileSkipParties";
        public const string HistoryTabText = "Current.HistoryTabText";
        public const string Actions = "Current.Actions";
        public const string CourtTypePresentations = "Current.CourtTypePresentations";
        public const string WebHistoryTabText = "Current.WebHistoryTabText";
        public const string CaseFileRequestors = "Current.CaseFileRequestors";
        public const string DisplayFCTCNumber = "Current.DisplayFCTCNumber";
        public const string SearchDefaultCaseStatus = "Current.SearchDefaultCaseStatus";
        public const string DisplayFCTCNumberInFirstColumn = "Current.DisplayFCTCNumberInFirstColumn";
        public const string ViewOnRequestNoEmailMessage = "Current.ViewOnRequestNoEmailMessage";
        public const string WebAddSignatureWatermark = "Current.WebAddSignatureWatermark";
        public const string WebShowCourtEventsWithNoCases = "Current.WebShowCourtEventsWithNoCases";
        public const string DeatilsSummaryTextReplacements = "Current.DeatilsSummaryTextReplacements";
        public const string DisclaimerText = "Current.DisclaimerText";
        public const string PersistTexts = "Current.PersistTexts";
        public const string CaseFileRequestLocation = "Current.CaseFileRequestLocation";
        public const string CountyAbout = "Current.CountyAbout";
        public const string CountyLogo = "Current.CountyLogo";
        public const string WebDocumentTemplateShowThumbnail = "Current.WebDocumentTemplateShowThumbnail";
        public const string WebShowDocumentTemplateWordEditOnView = "Current.WebShowDocumentTemplateWordEditOnView";
        public const string eFileServiceRequested = "Current.eFileServiceRequested";
        public const string RegistrationShowLawFirm = "Current.RegistrationShowLawFirm";
        public const string Subdivisions = "Current.Subdivisions";
        public const string CaseStatus = "Current.CaseStatus";
        public const string AnnotationPresets = "Current.AnnotationPresets";
        /// <summary>
        /// These three carry a Current.User. prefix, unlike their neighbours. The text is what
        /// identifies the slot, so readers and writers only meet if it stays as written.
        /// </summary>
        public const string DivisionGroups = "Current.User.DivisionGroups";
        public const string CourtTypeGroups = "Current.User.CourtTypeGroups";
        public const string CaseTypeGroups = "Current.User.CaseTypeGroups";
        public const string BreachStatements = "Current.BreachStatements";
        public const string PropertyTypes = "Current.PropertyTypes";
        public const string LoanTypes = "Current.LoanTypes";
        public const string Attorneys = "Current.Attorneys";
        public const string LawFirms = "Current.LawFirms";
        public const string Counties = "Current.Counties";
        public const string WebRoles = "Current.WebRoles";
        public const string SearchColumns = "Current.SearchColumns";
        public const string WebRights = "Current.WebRights";
        public const string CountyKey = "Current.CountyKey";
        public const string EFilePartyFieldDefaults = "Current.EFilePartyFieldDefaults";
        public const string CaptchaType = "Current.CaptchaType";
        public const string ReCaptchaSecretKey = "Current.ReCaptchaSecretKey";
        public const string HCaptchaSecretKey = "Current.HCaptchaSecretKey";
        public const string WebPurchaseFeeId = "Current.WebPurchaseFeeId";
        public const string WebPurchaseCashierId = "Current.WebPurchaseCashierId";
        public const string EFileProposedOrderDocumentTemplateId = "Current.EFileProposedOrderDocumentTemplateId";
        public const string ReCaptchaSiteKey = "Current.ReCaptchaSiteKey";
        public const string HCaptchaSiteKey = "Current.HCaptchaSiteKey";
        public const string RegisterLawFirmButtonText = "Current.RegisterLawFirmButtonText";
        public const string RegisterLawFirmHelperText = "Current.RegisterLawFirmHelperText";
        public const string RegisterAttorneyButtonText = "Current.RegisterAttorneyButtonText";
        public const string RegisterAttorneyHelperText = "Current.RegisterAttorneyHelperText";
        public const string RegisterPublicButtonText = "Current.RegisterPublicButtonText";
        public const string RegisterPublicHelperText = "Current.RegisterPublicHelperText";
        public const string RegisterAttorney = "Current.RegisterAttorney";
        public const string RegisterPublic = "Current.RegisterPublic";
        public const string RegisterLawFirm = "Current.RegisterLawFirm";
        /// <summary>
        /// This run of keys, together with FlattenRedactedImagesOnDownload below, is used by the
        /// Settings class through GetSetting. Each pairs with a setting name given there; for
        /// example, HideWebClosedCaseEvents caches the value read as WebHideClosedCaseEvents.
        /// </summary>
        public const string HideWebClosedCaseEvents = "Current.HideWebClosedCaseEvents";
        public const string PromptForCommentOnDocumentSignature = "Current.PromptForCommentOnDocumentSignature";
        public const string StampProposedOrderDocket = "Current.StampProposedOrderDocket";
        public const string StoreDocumentsAsPdfA = "Current.StoreDocumentsAsPdfA";
        public const string StripPDFAForDownloads = "Current.StripPDFAForDownloads";
        public const string SignedLinkedDocumentsStorageLocation = "Current.SignedLinkedDocumentsStorageLocation";
        public const string WLGISEndpoint = "Current.WLGISEndpoint";
        public const string WLCourtTypes = "Current.WLCourtTypes";
        public const string CalendarColors = "Current.CalendarColors";
        public const string WebSubscriptions = "Current.WebSubscriptions";
        public const string WebSearchGrouping = "Current.WebSearchGrouping";
        public const string WebPioneerPaymentsDisclaimer = "Current.WebPioneerPaymentsDisclaimer";
        public const string FlattenRedactedImagesOnDownload = "Current.FlattenRedactedImagesOnDownload";
        public const string WebAllowDirectCaseListAccess = "Current.WebAllowDirectCaseListAccess";
        public const string eFilePartySearch = "Current.eFilePartySearch";

        /// <summary>
        /// The text of these two keys names a controller and a field rather than a scope prefix.
        /// Stored items are found by this text alone, so it has to stay unchanged.
        /// </summary>
        public const string ExportIds = "CaseListsController._exportIds";
        public const string ExportType = "CaseListsController._exportType";
        public const string EditingPartyCalendarId = "Calendar.EditingPartyCalendarId";
        public const string WordApplications = "Application.WordApplications";
        public const string WordInstances = "Application.WordInstaces";
        /// <summary>
        /// Prefix of the per-setting cache keys built by Settings.Setting, which appends
        /// ".key.category" to it.
        /// </summary>
        public const string Settings = "Application.Settings";
        /// <summary>
        /// From here the keys mostly carry a User. prefix. A few, such as
        /// LastSelectedCaseDetailsTab and the two ImageViewer keys, have no prefix at all.
        /// </summary>
        public const string SavedDocketFilters = "User.SavedDocketFilters";
        public const string CalendarPartyLinks = "User.CalendarPartyLinks";
        public const string CompleteCases = "User.CompleteCases";
        public const string ReviewCases = "User.ReviewCases";
        public const string SearchReportSelectedItems = "User.SearchReportSelectedItems";
        public const string SearchReportSelectedItemsHash = "User.SearchReportSelectedItemsHash";
        public const string WebPreferences = "User.WebPreferences";
        public const string DocumentTemplateFields = "User.DocumentTemplateFields";
        public const string CurrentDocumentTemplates = "User.CurrentTemplates"; //session variable for templates
        public const string CurrentDocumentTemplateVersion = "User.CurrentDocumentTemplateVersion";
        public const string UploadPath = "User.UploadPath";
        public const string eFile = "User.eFile";
        public const string CurrentAddCaseParty = "User.CurrentAddCaseParty";
        public const string CourtTypes = "User.CourtTypes";
        public const string CaseTypes = "User.CaseTypes";
        public const string CourtTypeApplications = "User.CourtTypeApplications";
        public const string CourtTypeApplicationTemplates = "User.CourtTypeApplicationTemplates";
        public const string Divisions = "User.Division";
        public const string Statutes = "User.Statutes";
        public const string WebViewChargeReopens = "User.WebViewChargeReopens";
        public const string LogInfo = "User.LogInfo";
        public const string UniqueGUID = "User.UniqueGUID";
        public const string ExportRequests = "User.ExportRequests";
        public const string CourtTypeCourtResultForms = "User.CourtTypeCourtResultForms";
        public const string AssignParties = "User.AssignParties";
        public const string SharedWithParties = "User.SharedWithParties";
        public const string DocumentTemplateFolders = "User.DocumentTemplateFolders"; //session variable for templates
        public const string DocumentTemplateSubFolders = "User.DocumentTemplateSubFolders"; //session variable for templates
        public const string CurrentTemplateFieldValues = "User.CurrentTemplateFieldValues"; //session variable for templates
        public const string CurrentEditTemplateInfo = "User.CurrentEditTemplateInfo"; //session variable for templates
        public const string CurrentPerformActionReport = "User.CurrentPerformActionReport";
        public const string CaseDocketReceiptIds = "User.CaseDocketReceiptIds";
        public const string LastSelectedCaseDetailsTab = "LastSelectedCaseDetailsTab";
        public const string RecentCourtDockets = "User.RecentCourtDockets";
        public const string RecentCourtDocketsEventId = "User.RecentCourtDocketsEventId";
        public const string RecentCourtDocketsSelectedCaseId = "User.RecentCourtDocketsSelectedCaseId";
        public const string RecentCourtDocketsSortColumn = "User.RecentCourtDocketsSortColumn";
        public const string RecentCourtDocketsSortDirection = "User.RecentCourtDocketsSortDirection";
        public const string RecentCases = "User.RecentCases";
        public const string RecentSearches = "User.RecentSearches";
        public const string CurentRecentCourtDocketEventIds = "User.CurentRecentCourtDocketEventIds";
        public const string CalendarLinks = "User.CalendarLinks";
        public const string CurrentCalendarLinks = "User.CurrentCalendarLinks";
        public const string CourtResults = "User.CourtResults";
        public const string DocumentTemplateAccess = "User.DocumentTemplateAccess";
        public const string CourtTypeFees = "User.CourtTypeFees";
        public const string SearchCases = "User.SearchCases";
        public const string SearchAccess = "User.SearchAccess";
        public const string SearchResults = "User.SearchResults";
        public const string CurrentSearchResult = "User.CurrentSearchResult";
        public const string CaseListResult = "User.CaseListResult";
        public const string WebPurchaseHistories = "User.WebPurchaseHistories";
        public const string PDFRequests = "User.PDFRequest";
        public const string SearchReports = "User.SearchReports";
        public const string CaseDocketReports = "User.CaseDocketReports";
        public const string CalendarReports = "User.CalendarReports";
        public const string CaseEventNoticeReports = "User.CaseEventNoticeReports";
        public const string CaseListReports = "User.CaseListReports";
        public const string ImageViewer_DocumentList = "ImageViewer_DocumentList";
        public const string ImageViewer_DocumentListSave = "ImageViewer_DocumentListSave";
        public const string IsRecentActivityHidden = "User.IsRecentActivityHidden";
        public const string CanEditPartyCalendars = "User.CanEditPartyCalendars";
        public const string CurrentDocumentTemplateAccess = "User.CurrentDocumentTemplateAccess";
        public const string HasSignature = "User.HasSignature";
        public const string CaseUnsubscribeList = "User.CaseUnsubscribeList";
        public const string WorkQueueTypes = "User.WorkQueueTypes";
        public const string WatchListItems = "User.WatchListItems";

        /// <summary>
        /// The AppSetting. keys form their own group; PartyQueueList and ForwardingList after them
        /// return to the User. prefix.
        /// </summary>
        public const string SmtpTLS = "AppSetting.SmtpTLS";
        public const string EmailFrom = "AppSetting.EmailFrom";
        public const string SmtpHost = "AppSetting.SmtpHost";
        public const string SmtpPort = "AppSetting.SmtpPort";
        public const string SmtpUser = "AppSetting.SmtpUser";
        public const string SmtpPassword = "AppSetting.SmtpPassword";
        public const string SmtpDomain = "AppSetting.SmtpDomain";
        public const string FeedbackEmail = "AppSetting.FeedbackEmail";
        public const string HideDocumentTemplates = "AppSetting.HideDocumentTemplates";
        public const string Theme = "AppSetting.Theme";
        public const string PartyQueueList = "User.PartyQueueList";
        public const string ForwardingList = "User.ForwardingList";

        // methods for accessing session items 
        public static void ClearCache() => Current.Cache.Clear();

        /// <summary>
        /// Cache lookup with default(T) as the fallback and the 60-minute expiry of GetFromCache;
        /// the name is used unchanged as the cache key.
        /// </summary>
        public static T GetAppSetting<T>(string name, Func<T> getSetting) => GetFromCache<T>(name, getSetting, default(T));

        /// <summary>
        /// When name is new, stores value with an expiry of UTC now plus 60 minutes and
        /// TimeSpan.Zero as the second span. For an existing entry it calls Update instead, so no
        /// new expiry arguments are passed.
        /// </summary>
        public static void UpdateCache<T>(string name, T value)
        {
            if (!Current.Cache.Contains(name))
                Current.Cache.Insert(name, value,
                    DateTime.UtcNow.AddMinutes(60), 
                    TimeSpan.Zero);
            else
                Current.Cache.Update(name, value);
        }


        /// <summary>
        /// Returns the value cached under name, running get only on a miss. The result is inserted
        /// with UTC now plus minutes and TimeSpan.Zero; for example, minutes = 60 at 10:00 UTC
        /// passes 11:00 UTC. A hit returns the cached value without calling get.
        /// </summary>
        public static T GetFromCache<T>(string name, Func<T> get, T def = default(T), int minutes = 60)
        {
            // get runs before Insert, so an exception from it reaches the caller and nothing is
            // stored under name.
            if (!Current.Cache.Contains(name))
                Current.Cache.Insert(name, get(), 
                    DateTime.UtcNow.AddMinutes(minutes), 
                    TimeSpan.Zero);

            // This second check covers a cache that holds nothing under name after the insert
            // attempt. In that case def is returned instead of reading a missing entry.
            if (!Current.Cache.Contains(name))
                return def;
            // The stored object is returned through Get<T> for whatever T the caller names, so
            // every caller that shares a key must use the same type.
            return Current.Cache.Get<T>(name);
        }

#pragma warning disable CS0618 // Type or member is obsolete
        public static T GetSetting<T>(string name, Func<Benchmark.Business.Settings, T> getSetting) => GetFromCache<T>(name, ()=> getSetting(DataAccess.GetSettingsService()), default(T));
#pragma warning restore CS0618 // Type or member is obsolete


        /// <summary>
        /// Scopes the key by role: role id 3 and name "Current.Actions" give
        /// "Role.3.Current.Actions". Users with different roles get separate entries, while users
        /// sharing a role share one. Current.User is dereferenced here, so it has to be set.
        /// </summary>
        public static T GetFromCacheByRole<T>(string name, Func<T> get, T def = default(T)) => GetFromCache<T>(string.Concat(UserRole, Current.User.UserRoleId.ToString(), ".", name), get, def);

        /// <summary>
        /// Parses the session item from JSON text with Utility.FromNewJson when that text is
        /// non-blank, and otherwise returns def. Nothing is written to the session here.
        /// </summary>
        public static T GetFromSessionDict<T>(string name, Func<T> get, T def) where T : class
        {
            // Convert.ToString turns a missing or null item into an empty string, which leads to
            // def, and turns a non-string item into its ToString text before parsing.
            var sessionValue = Convert.ToString(HttpContext.Current.Session[name]);
            if (!string.IsNullOrWhiteSpace(sessionValue))
                return Utility.FromNewJson<T>(sessionValue);
            return def;
        }

        /// <summary>
        /// Sets the item to null instead of removing it. GetFromSession treats a null item as
        /// absent, so its next call for this name rebuilds the item through the factory. Returns
        /// without doing anything when there is no session.
        /// </summary>
        public static void ClearSession(string name)
        {
            if (HttpContext.Current.Session == null)
                return;
            HttpContext.Current.Session[name] = null;
        }

        /// <summary>
        /// Utility to get an item from the current session by its name
        /// If the item does not exists in the session. 
        /// The method will add the item to the session and return via
        /// the callback method. 
        /// </summary>
        public static T GetFromSession<T>(string name, Func<T> get, T def = default(T))
        {
            // Without a session, for example when the request handler has session state disabled,
            // def is returned and get is never called.
            if (HttpContext.Current.Session == null)
                return def;

            //check if the item already exists
            //either add or return the Item via the callback
            if (HttpContext.Current.Session[name] is null)
                HttpContext.Current.Session.Add(name, get());
            // A null result from get is stored as well, so the next call sees null again and
            // reruns get; HttpSessionState.Add overwrites that null slot. The cast throws
            // InvalidCastException when the stored object is not a T, and a null item cast to a
            // value type throws NullReferenceException.
            return (T) HttpContext.Current.Session[name];
        }
    }
}

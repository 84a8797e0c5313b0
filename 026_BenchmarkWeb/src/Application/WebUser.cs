/*
 * Exposes the signed-in user's state to the web layer as static properties, each read from the
 * HTTP session, an application cache or a data service on every access. Session-backed properties
 * share one key between getter and setter, and the dictionary-shaped ones write values through
 * Utility.ToNewJson and read them back with GetFromSessionDict. The Add and Clear helpers follow a
 * read, modify, assign-back pattern so that changed lists are stored in the session again. A
 * static constructor builds the court docket column list once, and each column's access check is a
 * delegate evaluated later against Current.User.
 */
using System;
using System.Collections.Generic;
using System.Configuration;
using System.Dynamic;
using System.Linq;
using System.Web;
using Benchmark.Core;
using Benchmark.Core.Entities;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Models;
using static FENRIZA.Court.Business.CourtDataLayer;
using SearchResult = Benchmark.Core.SearchResult;

namespace BenchmarkWeb.Application
{
    /// <summary>
    /// Holds no per-user fields except the column list; everything user-specific is looked up
    /// through Current.User, the session or a service when a member is read.
    /// </summary>
    public static class WebUser
    {
        /// <summary>
        /// Shared by every request and user; filled once by the static constructor, so per-user
        /// visibility must come from each item's Access delegate rather than from the list's
        /// contents.
        /// </summary>
        public static List<CourtDocketCasesColumnItem> CourtDocketCasesColumnsList;
        public static List<int> CaseDocketReceiptIds
        {
            get
            {
                // The getter and the setter use the same session key, and a fresh empty list is
                // supplied when nothing is stored.
                return WebSessionState.GetFromSession("User.CaseDocketReceiptIds", () => new List<int>(),
                    new List<int>());
            }
            set { Current.Session["User.CaseDocketReceiptIds"] = value; }
        }

        public static Dictionary<string, List<CourtTypeCourtResultCase>> CourtTypeCourtResultForms
        {
            get
            {
                return
                    WebSessionState.GetFromSessionDict("User.CourtTypeCourtResultForms",
                        () => new Dictionary<string, List<CourtTypeCourtResultCase>>(),
                        new Dictionary<string, List<CourtTypeCourtResultCase>>());
            }
            set
            {
                // Stored as Utility.ToNewJson output, which is why the getter reads it through
                // GetFromSessionDict rather than GetFromSession.
                Current.Session["User.CourtTypeCourtResultForms"] =
                    Utility.ToNewJson(value);
            }
        }

        public static Dictionary<string, ExportRequest> ExportCourtDocketRequests
        {
            get
            {
                // Reads the "User.ExportRequests" key, which is shorter than the property name;
                // the setter writes the same key.
                return WebSessionState.GetFromSessionDict("User.ExportRequests",
                        () => new Dictionary<string, ExportRequest>(),
                        new Dictionary<string, ExportRequest>());
            }
            set
            {
                HttpContext.Current.Session["User.ExportRequests"] =
                    Utility.ToNewJson(value);
            }
        }

        public static DocumentTemplateAccesses CurrentDocumentTemplateAccess
        {
            get
            {
                // Queries the settings service on every read; DocumentTemplateAccess below is the
                // session-stored counterpart.
                return DataAccess.GetSettingsService().GetCurrentDocumentTemplateAccess(Current.User.PartyId);
            }
        }

        public static DocumentTemplateAccesses DocumentTemplateAccess
        {
            get
            {
                // Loaded from the settings service on first need and kept under this session key,
                // so later changes are not seen until the entry is replaced or the session ends.
                return WebSessionState.GetFromSession("User.DocumentTemplateAccess",
                    () => DataAccess.GetSettingsService().GetDocumentTemplateAccess(Current.User.PartyId),
                    new DocumentTemplateAccesses());
            }
        }

        public static CourtPersonalEventPartyLinks CurrentCalendarLinks
        {
            get
            {
                // Calls the ForCurrentParty service method on every read, whereas CalendarLinks
                // and CalendarPartyLinks call the ForParty method and keep the result in the
                // session.
                return DataAccess.GetCourtEventService().GetPersonalEventPartyLinksForCurrentParty(Current.User.PartyId);
            }
        }

        public static CourtPersonalEventPartyLinks CalendarLinks
        {
            get
            {
                return WebSessionState.GetFromSession("User.CalendarLinks",
                    () => DataAccess.GetCourtEventService().GetPersonalEventPartyLinksForParty(Current.User.PartyId),
                    new CourtPersonalEventPartyLinks());
            }
        }

        public static CourtPersonalEventPartyLinks CalendarPartyLinks
        {
            get
            {
                // Same service call as CalendarLinks, but stored under a separate key, so the two
                // entries can differ once either one has been loaded.
                return WebSessionState.GetFromSession("User.CalendarPartyLinks",
                    () => DataAccess.GetCourtEventService().GetPersonalEventPartyLinksForParty(Current.User.PartyId),
                    new CourtPersonalEventPartyLinks());
            }
        }

        public static CourtStaff DefaultJudge
        {
            get
            {
                // Matches by display name against the active judicial users; returns null when the
                // preference is empty or no user has exactly that name.
                var displayname = WebPreferences.DefaultCourtDocketJudge;
                return Current.ActiveJudicialUsers.FirstOrDefault(x => x.DisplayName == displayname);
            }
            set { }
        }

        public static decimal EscrowBalance
        {
            // Fetched from the service each time; assignments are ignored.
            get { return DataAccess.GetCurrentUserService().GetEscrowBalance(); }
            set { }
        }

        public static CaseSearchResults WatchList
        {
            get
            {
                // Loaded on first need into the session; a caller that changes the watch list has
                // to assign it back, or reset it, for later reads to see the change.
                return WebSessionState.GetFromSession("User.WatchListItems",
                    () => DataAccess.GetWatchListService().GetWatchListForCurrentUser(false),
                    new CaseSearchResults());
            }
            set
            {
                HttpContext.Current.Session["User.WatchListItems"] = value;
            }
        }

        public static DocketCodeFilters SavedDocketFilters
        {
            get
            {
                // The default docket codes come from the preferences service the first time; after
                // that, the JSON the setter stores is what gets read.
                return WebSessionState.GetFromSessionDict("User.SavedDocketFilters",
                    () => DataAccess.GetWebPreferencesService().GetDefaultDocketCodesForParty(),
                    new DocketCodeFilters());
            }
            set
            {
                HttpContext.Current.Session["User.SavedDocketFilters"] =
                    Utility.ToNewJson(value);
            }
        }

        public static string UniqueGUID
        {
            get
            {
                // With no session (for example outside a session-enabled request), reads give null
                // and writes are dropped.
                if (HttpContext.Current.Session != null)
                    return HttpContext.Current.Session["User.UniqueGUID"] as string;
                return null;
            }
            set
            {
                // Write-once per session: a value is stored only when the key is still empty, so a
                // later assignment of a different GUID leaves the first one in place.
                if (HttpContext.Current.Session != null && HttpContext.Current.Session["User.UniqueGUID"] == null)
                    HttpContext.Current.Session["User.UniqueGUID"] = value;
            }
        }

        public static CaseListResult CaseListResult
        {
            get
            {
                // Unlike most properties here, the fallback is null rather than a new instance.
                return WebSessionState.GetFromSession("User.CaseListResult", () => new CaseListResult(), null);
            }
            set
            {
                HttpContext.Current.Session["User.CaseListResult"] = value;
            }
        }

        public static WebPurchaseSubscription ActiveWebPurchaseSubscription
        {
            get
            {
                // Treats an EndDate equal to or before DateTime.Now as expired; for example, a
                // subscription ending one second ago yields null while one ending tomorrow is
                // returned.
                if (LastWebPurchaseSubscription == null || !(LastWebPurchaseSubscription.EndDate > DateTime.Now))
                    return null;
                return LastWebPurchaseSubscription;
            }
            set { }
        }

        public static WebPurchaseSubscription LastWebPurchaseSubscription
        {
            // Each read calls the purchase service, so the getter above triggers a fresh lookup
            // for every reference it makes.
            get { return DataAccess.GetWebPurchaseService().GetActiveWebPurchaseSubscription(); }
            set { }
        }

        public static WebSubscriptions WebSubscriptions
        {
            // Cached through GetFromCache rather than the session, with 60 passed as the last
            // argument; the key starts with "Current." although it sits beside the "User." keys.
            get { return WebSessionState.GetFromCache("Current.WebSubscriptions",
                () => DataAccess.GetWebPurchaseService().GetWebSubscriptions(), new WebSubscriptions(), 60); }
            set { }
        }
        
        public static WebPurchaseHistories WebPurchases
        {
            // WebPurchases and WebPurchased call different service methods (GetWebPurchases and
            // GetWebPurchasesHistory) and neither is cached.
            get { return DataAccess.GetWebPurchaseService().GetWebPurchases(); }
            set { }
        }
        
        public static WebPurchaseHistories WebPurchased
        {
            get { return DataAccess.GetWebPurchaseService().GetWebPurchasesHistory(); }
            set { }
        }

        public static Queries CaseListReports
        {
            get
            {
                // The report lists go through GetFromCacheByRole with a null fallback, so callers
                // must allow for a null Queries.
                return WebSessionState.GetFromCacheByRole("User.CaseListReports",
                    () => DataAccess.GetCourtEventService().GetCaseListReportsForParty(), null);
            }
        }

        public static Queries CaseEventNoticeReports
        {
            get
            {
                return WebSessionState.GetFromCacheByRole("User.CaseEventNoticeReports",
                    () => DataAccess.GetCourtEventService().GetCaseEventNoticeReportsForParty(), null);
            }
        }

        public static Queries CalendarReports
        {
            get
            {
                return WebSessionState.GetFromCacheByRole("User.CalendarReports",
                    () => DataAccess.GetCourtEventService().GetCalendarReportsForParty(), null);
            }
        }

        public static Queries CaseDocketReports
        {
            get
            {
                return WebSessionState.GetFromCacheByRole("User.CaseDocketReports",
                    () => DataAccess.GetCourtEventService().GetCaseDocketReportsForParty(), null);
            }
        }
        
        public static Queries SearchReports
        {
            get
            {
                return WebSessionState.GetFromCacheByRole(
                    "User.SearchReports",
                    () => DataAccess.GetCourtEventService().GetSearchReportsForParty(), null);
            }
            // Writes straight to the session under the key the getter passes to
            // GetFromCacheByRole.
            set { HttpContext.Current.Session["User.SearchReports"] = value; }
        }

        public static Dictionary<string, byte[]> CurrentPerformActionReports
        {
            get
            {
                // Key is singular ("CurrentPerformActionReport") while the property is plural; the
                // getter and setter agree on it.
                return WebSessionState.GetFromSessionDict("User.CurrentPerformActionReport",
                    () => new Dictionary<string, byte[]>(),
                    new Dictionary<string, byte[]>());
            }
            set
            {
                HttpContext.Current.Session["User.CurrentPerformActionReport"] =
                    Utility.ToNewJson(value);
            }
        }

        public static Dictionary<string, string> CurrentTemplateFieldValues
        {
            get
            {
                return WebSessionState.GetFromSessionDict("User.CurrentTemplateFieldValues",
                    () => new Dictionary<string, string>(),
                    new Dictionary<string, string>());
            }
            set
            {
                HttpContext.Current.Session["User.CurrentTemplateFieldValues"] =
                    Utility.ToNewJson(value);
            }
        }

        public static Dictionary<string, string> CurrentEditTemplateInfo
        {
            get
            {
                return WebSessionState.GetFromSessionDict("User.CurrentEditTemplateInfo",
                    () => new Dictionary<string, string>(),
                    new Dictionary<string, string>());
            }
            set
            {
                HttpContext.Current.Session["User.CurrentEditTemplateInfo"] =
                    Utility.ToNewJson(value);
            }
        }

        public static List<SearchReportSelectedItem> SearchReportSelectedItems
        {
            get
            {
                return WebSessionState.GetFromSession(
                    "User.SearchReportSelectedItems", () => new List<SearchReportSelectedItem>(),
                    new List<SearchReportSelectedItem>());
            }
            set
            {
                // Keeps the lookup hash in step with the list: each item becomes "caseid|partyid",
                // so case 12 for party 5 is stored as "12|5". Assigning null clears the list entry
                // but leaves the previous hash in place.
                HttpContext.Current.Session["User.SearchReportSelectedItems"] = value;
                if (value != null)
                    SearchReportSelectedItemsHash =
                        new HashSet<string>(value.Select(x => x.caseid + "|" + x.partyid));
            }
        }

        public static HashSet<string> SearchReportSelectedItemsHash
        {
            get
            {
                // Read by AllSearchReportSelected; its strings must use the same "caseid|partyid"
                // format as the setter above.
                return WebSessionState.GetFromSession(
                    "User.SearchReportSelectedItemsHash", () => new HashSet<string>(),
                    new HashSet<string>());
            }
            set
            {
                HttpContext.Current.Session["User.SearchReportSelectedItemsHash"] = value;
            }
        }

        public static SearchCases SearchCases
        {
            get
            {
                return WebSessionState.GetFromSession("User.SearchCases",
                    () => new SearchCases(),
                    new SearchCases());
            }
            set
            {
                HttpContext.Current.Session["User.SearchCases"] = value;
            }
        }

        public static bool SearchAccess
        {
            get
            {
                // Cached per session, because the result depends on per-user data such as
                // PartyId, CourtTypes and CaseTypes.
                return
                    WebSessionState.GetFromSession("User.SearchAccess",
                        () =>
                        {
                            // The always-applicable rights: any single one the user does not hold
                            // makes res true.
                            var res = new List<string>
                            {
                                "WebDisallowAllSearch",
                                "WebDisallowNameSearch",
                                "WebDisallowCaseNumberSearch",
                                "WebDisallowCitationNumberSearch",
                                "WebDisallowCitationVehicleTagNumberSearch",
                                "WebDisallowSAOCaseNumberSearch",
                                "WebDisallowArrestingCaseNumberSearch",
                                "WebDisallowWarrantNumberSearch",
                                "WebDisallowDriverLicenseNumberSearch",
                                "WebDisallowDateSearch",
                                "WebDisallowPartyBirthYearSearch",
                                "WebDisallowPartyTypeSearch"
                            }.Any(x => !Current.User.CanAccess(x));
                            // These three rights count only for users with a PartyId above zero.
                            var res1 = Current.User.PartyId > 0 && new List<string>
                            {
                                "WebDisallowBookingNumberSearch",
                                "WebDisallowOBTSNumberSearch",
                                "WebDisallowAttorneyBarNumberSearch",
                            }.Any(x => !Current.User.CanAccess(x));
                            // Court type, case type and division searches count only when the user
                            // has court types, case types or divisions to choose from; Divisions
                            // is itself read from the cache.
                            var res2 = Current.User.CourtTypes.Count > 0 &&
                                       !Current.User.CanAccess("WebDisallowCourtTypeSearch");
                            var res3 = Current.User.CaseTypes.Count > 0 &&
                                       !Current.User.CanAccess("WebDisallowCaseTypeSearch");
                            var res4 = Divisions.Count > 0 &&
                                       !Current.User.CanAccess("WebDisallowDivisionSearch");
                            // Statute search has no precondition; a user whose only missing right
                            // is "WebDisallowStatuteSearch" still gets true here.
                            var res5 =
                                !Current.User.CanAccess("WebDisallowStatuteSearch");
                            // Non-short-circuit OR of already computed flags; false is stored when
                            // every applicable search is disallowed.
                            return res | res1 | res2 | res3 | res4 | res5;
                        }, false);
            }
        }

        public static IEnumerable<int> ReviewCases
        {
            get
            {
                // Lazy: the filter runs against ReviewCasesList each time the sequence is
                // enumerated, yielding only checked-out case ids.
                return ReviewCasesList.Where(x => x.ReviewState == ReviewCaseState.CheckedOut)
                    .Select(x => x.CaseId);
            }
        }

        public static WebPrefs WebPreferences
        {
            // Anonymous users get a blank WebPrefs without a service call; signed-in users'
            // preferences are loaded once and kept in the session.
            get { return WebSessionState.GetFromSession("User.WebPreferences",
                () => !Current.User.IsAnonymous ? DataAccess.GetWebPreferencesService().GetPreferences() : new WebPrefs(), new WebPrefs()); }
            set { HttpContext.Current.Session["User.WebPreferences"] = value; }
        }
        
        public static WebPrefs WebPreferencesNonCached
        {
            // Same choice as WebPreferences but queries the service on every read and stores
            // nothing.
            get { return !Current.User.IsAnonymous ? DataAccess.GetWebPreferencesService().GetPreferences() : new WebPrefs(); }
        }
        
        /// <summary>
        /// Builds a JSON object keyed by party id for only those parties in ps, each value carrying
        /// an empty data string and the stored color.
        /// </summary>
        public static string CalendarColors(HashSet<int> ps)
        {
            var calendar = DataAccess.GetWebPreferencesService().GetCalendarColors();
            IDictionary<string, object> res = new ExpandoObject();
            // Example: ps {7} with colors stored for parties 7 and 9 gives
            // {"7":{"data":"","color":...}}; an empty ps gives "{}", and a party listed twice
            // keeps the last color.
            calendar.Where(x => ps.Contains(x.PartyID)).ToList().ForEach(x => { res[x.PartyID.ToString()] = new {data = "", color = x.Color}; });
            return Newtonsoft.Json.JsonConvert.SerializeObject(res);
        }

        public static ReviewCases ReviewCasesList
        {
            get
            {
                // Fallback is null, and ReviewCases and CompleteCases read this list directly.
                return WebSessionState.GetFromSession("User.ReviewCases",
                    () => DataAccess.GetReviewCaseService().GetForParty(), null);
            }
            set { HttpContext.Current.Session["User.ReviewCases"] = value; }
        }

        public static SearchResults SearchResults
        {
            get { return WebSessionState.GetFromSession("User.SearchResults", () => new SearchResults(), new SearchResults()); }
            set { HttpContext.Current.Session["User.SearchResults"] = value; }
        }

        public static RecentActivity RecentActivity
        {
            get
            {
                // Built fresh on every read; documents are shown only when the user's primary
                // party type is a non-empty string.
                return new RecentActivity
                {
                    ShowDocuments = Current.User.PrimaryPartyType.Length > 0
                };
            }
        }

        public static RecentCases RecentCases
        {
            get
            {
                // Signed-in users' recent cases live in the service; only anonymous users use the
                // session list, which the setter always writes.
                if (!Current.User.IsAnonymous)
                    return DataAccess.GetRecentActivityService().RecentCases();
                return WebSessionState.GetFromSession("User.RecentCases", () => new RecentCases(), null);
            }
            set { HttpContext.Current.Session["User.RecentCases"] = value; }
        }

        public static DocumentTemplatePrompts DocumentTemplatePrompts
        {
            get
            {
                // Anonymous users get an empty prompt set instead of a service call;
                // DocumentTemplateFields below follows the same rule.
                if (!Current.User.IsAnonymous)
                    return DataAccess.GetDocumentTemplateService().GetDocumentTemplatePrompts();
                return new DocumentTemplatePrompts();
            }
        }

        public static DocumentTemplateFields DocumentTemplateFields
        {
            get
            {
                if (!Current.User.IsAnonymous)
                    return DataAccess.GetDocumentTemplateService().GetDocumentTemplateFields();
                return new DocumentTemplateFields();
            }
        }

        public static RecentCourtDockets RecentCourtDockets
        {
            get
            {
                // Session-only, with a null fallback.
                return WebSessionState.GetFromSession("User.RecentCourtDockets", () => new RecentCourtDockets(), null);
            }
            set { HttpContext.Current.Session["User.RecentCourtDockets"] = value; }
        }

        public static List<string> DocumentTemplateFolders
        {
            get
            {
                // Folders and subfolders are each loaded once per session under their own key;
                // both have a null fallback.
                return WebSessionState.GetFromSession("User.DocumentTemplateFolders",
                    () => DataAccess.GetDocumentTemplateService().GetFoldersForUser(), null);
            }
            set { HttpContext.Current.Session["User.DocumentTemplateFolders"] = value; }
        }

        public static List<string> DocumentTemplateSubFolders
        {
            get
            {
                return WebSessionState.GetFromSession("User.DocumentTemplateSubFolders",
                    () => DataAccess.GetDocumentTemplateService().GetSubFoldersForUser(), null);
            }
            set { HttpContext.Current.Session["User.DocumentTemplateSubFolders"] = value; }
        }

        public static IEnumerable<int> CompleteCases
        {
            get
            {
                // Same lazy filter as ReviewCases, but for cases in the Complete state.
                return ReviewCasesList.Where(x => x.ReviewState == ReviewCaseState.Complete).Select(x => x.CaseId);
            }
        }

        public static Statutes Statutes
        {
            // Statutes and Divisions go through GetFromCache with a null fallback and 60 as the
            // last argument, like WebSubscriptions.
            get { return WebSessionState.GetFromCache("User.Statutes", () => DataAccess.GetCurrentUserService().GetStatutes(), null, 60); }
        }

        public static Divisions Divisions
        {
            // Key is "User.Division", singular; SearchAccess reads its Count, and the value is
            // stored under a "User." key in the cache rather than the session.
            get { return WebSessionState.GetFromCache("User.Division", () => DataAccess.GetCurrentUserService().GetDivisionsForDropDown(), null, 60); }
        }

        public static SearchCases CaseUnsubscribeList
        {
            get
            {
                // Holds the case list produced by the subscription service and stores it in the
                // session; callers change it by assigning back through the setter.
                return WebSessionState.GetFromSession("User.CaseUnsubscribeList",
                    () => DataAccess.GetCaseSubscriptionListService().CaseUnsubscribeListForCurrentUser(),
                    new SearchCases());
            }
            set
            {
                HttpContext.Current.Session["User.CaseUnsubscribeList"] = value;
            }
        }

        public static WorkQueueTypes WorkQueueTypes
        {
            get
            {
                // Loaded for the user's PartyId on first need and kept in the session.
                return WebSessionState.GetFromSession("User.WorkQueueTypes",
                    () => DataAccess.GetWorkQueueService().GetWorkQueueTypes(Current.User.PartyId),
                    new WorkQueueTypes());
            }
            set
            {
                HttpContext.Current.Session["User.WorkQueueTypes"] = value;
            }
        }

        public static SearchResult CurrentSearchResult
        {
            get
            {
                // No search result exists until one is assigned; both the factory and the fallback
                // give null.
                return WebSessionState.GetFromSession<SearchResult>("User.CurrentSearchResult",
                    () => null, null);
            }
            set
            {
                HttpContext.Current.Session["User.CurrentSearchResult"] = value;
            }
        }

        public static RecentSearches RecentSearches
        {
            get
            {
                // Starts as an empty RecentSearches, which AddRecentSearch then grows and assigns
                // back.
                return WebSessionState.GetFromSession("User.RecentSearches",
                    () => new RecentSearches(), null);
            }
            set
            {
                HttpContext.Current.Session["User.RecentSearches"] = value;
            }
        }

        public static eFileParty CurrentAddCaseParty
        {
            get
            {
                // New parties are built with eFileParty(0, true) when nothing is stored yet.
                return WebSessionState.GetFromSession("User.CurrentAddCaseParty",
                    () => new eFileParty(0, true), null);
            }
            set
            {
                HttpContext.Current.Session["User.CurrentAddCaseParty"] = value;
            }
        }

        public static eFile eFiling
        {
            get
            {
                // The e-filing draft lives under "User.eFile" and is replaced only by assignment.
                return WebSessionState.GetFromSession("User.eFile",
                    () => new eFile(), null);
            }
            set
            {
                HttpContext.Current.Session["User.eFile"] = value;
            }
        }

        /// <summary>
        /// True only when the user has a court type with AllowEFile whose id equals courtTypeId and
        /// the user also has the eFileDocuments flag; null or empty court types give false.
        /// </summary>
        public static bool CanEFileOnExistingCaseForCourtTypeId(int courtTypeId)
        {
            var res = false;
            if (Current.User.CourtTypes != null && Current.User.CourtTypes.Count() > 0)
            {
                res = Current.User.CourtTypes.Any(x => x.AllowEFile && x.CourtTypeId == courtTypeId) &&
                      Current.User.eFileDocuments;
            }
            return res;
        }

        public static bool CanEFileOnExistingCaseForCourtType(string courtType)
        {
            var res = false;
            if (Current.User.CourtTypes != null && Current.User.CourtTypes.Count() > 0)
            {
                // Same rule matched by name using a current-culture, case-insensitive comparison,
                // so "circuit" matches a court type named "Circuit".
                res = Current.User.CourtTypes.Any(
                    x =>
                        x.AllowEFile &&
                        string.Compare(x.CourtType, courtType, StringComparison.CurrentCultureIgnoreCase) == 0) &&
                      Current.User.eFileDocuments;
            }
            return res;
        }

        public static bool AllSearchReportSelected()
        {
            // Checks every case of the current search against the selection hash using the
            // "CaseId|PartyId" key; a search with no cases counts as fully selected.
            return CurrentSearchResult.Cases.All(
                x =>
                    SearchReportSelectedItemsHash.Contains(
                        x.CaseId + "|" + x.PartyId));
        }
        
        public static void AddRecentCase(int caseId, string caseNumber, string caseVs, string caseStatus, string judge, DateTime lastOpened)
        {
            var rc = new RecentCase();

            // Rejects blank or whitespace-only case numbers and non-positive ids before anything
            // is stored.
            if (string.IsNullOrEmpty(caseNumber) || caseNumber.Trim().Length == 0) return;
            if (caseId <= 0) return;

            rc.CaseId = caseId;
            rc.CaseNumber = caseNumber;
            rc.CaseStatus = caseStatus;
            rc.CaseStyle = caseVs;
            rc.Judge = judge;
            rc.LastOpened = lastOpened;

            // Signed-in users hand the case to the recent-activity service, which handles storage;
            // the session list below is used only for anonymous users.
            if (!Current.User.IsAnonymous)
            {
                DataAccess.GetRecentActivityService().AddCase(rc);
                return;
            }

            var list = RecentCases;
            var found = false;
            // A case already in the list is neither added again nor updated with the new details.
            foreach (RecentCase r in list)
            {
                if (r.CaseId == caseId)
                {
                    found = true;
                    break;
                }
            }

            if (!found) list.Add(rc);
            // Assigning back writes the list into the session.
            RecentCases = list;
        }
        
        public static void AddSearchCase(string caseNumber)
        {
            // Compares case numbers with ordinal, case-sensitive equality, so "ab-1" and "AB-1"
            // are both kept.
            if (!SearchCases.Any(sc => sc.CaseNumber == caseNumber))
            {
                var rc = new SearchCase();
                rc.CaseNumber = caseNumber;
                var list = SearchCases;
                list.Add(rc);
                SearchCases = list;
            }

        }
        
        public static void AddRecentSearch(SearchResult search)
        {
            var list = RecentSearches;
            var searchType = false;

            try
            {
                // Unknown or null search types make Enum.Parse throw; the empty catch leaves
                // searchType false, so the plain SearchArgument is used.
                searchType = Enum.Parse(typeof(SearchType), search.SearchType).Equals(SearchType.PartyName);
            }
            catch
            {
            }

            // Party name searches remember the argument as the user typed it; other types use the
            // processed SearchArgument.
            var arg = searchType ? search.SearchArgumentOriginal : search.SearchArgument;
            var found = false;
            foreach (RecentSearch s in list)
            {
                // A duplicate needs the same argument (case-sensitive), the same search type
                // (case-insensitive) and an equal Filter; a duplicate is left where it is, with
                // its LastSearch unchanged.
                if (string.Equals(s.Arg, arg, StringComparison.CurrentCulture) && string.Equals(s.SearchType, search.SearchType, StringComparison.CurrentCultureIgnoreCase) && s.Filter.Equals(search.Filter))
                {
                    found = true;
                    break;
                }
            }

            if (!found)
            {
                var rc = new RecentSearch
                {
                    SearchType = search.SearchType,
                    SearchTypeDescription = search.SearchTypeDescription,
                    LastSearch = DateTime.Now,
                    Arg = arg,
                    QueryString = search.QueryString,
                    Filter = search.Filter,
                    Result = search
                };

                // Newest first; with 10 entries already, the insert makes 11 and RemoveRange(10,
                // 1) drops the oldest, so at most 10 are kept.
                list.Insert(0, rc);

                if (list.Count > 10)
                    list.RemoveRange(10, list.Count - 10);
            }

            // Written back even when nothing was added.
            RecentSearches = list;

            // The case results are passed to SearchResults.Create on every call, including
            // duplicate searches, then stored back in the session.
            var rcases = SearchResults;
            rcases.Create(search.Cases);
            SearchResults = rcases;
        }
        
        public static void ClearRecent()
        {
            // For signed-in users RecentCases is read from the service, so this only resets the
            // session copy they do not see.
            RecentCases = new RecentCases();
            RecentSearches = new RecentSearches();
        }

        /// <summary>True while nobody is signed in (the session's user has no party).</summary>
        public static bool IsAnonymous => Current.User.IsAnonymous;

        public static bool CanEditPartyCalendars()
        {
            // Asked of the service once per session; false is the fallback.
            return WebSessionState.GetFromSession("User.CanEditPartyCalendars", () => DataAccess.GetCurrentUserService().CanEditPartyCalendars(), false);
        }

        public static List<CalendarQueue> GetCalendarQueueList()
        {
            // Not cached: every call goes to the court event service.
            return DataAccess.GetCourtEventService().GetCalendarQueue();
        }

        /// <summary>
        /// Missing settings and values that are not "true" or "false" (case-insensitive) yield
        /// false, so "1" or an empty value hides the column.
        /// </summary>
        private static bool GetAccessSetting(string setting, string group)
        {
            bool res = false;
            bool.TryParse(Settings.Setting(setting, group)?.SettingValue, out res);
            return res;
        }

        /// <summary>
        /// Stores the access check as a delegate so it runs when the column list is evaluated,
        /// against whichever user is current then, not when the list is built.
        /// </summary>
        private static void AddCourtDocketCaseColumn(List<CourtDocketCasesColumnItem> res, string name, string col, string desc, Func<EventCase, object> sort, Func<bool> access, bool cannotsort = false)
        {
            res.Add(new CourtDocketCasesColumnItem
            {
                Name = name,
                Access = access,
                Description = desc,
                Column = col,
                Sort = sort,
                CannotSort = cannotsort,
            });
        }

        /// <summary>
        /// Runs once, before the first use of any WebUser member, and builds the single column list
        /// shared by all users.
        /// </summary>
        static WebUser()
        {
            var list = new List<CourtDocketCasesColumnItem>();

            // The Column text may be HTML markup, here an inline image header; the column is for
            // judges only and cannot be sorted.
            AddCourtDocketCaseColumn(list, "flagcolumn", "<img src='data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAABAAAAAQCAYAAAAf8/9hAAAB10lEQVR4AZ1TQ6AbYRjcSqfi1ltscxGvatu2bdu2bdu2rXNte5I8M/rN+TiExWIprFeI9JLRNYBCe9pjz1wxX4+cb4r0zkTsUjBAg3aNrtscti+RuzJJA5Ak6aMmsP9DU9gv9VbU7w8gORPq9GhwmZ7OocOWhlhxZSomHR+yJ2EAtVpdjh7J/QtOZzH4QCfsvr8Sx56tQvcdDacnBCA2rDyOmcmj0coamH12BA49Xo89jyZj+Y1mqLXcXwf/4wD4Bgg/6EkBdNvRAutuzMHhJ6uw8W4vLLhSGyOP8V/4+X5X2sf/BQBQXjpETeXATgpi5L4+2PNgFfY+moWVt1pg5sUqGHKURZut7Bd6ZrCVdZK/WD6AqlWrXlNU07y1DnDObLuk5elV5+f+X3VtMBZdq4uJZ0T0PRBC880saq6oioar236uv7zDRf+4KpPSAPR6fTmSJP8YDAZ/pjlVpgiq1ktrHu64gUbnrSQ6bvejwToOdVc2wIg9kzBu57QvTea04dMAfD7fMrfb/SKnc/5ndPswncM0WDXLOUrzwjTECH5CtXc9VgzY1GFJD3WWCQzDfDcajT2JVIrdbu9M0/QPItUS+fzS5XKti8HK2Kkc+fxBKpVWTBUgDOPcmwvgEs3nAAAAAElFTkSuQmCC' />", "Flag", null, () => Current.User.IsJudge, cannotsort: true);


            AddCourtDocketCaseColumn(list, "completecolumn", "Complete", "Complete", null, () => Current.User.IsJudge, cannotsort: true);

            // Empty header text and always visible; sorting is off for this and the two columns
            // above since they have no sort key.
            AddCourtDocketCaseColumn(list, "caseinformationcolumn", "", "Case Information", null, () => true, cannotsort: true);


            AddCourtDocketCaseColumn(list, "partynamecolumn", "Name", "Defendant Name", e => e.PartyName, () => true);

            // Columns gated by GetAccessSetting read the "Web.CourtDocket" setting group each time
            // their access check runs.
            AddCourtDocketCaseColumn(list, "plaintiffnamecolumn", "Plaintiff", "Plaintiff Name", e => e.Plaintiff, () => GetAccessSetting("ShowPlaintiffColumn", "Web.CourtDocket"));

            // Shown only when the user has the WebViewHiddenDockets flag.
            AddCourtDocketCaseColumn(list, "activeprocesscolumn", "Process", "Active Process", e => e.ActiveProcess, () => Current.User.WebViewHiddenDockets);
            
            AddCourtDocketCaseColumn(list, "casenumbercolumn", "Case #", "Case Number", e => e.CaseNumber, () => true);

            AddCourtDocketCaseColumn(list, "filedatecolumn", "File Date", "File Date", e => e.FileDate, () => true);

            AddCourtDocketCaseColumn(list, "statutecolumn", "Statute", "Statute", e => e.StatuteShortDescription, () => GetAccessSetting("ShowStatuteColumn", "Web.CourtDocket"));

            AddCourtDocketCaseColumn(list, "custodycolumn", "Custody", "Custody Location", e => e.CustodyLocation, () => GetAccessSetting("ShowCustodyColumn", "Web.CourtDocket"));

            AddCourtDocketCaseColumn(list, "attorneycolumn", "Defense Attorney", "Attorney", e => e.DefenseAttorney, () => true);


            AddCourtDocketCaseColumn(list, "startcolumn", "Start", "Event Start", e => e.StartDateTime, () => GetAccessSetting("ShowStartDateColumn", "Web.CourtDocket"));

            AddCourtDocketCaseColumn(list, "endcolumn", "End", "Event End", e => e.EventEndDateTime, () => GetAccessSetting("ShowEndDateColumn", "Web.CourtDocket"));

            AddCourtDocketCaseColumn(list, "motioncolumn", "Motion", "Motion Type", e => e.MotionEventType, () => GetAccessSetting("ShowMotionEventTypeColumn", "Web.CourtDocket"));

            AddCourtDocketCaseColumn(list, "typecolumn", "Type", "Event Type", e => e.EventDescription, () => true);



            AddCourtDocketCaseColumn(list, "appearancecolumn", "Appearance", "Appearance Reason", e => e.AppearanceReason, () => Current.User.CanAccess("WebEditCaseEventAppearance"));

            // Visible when the user holds either of the two remark rights.
            AddCourtDocketCaseColumn(list, "remarkcolumn", "Remark", "Remark", e => e.Remark, () => Current.User.CanAccess("WebCourtDocketRemarkColumnAccess") || Current.User.CanAccess("WebAddCaseEventRemark"));

            AddCourtDocketCaseColumn(list, "courtresultcolumn", "Result", "Court Result", e => e.CourtResult, () => true);

            // Judges only; sorts by the days pending value.
            AddCourtDocketCaseColumn(list, "pendingcolumn", "Pending", "Pending", e => e.DaysPending, () => Current.User.IsJudge);


            // Header markup includes a select-all checkbox with class requestFileCheckBoxAll; the
            // trailing true is the cannotsort argument passed by position.
            AddCourtDocketCaseColumn(list, "requestcolumn", "<label style='font-size: 7px;'>Request<input style='margin-left: 13px !important;' type='checkbox' class='requestFileCheckBoxAll' /></label>", "Request", null, () => Current.User.WebViewCaseFileRequests, true);

            // Continuances and bond amount columns each depend on their own right and both sort by
            // case number.
            AddCourtDocketCaseColumn(list, "continuancescountcolumn", "Continuances", "Continuances", e => e.CaseNumber, () => Current.User.CanAccess("WebViewCourtDocketContinuances"));

            AddCourtDocketCaseColumn(list, "bondamountavailablecolumn", "Bond Amount Available", "Bond Amount Avl", e => e.CaseNumber, () => Current.User.CanAccess("WebViewBondAmountAvailable"));

            // Assigned last, so the field is set only once every column has been added.
            CourtDocketCasesColumnsList = list;
        }
    }
}

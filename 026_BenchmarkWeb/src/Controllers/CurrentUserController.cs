/*
 * Handles the signed-in user's account actions over HTTP: sign-in by password, by user code or as
 * a cashier, sign-out, password change and reset, per-user preferences, work queue types, calendar
 * and document-signing access lists, and search-result selection for reports. Password sign-in
 * runs Login → LoginHelper → AutoLoginHelper, which stores the resulting user in Current.User.
 * Failed attempts are counted in Current.Cache under "WebAccountLock_" keys and checked before
 * each attempt. Preference actions all read WebUser.WebPreferencesNonCached, change it, save it
 * through the preferences service and then assign it to WebUser.WebPreferences. When a password
 * has expired, LoginHelper keeps the credentials in session for SubmitResetPassword to use.
 */
using Benchmark.Business;
using Benchmark.Core;
using BenchmarkWeb.Application;
using BenchmarkWeb.Extensions;
using BenchmarkWeb.Helpers;
using BenchmarkWeb.Models;
using BenchmarkWeb.Security;
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Web;
using System.Web.Mvc;
using System.Web.Script.Serialization;
using System.Web.SessionState;
using Report = Benchmark.Business.Report;
using Party = Benchmark.Business.Party;
using Settings = Benchmark.Business.Settings;

namespace BenchmarkWeb.Controllers
{
    /// <summary>
    /// Every action needs the GlobalAuthorize attribute's check; the business services arrive
    /// through the constructor, and other calls go through DataAccess, Current and WebUser.
    /// </summary>
    [GlobalAuthorize]
    public class CurrentUserController : Controller
    {
        /// <summary>
        /// Business service used for every sign-in, sign-out and password change; its results are
        /// cast to BenchmarkWeb.Application.CurrentUser before they are stored.
        /// </summary>
        private readonly Benchmark.Business.CurrentUser _currentUserService;
        private readonly Report _reportService;
        private readonly Party _partyService;
        /// <summary>
        /// Supplies the lockout settings "WebAccountLockTime" and "WebAccountLockCount" and the
        /// "EnforceNewPasswordSecurity" switch.
        /// </summary>
        private readonly Settings _settingsService;
        private readonly WebPreferences _webPreferencesService;
        private readonly WorkQueue _workQueueService;
        public CurrentUserController(Benchmark.Business.CurrentUser currentUserService, Report reportService,
                                     Party partyService, Settings settingsService, WebPreferences webPreferencesService, WorkQueue workQueueService)
        {
            _settingsService = settingsService;
            _partyService = partyService;
            _currentUserService = currentUserService;
            _reportService = reportService;
            _webPreferencesService = webPreferencesService;
            _workQueueService = workQueueService;
        }

        [HttpPost]
        public string AutoLogin(string userCode)
        {
            // Passes no password, so AutoLoginHelper signs in through the service's
            // single-argument Login, and byUserCode lets LoginHelper skip its non-empty password
            // check.
            return LoginHelper(userCode, byUserCode: true);
        }

        [HttpPost]
        public string ChangePassword(string oldPassword, string newPassword, string confirmPassword)
        {
            // Filled by the service through ref when the change fails, and returned unchanged to
            // the caller.
            string errorMessage = string.Empty;
            var currentUserService =
                (BenchmarkWeb.Application.CurrentUser)_currentUserService.ChangePassword(oldPassword, newPassword,
                                                                                         confirmPassword,
                                                                                         ref errorMessage, false);
            // A non-null result means the change succeeded; that user then replaces Current.User
            // and the client receives the literal "True".
            if (currentUserService != null)
            {
                Current.User = currentUserService;
                return "True";
            }
            return errorMessage;
        }

        public void UpdateSearchReportSelectedAll(bool isChecked)
        {
            // With no current search result there is nothing to select from, so the stored
            // selection is left as it is.
            if (WebUser.CurrentSearchResult == null)
                return;

            // Checking selects every case of the current result as (case, party) pairs and
            // replaces any earlier selection; unchecking clears the selection to null rather than
            // to an empty list.
            if (isChecked)
                WebUser.SearchReportSelectedItems =
                    WebUser.CurrentSearchResult.Cases.Select(x => new SearchReportSelectedItem { caseid = x.CaseId, partyid = x.PartyId }).ToList();
            else
                WebUser.SearchReportSelectedItems = null;
        }

        public bool UpdateSearchReportSelected(int caseId, int partyId, bool isChecked)
        {
            var selectedItems = WebUser.SearchReportSelectedItems;
            // The selection may be null, so the lookup yields null for both "no list" and "pair
            // not in list".
            var item = selectedItems?.FirstOrDefault(x => x.caseid == caseId && x.partyid == partyId);

            // Only changes the list when the request differs from its current state: removing a
            // pair that is absent or adding a pair that is already there does nothing, which keeps
            // duplicate pairs out.
            if (!isChecked && item != null)
                selectedItems.Remove(item);
            else if (isChecked && item == null)
            {
                // The first checked box creates the list.
                if (selectedItems == null)
                    selectedItems = new List<SearchReportSelectedItem>();
                selectedItems.Add(new SearchReportSelectedItem { caseid = caseId, partyid = partyId });
            }

            // Written back because the list may have been created just above.
            WebUser.SearchReportSelectedItems = selectedItems;

            // Returns whatever WebUser.AllSearchReportSelected reports after the change, so the
            // client can update its select-all box.
            return WebUser.AllSearchReportSelected();
        }

        public ActionResult RunReport(string key)
        {
            // Stays null when nothing is selected, so the PDF result then carries no document and
            // the report service is not called.
            byte[] result = null;

            List<string> paramList = new List<string>();

            var selectedItems = WebUser.SearchReportSelectedItems;
            if (selectedItems != null)
            {
                // Builds pipe-separated name|value parameters with ids in selection order, so
                // party and case lists line up by position; for pairs (10,1) and (20,2) this gives
                // "PartyIds|1,2" and "CaseIds|10,20".
                paramList.Add("PartyIds|" + string.Join(",", selectedItems.Select(x => x.partyid)));
                paramList.Add("CaseIds|" + string.Join(",", selectedItems.Select(x => x.caseid)));
                result = _reportService.RunReport(key, paramList.ToArray());
            }

            return new PDFResult
            {
                Document = result,
                Title = "Report Viewer"
            };
        }

        public ActionResult PrintPDF(string url)
        {
            // The URL is cast to object so that View uses it as the model instead of as a master
            // page name.
            return View("PrintPage", (object)url);
        }

        public ActionResult GetCalendarEditorSection()
        {
            return PartialView("~/Views/Home/Settings/CalendarVisibilityList.ascx");
        }

        public ActionResult GetDocumentTemplateAccessSignEditorSection()
        {
            return PartialView("~/Views/Home/Settings/DocumentTemplateSignAccessList.ascx");
        }

        public void SaveWorkQueueTypes(List<WorkQueueType> items, string sortOrder)
        {
            // The sort order is saved and cached on every call, even when the type list itself is
            // not saved.
            var prefs = WebUser
                .WebPreferencesNonCached;
            prefs.WorkQueueOrderSort = sortOrder;
            _webPreferencesService.SavePreferences(prefs);
            WebUser.WebPreferences = prefs;
            // Items are saved only when at least one posted id is not in the session's
            // WorkQueueTypes; when every id is already known, including when the list is empty,
            // the method returns here.
            if (items.All(x => WebUser.WorkQueueTypes.Any(y => y.WorkQueueTypeID == x.WorkQueueTypeID))) return;
            _workQueueService.SaveWorkQueueTypes(items);
            // Cleared after the store changes, so the stale type list is not kept in WebUser.
            WebUser.WorkQueueTypes = null;
        }

        public ActionResult GetWorkQueueTypesSection()
        {
            return PartialView("~/Views/Home/Settings/WorkQueueTypesList.ascx");
        }

        public void RemoveWorkQueueType(int workQueueTypeId)
        {
            // An id that is not among the user's WorkQueueTypes is ignored without an error;
            // UpdateWorkQueueType below applies the same check.
            if (!WebUser.WorkQueueTypes.Any(x => x.WorkQueueTypeID == workQueueTypeId)) return;
            _workQueueService.RemoveWorkQueueType(workQueueTypeId);
            WebUser.WorkQueueTypes = null;
        }

        public void UpdateWorkQueueType(int workQueueTypeId, string text)
        {
            if (!WebUser.WorkQueueTypes.Any(x => x.WorkQueueTypeID == workQueueTypeId)) return;
            _workQueueService.UpdateWorkQueueType(workQueueTypeId, text);
            WebUser.WorkQueueTypes = null;
        }

        public void AddWorkQueueType(string description)
        {
            // Adding has no such check, and the cached list is cleared the same way afterwards.
            _workQueueService.AddWorkQueueType(description);
            WebUser.WorkQueueTypes = null;
        }

        public void AddCalendarEditorParty(int webroleid)
        {
            // Calendar and document-signing access calls go straight to services from DataAccess
            // and do not touch any WebUser state.
            DataAccess.GetCourtEventService().AddCalendarEditorParty(webroleid);
        }

        public void RemoveCalendarEditorParty(int partyId, int webroleid)
        {
            DataAccess.GetCourtEventService().RemoveCalendarEditorParty(partyId, webroleid);
        }

        public void SaveCalendarEditorParty(int partyid, bool queue, string eventtypes)
        {
            DataAccess.GetCourtEventService().SaveCalendarEditorParty(partyid, queue, eventtypes);
        }

        public void AddDocumentTemplateSignAccessParty(int partyId)
        {
            DataAccess.GetSettingsService().AddDocumentTemplateSignAccessParty(partyId);
        }

        public void RemoveDocumentTemplateSignAccessParty(int partyId)
        {
            DataAccess.GetSettingsService().RemoveDocumentTemplateSignAccessParty(partyId);
        }

        [HttpPost]
        public void ChangePrefs(string defaultCaseTab,
                                string defaultSearchOption,
                                string defaultDocumentFilterEnabled,
                                string defaultHomePage,
                                string defaultCourtDocketJudge,
                                string plaintiffDefault,
                                string defendantDefault,
                                string judgeDefault,
                                string attorneyDefault,
                                string includeAliasDefault,
                                string matchOn,
                                string defaultCaseFileRequestLocation,
                                string defaultNoteSecurity,
                                string defaultCaseFileRequestRequestor,
                                string todayButtonAction,
                                string annotationFontFamily,
                                string annotationFontSize,
                                string defaultImageFitTo)
        {
            // Starts from the stored preferences, so fields not posted here keep their values;
            // assigning the saved object to WebUser.WebPreferences afterwards keeps the cached
            // copy in step.
            var prefs = WebUser.WebPreferencesNonCached;
            // Display labels become stored codes: an unknown case tab becomes "tabSummary" and an
            // unknown search option becomes "Name".
            prefs.DefaultCaseTab = NormalizeCaseTab(defaultCaseTab);
            prefs.DefaultSearchOption = NormalizeSearchOption(defaultSearchOption);
            // A null value for the document filter throws here, before anything is saved.
            prefs.DefaultDocumentFilterEnabled = NormalizeDocumentFilterEnabled(defaultDocumentFilterEnabled);
            prefs.DefaultHomePage = defaultHomePage;
            prefs.AttorneyDefault = attorneyDefault;
            prefs.PlaintiffDefault = plaintiffDefault;
            prefs.DefaultCaseFileRequestLocation = defaultCaseFileRequestLocation;
            prefs.DefaultCaseFileRequestRequestor = defaultCaseFileRequestRequestor;
            prefs.DefaultNoteSecurity = defaultNoteSecurity;
            prefs.DefendantDefault = defendantDefault;
            prefs.JudgeDefault = judgeDefault;
            prefs.IncludeAliasDefault = includeAliasDefault;
            prefs.DefaultCourtDocketJudge = defaultCourtDocketJudge;
            prefs.CaseHistoryMatchingCasesCriteria = matchOn;
            prefs.TodayButtons = todayButtonAction;
            prefs.AnnotationFontFamily = annotationFontFamily;
            // Convert.ToInt32 gives 0 for null and throws FormatException for text such as "12px",
            // in which case nothing is saved.
            prefs.AnnotationFontSize = Convert.ToInt32(annotationFontSize);
            prefs.DefaultImageFitTo = defaultImageFitTo;

            _webPreferencesService.SavePreferences(prefs);
            WebUser.WebPreferences = prefs;
        }
        [HttpPost]
        public void ChangePrefsCalendar(string calendarColor, string defaultCalendarView)
        {
            var prefs = WebUser.WebPreferencesNonCached;
            prefs.CalendarColor = calendarColor;
            prefs.DefaultCalendarView = defaultCalendarView;

            _webPreferencesService.SavePreferences(prefs);
            WebUser.WebPreferences = prefs;
        }

        [HttpPost]
        public void ChangePrefsTasks(string defaultTasksSort, string defaultTasksSortDirection, string defaultTasksFilter)
        {
            var prefs = WebUser.WebPreferencesNonCached;
            prefs.DefaultTasksSort = defaultTasksSort;
            prefs.DefaultTasksSortDirection = defaultTasksSortDirection;
            prefs.DefaultTasksFilter = defaultTasksFilter;

            _webPreferencesService.SavePreferences(prefs);
            WebUser.WebPreferences = prefs;
        }

        [HttpPost]
        public void ChangePrefsCaseSummary(string summaryDocketsView, string summarySections)
        {
            var prefs = WebUser.WebPreferencesNonCached;
            // Invalid or null JSON is ignored: the current CaseSummarySection list stays, and the
            // dockets view below is still saved.
            try
            {
                prefs.CaseSummarySection = JsonConvert.DeserializeObject<List<CaseSummarySection>>(summarySections);
            }
            catch
            {

            }
            prefs.SummaryDocketsView = summaryDocketsView;

            _webPreferencesService.SavePreferences(prefs);
            WebUser.WebPreferences = prefs;
        }

        [HttpPost]
        public void ChangePrefsCourtDocket(string courtDocketCasesCompleteFilter, string courtDocketCasesResultFilter, string courtDocketCasesSort,
                                           string courtDocketCasesSortDirection, string courtDocketCasesColumns,
                                           string courtDocketCasesGrouped, string courtDocketCasesGroupedEventType,
                                           string courtDocketCasesSplit, string courtDocketCasesShowPendingColor)
        {
            var prefs = WebUser.WebPreferencesNonCached;
            try
            {
                // As in ChangePrefsCaseSummary, column JSON that cannot be read leaves the current
                // column list untouched.
                prefs.CourtDocketCasesColumns = JsonConvert.DeserializeObject<List<CourtDocketCasesColumn>>(courtDocketCasesColumns);
            }
            catch
            {

            }
            prefs.CourtDocketCasesCompleteFilter = courtDocketCasesCompleteFilter;
            prefs.CourtDocketCasesResultFilter = courtDocketCasesResultFilter;
            prefs.CourtDocketCasesSort = courtDocketCasesSort;
            prefs.CourtDocketCasesSortDirection = courtDocketCasesSortDirection;
            // Only the exact lowercase "yes" sets these flags; "Yes", "true" or null give false.
            prefs.CourtDocketsGrouped = courtDocketCasesGrouped == "yes";
            prefs.CourtDocketsCasesCaseSummary = courtDocketCasesSplit == "yes";
            // Inverted: the client sends whether to show the pending colour and the preference
            // stores whether to hide it, so anything but "yes" hides it.
            prefs.CourtDocketCasesHidePendingColor = courtDocketCasesShowPendingColor != "yes";
            prefs.CourtDocketsGroupedEventType = courtDocketCasesGroupedEventType == "yes";
            _webPreferencesService.SavePreferences(prefs);
            WebUser.WebPreferences = prefs;
        }
        public ActionResult Index()
        {
            return View();
        }

        public void KeepLoggedIn()
        {
            // Stores the server's local time as text in the session.
            Current.Session["KeepMeLoginLastUsed"] = DateTime.Now.ToString();
        }

        [HttpPost]
        [ActionSessionState(SessionStateBehavior.Default)]
        public string Login(string username, string password, bool cashier = false)
        {
            // A locked account gets the wait message without its password being checked, and that
            // attempt does not add to the failure count.
            if (AccountLocked(username))
            {
                return GetLockOutMessage(username);
            }

            string message;
            if (cashier)
            {
                message = LoginHelper_Cashier(username, password);
            }
            else
            {
                message = LoginHelper(username, password);
            }

            bool result;
            // Success means the reply parses as a boolean true. A reply such as
            // "True,PasswordExpired" does not parse, so it takes the failure branch below and also
            // counts toward the lock.
            bool.TryParse(message, out result);
            // A user who holds the "WebDisallowSearching" right is refused even with correct
            // credentials; the session is cleared and the lock counter is neither reset nor
            // raised.
            if (result && Current.User.CanAccess("WebDisallowSearching"))
            {
                Current.Session.Clear();
                return ("User does not have access to login.");
            }
            if (result)
            {
                // Success removes both lock entries, so later failures count again from zero.
                RemoveLockAccount(username);
            }
            else
            {
                LockAccount(username);
            }
            return message;
        }

        /// <summary>
        /// Builds the remaining wait from the stored unlock time; 2 minutes 5 seconds reads "2
        /// minute(s) and 5 second(s)", 40 seconds reads "40 second(s)", and a wait that is zero or
        /// past leaves the gap empty.
        /// </summary>
        private string GetLockOutMessage(string username)
        {
            var time = GetAccountLockedTime(username);
            string timeFriend = "";
            if (time.Minutes > 0) { timeFriend = $"{time.Minutes} minute(s)"; }
            if (time.Seconds > 0)
            {
                if (!string.IsNullOrWhiteSpace(timeFriend))
                {
                    timeFriend += " and ";
                }
                timeFriend += $"{time.Seconds} second(s)";
            }
            return "Your account has been locked for too many login attempts, please wait " + timeFriend + " before trying to login again.";
        }

        /// <summary>
        /// Records one failed attempt, but only when "WebAccountLockTime" is positive; otherwise
        /// nothing is stored and AccountLocked never finds a count.
        /// </summary>
        private void LockAccount(string username)
        {
            var lockTimeMinutes = _settingsService.AsInt32("WebAccountLockTime");

            if (lockTimeMinutes <= 0)
                return;

            // A null cache result counts as 0, so the first failure stores 1.
            int newAccountLockCount = (Current.Cache.Get<int?>("WebAccountLock_" + username) ?? 0) + 1;
            var lockTime = DateTime.UtcNow.AddMinutes(lockTimeMinutes);
            // Each failure re-inserts the count with a fresh absolute expiry, so the lock window
            // restarts from the latest failure, and the whole count disappears once that window
            // passes without a new failure.
            Current.Cache.Insert("WebAccountLock_" + username, newAccountLockCount, lockTime, TimeSpan.Zero);
            // The unlock time outlives the counter by one minute and is what GetLockOutMessage
            // shows.
            Current.Cache.Insert("WebAccountLock_" + username + "_Time", lockTime, lockTime.AddMinutes(1), TimeSpan.Zero);
        }

        /// <summary>
        /// Locked once the failure count reaches "WebAccountLockCount"; with a limit of 3 the third
        /// failure stores 3, and the next attempt sees 3 &lt; 3 false and is refused. A limit of 0
        /// or less turns the check off.
        /// </summary>
        private bool AccountLocked(string username)
        {
            int accountsLockCount = _settingsService.AsInt32("WebAccountLockCount");

            if (accountsLockCount <= 0)
                return false;

            int? accountLockCount = Current.Cache.Get<int?>("WebAccountLock_" + username);
            return accountLockCount != null && !(accountLockCount.Value < accountsLockCount);
        }

        private TimeSpan GetAccountLockedTime(string username)
        {
            // With no stored time, GetValueOrDefault gives DateTime.MinValue, so the result is a
            // large negative span and the message shows no time.
            return (Current.Cache.Get<DateTime?>("WebAccountLock_" + username + "_Time").GetValueOrDefault() - DateTime.UtcNow);
        }

        private void RemoveLockAccount(string username)
        {
            // Keyed to the same setting as LockAccount, since when it is not positive no entries
            // were written.
            if (_settingsService.AsInt32("WebAccountLockTime") <= 0)
                return;

            Current.Cache.Remove("WebAccountLock_" + username);
            Current.Cache.Remove("WebAccountLock_" + username + "_Time");
        }

        [ActionSessionState(SessionStateBehavior.Default)]
        public ActionResult LogOut()
        {
            // The service sign-out runs before the session is abandoned; the browser is then sent
            // to Home/Index.
            _currentUserService.LogOut();
            Current.Session.Abandon();
            return RedirectToAction("Index", "Home");
        }

        [HttpGet]
        public ActionResult ResetPasswordDialogBox()
        {
            return PartialView();
        }

        [HttpGet]
        public string SubmitResetPassword(string newPassword, string newPasswordConfirm, bool updateLastLogin)
        {
            var errorMessage = string.Empty;
            // These session values are written by LoginHelper when it finds an expired password,
            // and again below after a failed reset.
            var user = Convert.ToString(Current.Session["CurrentExpiredUserName"]);
            var password = Convert.ToString(Current.Session["CurrentExpiredPassword"]);

            // Signs the expired user in again with the stored password as a non-cashier, and
            // ignores the result, before changing the password.
            AutoLoginHelper(user, password, false);

            // The old password is passed as empty and the last argument is true here, unlike
            // ChangePassword above.
            var currentUserService =
                _currentUserService.ChangePassword(
                                                      "",
                                                      newPassword, newPasswordConfirm, ref errorMessage, true);

            if (updateLastLogin && (currentUserService != null))
            {
                // The last sign-in date is updated only when the change succeeded and the caller
                // asked for it.
                _partyService.UpdateUserLastLogin(Current.User.PartyId);
            }

            if (currentUserService != null)
            {
                Current.User = (BenchmarkWeb.Application.CurrentUser)currentUserService;
                return "True";
            }

            // After a failed change the session is emptied except for the expired credentials,
            // which are put back so the user can try again, and a new UniqueGUID is issued.
            Current.Session.Clear();
            Current.Session["CurrentExpiredUserName"] = user;
            Current.Session["CurrentExpiredPassword"] = password;
            WebUser.UniqueGUID = Guid.NewGuid().ToString();

            return errorMessage;
        }

        internal void Login(string userCode)
        {
            // Signs in by user code without clearing the session, checking password expiry or
            // updating the last sign-in date, and discards the result.
            AutoLoginHelper(userCode);
        }

        //Case Tabs
        internal string NormalizeCaseTab(string caseTab)
        {
            // Maps the tab label shown to the user to the tab element id saved in preferences;
            // null and unknown labels fall to "tabSummary".
            switch (caseTab)
            {
                case "Summary": return "tabSummary";
                case "History": return "tabHistory";
                case "Dockets": return "tabDocketViewer";
                case "Notes": return "tabNotes";
                case "Payment Plans": return "tabPaymentPlans";
                case "Charges": return "tabCharges";
                case "Citations": return "tabCitations";
                case "Bonds": return "tabBonds";
                case "Email": return "tabCaseEmails";
                case "Document Management": return "tabOrdersManager";
                case "Redemptions": return "tabRedemptions";
                case "Cures": return "tabCures";
                case "Foreclosures": return "tabForeclosures";
                default: return "tabSummary";
            }
        }

        internal bool NormalizeDocumentFilterEnabled(string DocumentFilterEnabled)
        {
            // Case-insensitive "yes", "true" and "enabled" count as on, and any other text as off.
            return DocumentFilterEnabled.Equals("yes", StringComparison.CurrentCultureIgnoreCase) ||
                   DocumentFilterEnabled.Equals("true", StringComparison.CurrentCultureIgnoreCase) ||
                   DocumentFilterEnabled.Equals("enabled", StringComparison.CurrentCultureIgnoreCase);
        }

        internal string NormalizeSearchOption(string searchOption)
        {
            // Labels containing spaces become codes without them; null or unknown labels give
            // "Name".
            switch (searchOption)
            {
                case "Name": return "Name";
                case "Case Number": return "CaseNumber";
                case "Citation Number": return "CitationNumber";
                case "Booking Number": return "BookingNumber";
                default: return "Name";
            }
        }

        [ActionSessionState(SessionStateBehavior.Default)]
        bool AutoLoginHelper(string user, string password = null, bool cashier = false)
        {
            BenchmarkWeb.Application.CurrentUser currentUser;
            // A null password means user-code sign-in through the single-argument service Login;
            // otherwise name, password and cashier flag go to the three-argument Login.
            if (password == null)
            {
                currentUser = (BenchmarkWeb.Application.CurrentUser)_currentUserService.Login(user);
            }
            else
            {
                currentUser = (BenchmarkWeb.Application.CurrentUser)_currentUserService.Login(user, password, cashier);
            }

            // A failed sign-in leaves the previous Current.User in place.
            if (currentUser != null)
            {
                Current.User = currentUser;
            }

            // Success needs a user back from the service, and for a non-cashier that user must not
            // be anonymous; a cashier sign-in skips the anonymous check.
            var result = currentUser != null && (cashier || !Current.User.IsAnonymous);

            if (result && !cashier)
            {
                // Each non-cashier sign-in starts a new recent-search list.
                WebUser.RecentSearches = new RecentSearches();
            }
            // These steps run whether or not the sign-in succeeded, against whatever Current.User
            // holds at that point.
            if (Current.User.CanAccess("WebDocumentRoutingAccess"))
            {
                _workQueueService.AddDefaultWorkQueueTypes();
            }
            WebUser.WorkQueueTypes = null;

            return result;
        }

        [ActionSessionState(SessionStateBehavior.Default)]
        string LoginHelper(string user, string password = null, bool byUserCode = false)
        {
            // The session is cleared before every attempt, even one that fails the input checks
            // below.
            HttpContext.Session.Clear();
            // Checks run in order and stop early: an empty user name, or an empty password outside
            // user-code sign-in, gives false without calling the service.
            var result = !string.IsNullOrWhiteSpace(user) &&
                         (byUserCode || !string.IsNullOrWhiteSpace(password)) &&
                         AutoLoginHelper(user, password);

            var resultString = result.ToString();

            // The expiry check runs even after a failed sign-in, using the PartyId of whatever
            // Current.User holds.
            bool passwordExpired = _settingsService.AsBoolean("EnforceNewPasswordSecurity") &&
                                   _partyService.IsPasswordExpired(Current.User.PartyId);

            // The reply is "True" or "False", with ",PasswordExpired" appended when expired, such
            // as "True,PasswordExpired".
            resultString = passwordExpired ? $"{resultString},PasswordExpired" : resultString;

            // The last sign-in date is updated only for a real sign-in with a valid password.
            if (result && !passwordExpired)
            {
                _partyService.UpdateUserLastLogin(Current.User.PartyId);
            }

            // An expired password empties the session again, keeping only the name and password so
            // that SubmitResetPassword can sign in and set a new password.
            if (passwordExpired && result)
            {
                Current.Session.Clear();
                Current.Session["CurrentExpiredUserName"] = user;
                Current.Session["CurrentExpiredPassword"] = password;
            }

            // A new UniqueGUID is issued after every attempt, whatever its outcome.
            WebUser.UniqueGUID = Guid.NewGuid().ToString();

            return resultString;
        }

        string LoginHelper_Cashier(string user, string password)
        {
            // Cashier sign-in bypasses LoginHelper, so the session is not cleared, expiry is not
            // checked and the reply is only "True" or "False".
            return AutoLoginHelper(user, password, true).ToString();
        }
    }
}

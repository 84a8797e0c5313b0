// using CourtDataLayer; (CourtDataLayer is a class of FENRIZA.Court.Business, not a namespace)
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Xml.Serialization;

namespace Benchmark.Core
{
    /// <summary>
    /// Every search returns CaseSearchResults, and the visibility flags come in as arguments on
    /// each call rather than from state held by the implementer, so the caller must supply them.
    /// IUser exposes flags with similar names, such as ViewCaseMarkedHideFromWeb and
    /// WebSearchJuvenile, that a caller can pass in.
    /// </summary>
    public interface ISearch : IDAL
    {
        /// <summary>
        /// The four case-number searches share one signature and differ only in which number the
        /// string holds. Their four bool flags are positional and of one type, so a call with two
        /// of them swapped still compiles.
        /// </summary>
        CaseSearchResults CaseNumberSearch(int loggedInPartyId, string caseNumber, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter);
        CaseSearchResults CaseNumberSearchSAO(int loggedInPartyId, string caseNumberSAO, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter);
        CaseSearchResults CaseNumberSearchAgency(int loggedInPartyId, string agencyCaseNumber, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter);
        CaseSearchResults CaseNumberSearchWarrant(int loggedInPartyId, string warrantNumber, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter);
        /// <summary>
        /// This search takes the party whose cases are listed as an int separate from
        /// loggedInPartyId. It is the only search here that adds sealed, expunged and confidential
        /// access flags, which come after filter.
        /// </summary>
        CaseSearchResults CasesForPartySearch(int loggedInPartyId, int casesForPartyId, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter, bool sealedCaseAccess, bool expungedCaseAccess, bool confidentialCaseAccess);
        CaseSearchResults NameSearch(int loggedInPartyId, string lastOrBusinessName, string firstName, string middleName, bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb, bool CasePartyAccess, SearchFilter filter);
        /// <summary>
        /// Several party ids arrive packed into one string, plus a start and end that bound the
        /// slice of results. The visibility flags and SearchFilter taken by the other searches are
        /// absent here.
        /// </summary>
        CaseSearchResults PartyOpenCasesSearch(int loggedInPartyId, string partyIds, int start, int end);
        /// <summary>
        /// Everything the other searches take as separate arguments arrives here in one
        /// CaseSearchFilter object.
        /// </summary>
        CaseSearchResults SearchNew(CaseSearchFilter filter);
        /// <summary>
        /// The query text and its parameter values travel separately, with the values as strings in
        /// a list. This is the same shape as IUserRepository.GetRecentCourtDocketsForEvent.
        /// </summary>
        CaseSearchResults Search(int loggedInPartyId, string sql, List<string> paramList);
        bool IsNameSearch(string input);
    }

    /// <summary>
    /// Offers a typed Get&lt;T&gt;/Update&lt;T&gt; pair alongside an untyped object indexer, so
    /// values read through the indexer must be cast by the caller. Exists takes no key, unlike
    /// Contains.
    /// </summary>
    public interface ISession
    {
        bool Contains(string key);
        void Insert(string key, object value);
        T Get<T>(string key);
        bool Exists();
        void Remove(string key);
        void Update<T>(string key, T value);
        void Abandon();
        void Clear();
        object this[string key] { get; set; }
        int Timeout { get; set; }
    }

    /// <summary>
    /// Pairs a keyed lookup with typed read-only properties. ISettings below also offers
    /// GetSettingValue, which returns object, and GetSettingByKeyAndCategory with the same key and
    /// category pair.
    /// </summary>
    public interface ISetting
    {
        /// <summary>
        /// category defaults to null, so GetSetting(key) is the same call as GetSetting(key, null).
        /// </summary>
        Setting GetSetting(string settingKey, string category = null);
        bool HideWebClosedCaseEvents { get; }
        CourtPersonalEventPartyLinks CalendarLinks { get; }
        bool StampProposedOrderDocket { get; }
        bool StoreDocumentsAsPdfA { get; }
        bool StripPDFAForDownloads { get; }
        string SignedLinkedDocumentsStorageLocation { get; }
        string WLGISEndpoint { get; }
        List<string> WLCourtTypes { get; }
        bool FlattenRedactedImagesOnDownload { get; }
    }

    /// <summary>
    /// Group upkeep comes in Add/Remove pairs for division, case type and court type groups and
    /// their items. Each Add returns an int, and each Remove takes a single id.
    /// </summary>
    public interface ISettings : IDAL
    {
        /// <summary>
        /// editorId and partyId are both int, so the compiler does not catch them passed in the
        /// wrong order.
        /// </summary>
        void AddDocumentTemplateSignAccessParty(int editorId, int partyId, bool sign);
        CourtStaffs GetActiveJudges();
        CourtStaffs GetActiveJudgesByPartyAccess(int partyID);
        CourtStaffs GetActiveJudicialUsers();
        DocumentTemplateAccesses GetDocumentTemplateAccess(int partyId);
        DocumentTemplateAccesses GetCurrentDocumentTemplateAccess(int partyId);
        CourtStaffs GetActiveClerks();
        CourtCaseTypes GetCaseTypes();
        FieldDefaults GetFieldDefaults(string tableName);
        PersistTexts GetPersistTexts();
        /// <summary>
        /// Filters arrive as a date range plus divisions, parties and courtTypes, each packed into
        /// one string whose format is left to the implementer.
        /// </summary>
        CourtCaseTypes GetCourtCaseTypesForDropDown(DateTime startDate, DateTime endDate, string divisions, string parties, string courtTypes);
        WebCasePartyTypes GetCasePartyTypes(string courtTypes);
        Divisions GetDivisionsForDropDown();
        QueryFields GetParametersForQuery(string queryKey);
        Parties GetPartiesByName(string lastName, string firstName, string partyType);
        /// <summary>
        /// divisions and parties default to null, so a call with only the two dates leaves both
        /// out.
        /// </summary>
        Statutes GetStatutesForDropDown(DateTime startDate, DateTime endDate, string divisions = null, string parties = null);
        QueryFields GetQueryFieldsForReport(int queryId);
        int GetQueryId(string queryKey, string queryType);
        QuerySaves GetQuerySaves(int querySaveHeaderId);
        /// <summary>
        /// This returns object, so the caller casts the result to the type it expects.
        /// </summary>
        object GetSettingValue(string settingKey);
        bool JudgeHasWebEvents(int partyId);
        bool ColumnExists(string table, string column);
        Actions GetActions();
        Lookups GetAppearanceReasons();
        Lookups GetLookupsByFilter(string filter, string filterValue);
        Setting GetSettingByKeyAndCategory(string key, string category);
        bool CanPartyLog(int partyid);
        void UnsubscribeEmail(string email, int partyId);
        void RemoveBreachStatement(int id, int partyId);
        void AddEditBreachStatement(int id, string title, string text, int partyId);
        void RemoveDivisionGroup(int divisiongroupid);
        void RemoveDivisionGroupItem(int divisiongroupitemid);
        void RemoveCaseTypeGroup(int casetypegroupid);
        void RemoveCaseTypeGroupItem(int casetypegroupitemid);
        void RemoveCourtTypeGroup(int courttypegroupid);
        void RemoveCourtTypeGroupItem(int courttypegroupitemid);
        int AddDivisionGroup(string description);
        int AddDivisionGroupItem(int divisiongroupid, int divisionid);
        /// <summary>
        /// Among the group Adds, as opposed to the item Adds, only this one takes a second id,
        /// which ties the new case type group to a court type group.
        /// </summary>
        int AddCaseTypeGroup(string description, int courttypegroupid);
        int AddCaseTypeGroupItem(int casetypegroupid, int casetypeid);
        int AddCourtTypeGroup(string description);
        int AddCourtTypeGroupItem(int courttypegroupid, int courttypeid);
    }

    /// <summary>
    /// Exposes the current user's identity, request details and many per-field view flags as
    /// properties. Most are get-only, but nine, including PartyId, RoleName and UserRoleId, also
    /// have setters.
    /// </summary>
    public interface IUser
    {
        string ApplicationPath{get;}
        bool CaseListAccess { get; }
        bool LogInfo{get;}
        [XmlIgnore] CourtCaseTypes CaseTypes { get; }
        [XmlIgnore] CourtCaseCourtTypes CourtTypes { get; }
        CourtStaffs ActiveJudges { get; }
        WebRoles WebRoles { get; }
        List<string> SearchColumns { get; }
        Divisions Divisions { get; }
        Statutes Statutes { get; }
        int UserRoleId { get; set; }
        string RoleName { get; set; }
        string DisplayName { get; set; }
        bool eFileDocuments { get; }
        bool eFileExistingCase { get; }
        bool eFileExistingCaseNotInvolved { get; }
        bool DisplayDisposedEventsOnCalendar { get; set; }
        bool eFileNewCase { get; }
        bool IsAnonymous { get; }
        bool IsJudge { get; }
        int PartyId { get; set; }
        int ParentId { get; set; }
        int RoleTypeID { get; set; }
        string PrimaryPartyType { get; set; }
        string EmailAddress { get; set; }
        string RawUrl { get; }
        string SessionId { get; }
        string UploadPath { get; }
        string Url { get; }
        string UrlReferrer { get; }
        string UserAgent { get; }
        string UserHostAddress { get; }
        string UserHostName { get; }
        bool ViewCaseMarkedHideFromWeb { get; }
        bool CasePartyAccessHideFromWeb { get; }
        bool ViewEditCourtNote { get; }
        bool ViewEditProsecutorNote { get; }
        bool ViewEditJudgeNote { get; }
        bool ViewEditPrivateNote { get; }
        bool WebCaseNotesAccess { get; }
        bool WebCasePartyAccess { get; }
        bool WebSearchJuvenile { get; }
        bool WebViewAdditionalAddresses { get; }
        bool WebViewAdditionalNames { get; }
        bool WebViewAddress { get; }
        bool WebViewAllJuvenileDetail { get; }
        bool WebViewCaseFileRequests { get; }
        bool WebViewChargeReopens { get; }
        bool WebViewChargesDispositions { get; }
        bool WebViewCourtAppointedOnly { get; }
        bool WebViewDOB { get; }
        bool WebViewDriverLicenseNumber { get; }
        bool WebViewEyeColor { get; }
        bool WebViewFeesAssessments { get; }
        bool WebViewHairColor { get; }
        bool WebViewHeight { get; }
        bool WebViewHiddenDockets { get; }
        bool WebViewHiddenPages { get; }
        bool WebViewImagesAlways { get; }
        bool WebViewMugShot { get; }
        bool WebViewOriginalImages { get; }
        bool WebViewOther { get; }
        bool WebViewPhoneNumber { get; }
        bool WebViewSSN { get; }
        bool WebViewWeight { get; }
        DocumentTemplateAccesses SignatureAccess { get; }

        bool WebViewSelfImagesOnly(string courtTypeCode, string caseTypeCode);
        /// <summary>
        /// Only a right name is taken here, whereas IUserRepository.CanAccess and
        /// IWebRole.GetPermission also need a party id.
        /// </summary>
        bool CanAccess(string rightName);
        bool CanAccessCaseType(string caseTypeCode);
        bool CanAccessCourtType(string courtTypeCode);
        /// <summary>
        /// The VOR image checks take the court type, the case type and whether the user is involved
        /// in the case, so one user's answer may differ from case to case.
        /// </summary>
        bool CanAccessViewVORImages(string courtTypeCode, string CaseTypeCode, bool involvedInCase);
        bool CanAccessRequestVORImages(string courtTypeCode, string CaseTypeCode, bool involvedInCase);
        string ToJson();
        bool CanEFileOnExistingCaseForCourtType(string courtType);
        void ClearPreviousSession();
        bool CanViewImagesWithoutWatermark();
    }

    /// <summary>
    /// Several per-party values travel as strings whose format the caller controls. GetRecentCases
    /// pairs with SaveRecentCases, GetWebPrefs with SaveWebPrefs, and GetDefaultDocketCodesForParty
    /// with SaveDefaultDocketCodesForParty, and each save side takes an xml argument.
    /// </summary>
    public interface IUserRepository : IDAL
    {
        Lookups GetStates();
        Lookups GetLoanTypes();
        CourtStaffs GetLawFirms();
        decimal GetEscrowBalanceForParty(int partyId);
        Lookups GetCounties();
        Parties GetPartiesByName(string name);
        CourtStaffs GetAttorneysForLawFirm(int partyID);
        Lookups GetPropertyTypes();
        Lookups GetSubdivisions();
        Lookups GetCaseStatus();
        Lookups GetAnnotationPresets();
        Lookups GetBreachStatements(int partyid);
        Lookups GetCountries();
        Lookups GetAddressTypes();
        bool CanAccess(int partyId, string rightName);
        /// <summary>
        /// These per-party forms of CaseTypes, CourtTypes and Statutes take a party id, while IUser
        /// exposes parameterless properties of the same types.
        /// </summary>
        CourtCaseTypes CaseTypes(int partyId);
        bool ChangePassword(int partyId, string newPassword);
        bool ChangePasswordLastModified(int partyId);
        CourtCaseCourtTypes CourtTypes(int partyId);
        Statutes Statutes(int partyId);
        UserEmails GetUserEmail(int partyid);
        /// <summary>
        /// All three addresses are strings, so their roles are fixed only by position.
        /// </summary>
        void SaveEmails(int partyid, string primary, string secondary, string tertiary);
        string GetDefaultDocketCodesForParty(int partyID);
        string GetRecentCases(int partyId);
        RecentCourtDockets GetRecentCourtDocketsForEvent(int loggedInPartyId, string sql, List<string> paramList);
        User GetUserByPartyId(int partyId);
        User GetUserByUserCode(string userCode);
        User GetUserByUserName(string username);
        string GetWebPreferenceForParty(int userId, string elementName);
        string GetWebPrefs(int partyId);
        bool SaveDefaultDocketCodesForParty(int partyID, string xml);
        void SaveRecentCases(int partyId, string xml);
        /// <summary>
        /// The element is named by elementName, the same key GetWebPreferenceForParty reads. This
        /// pair takes userId where most members here take partyId.
        /// </summary>
        int SaveWebPreferenceForParty(int userId, string elementName, string elementType, string elementData);
        void SaveWebPrefs(int partyId, string xml);
        bool OnlyCanAccess(int partyId, string rightName);
        Party GetPartyByEmail(string email);
        Party GetPartyByUsername(string username);
        CourtStaffs GetDocumentTemplateSignatureParties();
        WebValidationItem GetWebValidation(int partyId);
        void SetWebValidation(int partyId, string validation);
        CalendarColors GetCalendarColors();
        /// <summary>
        /// The Entities. prefix resolves to Benchmark.Core.Entities because the interface sits
        /// inside namespace Benchmark.Core.
        /// </summary>
        Entities.CourtTypeGroups GetCourtTypeGroups(int partyId);
        Entities.DivisionGroups GetDivisionGroups(int partyId);
        Entities.CaseTypeGroups GetCaseTypeGroups(int partyId);
        Entities.CourtTypeApplicationGroups GetCourtTypeApplications(int partyId);
    }

    public interface IWatchList : IDAL
    {
        /// <summary>
        /// Get the watch list for a given user.
        /// </summary>
        /// <param name="loadData">Whether to load the case data.</param>
        /// <param name="partyId">The party using the watch list.</param>
        /// <returns>Current watch list for the given user.</returns>
        CaseSearchResults GetWatchListForUser(bool loadData, int partyId);

        /// <summary>
        /// Remove a case from the users watch list.
        /// </summary>
        /// <param name="caseId">The case to remove from the watch list.</param>
        /// <param name="partyId">The party using the watch list.</param>
        void RemoveWatchListCaseForUser(int caseId, int partyId);

        /// <summary>
        /// Add a case to the users watch list.
        /// </summary>
        /// <param name="caseId">The case to add to the watch list.</param>
        /// <param name="partyId">The party using the watch list.</param>
        int AddWatchListCaseForUser(int caseId, int partyId);
    }

    /// <summary>
    /// Members take consecutive values from 0 in declaration order, so Name is 0 and is also the
    /// default, CaseNumberSearch is 25 and CaseJudge is 44. Inserting a member shifts every later
    /// value, which matters wherever a value is stored or compared as a number. Near-duplicate
    /// names such as CaseNumber and CaseNumberSearch, or SearchBySPN and spn, are distinct values.
    /// </summary>
    public enum SearchType
    {
        Name,
        CaseNumber,
        CitationNumber,
        Advanced,
        PartyOpenCases,
        BookingNumber,
        Party,
        OBTSNumber,
        AttorneyBarNumber,
        CitationVehicleTagNumber,
        CaseNumberSAO,
        CaseNumberArresting,
        CaseNumberWarrant,
        DriverLicenseNumber,
        All,
        PIN,
        BookingNumberSearch,
        OBTSNumberSearch,
        CitationSearch,
        VehicleTag,
        OpenCases,
        DesignatedPartySearch,
        PartyName,
        PartyId,
        SingleParameter,
        CaseNumberSearch,
        SAOCaseNumberSearch,
        ArrestingAgencyCaseNumberSearch,
        WarrantCaseNumberSearch,
        CaseNumberLike,
        CitationNumberLike,
        BookingNumberLike,
        SearchBySPN,
        spn,
        newcases,
        CaseName,
        CaseBarNumber,
        CaseBookingNumber,
        CaseArrestingAgencyCaseNumber,
        CaseStateAttorneyCaseNumber,
        CaseCitationNumber,
        CaseVehicleTagNumber,
        CaseDLNumber,
        CaseOBTSNumber,
        CaseJudge
    }

    /// <summary>
    /// Ascending is 0 and so is the default. Inside Benchmark.Core, name lookup picks this type
    /// over any same-named type brought in by a using directive.
    /// </summary>
    public enum SortOrder
    {
        Ascending,
        Descending
    };

    /// <summary>
    /// AddWebRoleParty takes three ints, webRoleID, partyID and currentPartyID, so a call with the
    /// ids in the wrong order still compiles.
    /// </summary>
    public interface IWebRole : IDAL
    {
        void AssignWebRight(Enums.WebPermission permission, int webroleid, int webrightid, int partyid);
        bool GetPermission(string rightName, int partyID);
        void DeleteWebRole(int webRoleID, int partyID);
        void DeleteWebRoleParty(int webRolePartyID, int currentPartyID);
        int AddWebRole(string roleName, int partyID);
        int AddWebRoleParty(int webRoleID, int partyID, int currentPartyID);
        WebRoles GetWebRightsForUser(int partyID);
        WebRights GetWebRights();
        WebRoleParties GetPartys();
    }

    /// <summary>
    /// Each single-item method takes a partyId, but UpdateWorkQueueTypes takes only the list and
    /// AddDefaultWorkQueueTypes takes nothing.
    /// </summary>
    public interface IWorkQueue : IDAL
    {
        WorkQueueTypes GetWorkQueueTypes(int partyID);
        void SetWorkQueueTypeInCourt(int qshId, int workQueueTypeId, int partyId);
        void SetWorkQueueTypePackage(int packageId, int workQueueTypeId, int partyId);
        void AddWorkQueueType(string description, int partyId);
        void RemoveWorkQueueType(int workQueueTypeId, int partyId);
        void UpdateWorkQueueType(int workQueueTypeId, string text, int partyId);
        void UpdateWorkQueueTypes(List<WorkQueueType> items);
        void AddDefaultWorkQueueTypes();
    }

    /// <summary>
    /// Values run from 0 to 9 in declaration order, so None is 2 and the default value is
    /// Benchmark_Data, not None.
    /// </summary>
    public enum Options
    {
        Benchmark_Data,
        Benchmark_Data_CalsaVex,
        None,
        BENCHMARK,
        SEVENTH,
        Render,
        NoContentFound,
        Delete,
        Search,
        SearchForPartyRightAfterLogin
    }

    /// <summary>
    /// day and DayNumber are both 0, and the and DayType are both 1. Enum.Parse accepts either
    /// name, but ToString on a shared value may return either one, so compare values rather than
    /// strings.
    /// </summary>
    public enum RecurrenceSubType
    {
        day,
        the,
        // The names 016's recurrence rules use for the same values.
        DayNumber = day,
        DayType = the
    }

    public enum RecurrenceType
    {
        Daily,
        Weekly,
        Monthly
    }

    /// <summary>
    /// Occurences shares 0 with number and Date shares 1 with day, so the type has two distinct
    /// values under four names.
    /// </summary>
    public enum RecurrenceEndType
    {
        number,
        day,
        Occurences = number,
        Date = day
    }

    /// <summary>
    /// Sunday to Saturday take 0 to 6, the same numbering as System.DayOfWeek, and day, weekday and
    /// weekend_day take 7 to 9. Day, Weekday and Weekend repeat those last three values.
    /// </summary>
    public enum RecurrenceMonthDayType
    {
        Sunday,
        Monday,
        Tuesday,
        Wednesday,
        Thursday,
        Friday,
        Saturday,
        day,
        weekday,
        weekend_day,
        Day = day,
        Weekday = weekday,
        Weekend = weekend_day
    }

    /// <summary>
    /// Values start at 1 and last is 5, so default(RecurrenceMonthDay) is 0, which has no name.
    /// Last shares 5 with last.
    /// </summary>
    public enum RecurrenceMonthDay
    {
        first=1,
        second=2,
        third=3,
        fourth=4,
        last=5,
        Last = last
    }
    /// <summary>
    /// Like RecurrenceMonthDay this starts at 1, so an unset QueueType holds 0, which is neither
    /// AddCase nor RemoveCase.
    /// </summary>
    public enum QueueType
    {
        AddCase=1,
        RemoveCase=2
    }
}

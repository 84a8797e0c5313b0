/*
 * Gives callers one object through which they reach the main module's data using Entity
 * Framework's ObjectContext types. Each IObjectSet property is a set of one entity type that can
 * be queried and changed. Each method that returns ObjectResult runs a database function and hands
 * back its rows. Because the interface extends IQueryableUnitOfWork, whatever the base contract
 * defines sits on the same implementing object as these sets and functions.
 */
namespace Benchmark.Infrastructure.Data.MainModule.UnitOfWork
{
    using System.Data.Entity.Core.Objects;
    using Benchmark.Domain.MainModule.Entities;
    using FENRIZA.Infrastructure.Data.Core;

    /// <summary>
    /// Nullable value parameters throughout let a caller pass null where a function argument has no
    /// value, while string parameters already accept null without a wrapper.
    /// </summary>
    public interface IMainModuleUnitOfWork : IQueryableUnitOfWork
    {
        /// <summary>
        /// A LINQ query against an IObjectSet runs only when it is enumerated. AddObject, Attach
        /// and DeleteObject record pending changes in the implementing context instead of writing
        /// at once.
        /// </summary>
        IObjectSet<cCase> Cases { get; }
        /// <summary>
        /// An ObjectResult can be enumerated only once, so a caller that needs these matches twice
        /// must first copy them, for example with ToList. A second enumeration throws instead of
        /// re-running the function.
        /// </summary>
        ObjectResult<cParty> PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, System.Nullable<System.DateTime> dateOfBirth, string gender, System.Nullable<int> matchScore);
        IObjectSet<cParty> Parties { get; }
        IObjectSet<cPartyAddress> PartyAddresses { get; }
        IObjectSet<cPartyImage> PartyImages { get; }
        IObjectSet<cPartyName> PartyNames { get; }
        IObjectSet<cPartyPhone> PartyPhones { get; }
        /// <summary>
        /// batchSize is nullable, so a caller can pass null. The signature sets no lower or upper
        /// bound on it.
        /// </summary>
        ObjectResult<Warrant> UnExecutedWarrants(System.Nullable<int> batchSize);
        ObjectResult<Warrant> WarrantByNumber(string warrantNumber);
        ObjectResult<Warrant> WarrantByProcessActionID(System.Nullable<int> processActionID);
        ObjectResult<WarrantDocument> GetWarrantDocument(System.Nullable<int> caseProcessActionID);
        IObjectSet<cCaseType> CaseTypes { get; }
        IObjectSet<cCourtType> CourtTypes { get; }
        /// <summary>
        /// Takes the same single nullable batchSize as UnExecutedWarrants and returns the same
        /// Warrant element type, so code written for one result can read the other.
        /// </summary>
        ObjectResult<Warrant> RecalledOrCancelledWarrants(System.Nullable<int> batchSize);
        ObjectResult<PartyRights> GetUserRights(System.Nullable<int> partyID);
        ObjectResult<cCourtType> GetPartyCourtTypes(System.Nullable<int> partyID);
        /// <summary>
        /// Returns bare strings rather than entities, so a caller must look up any case it needs
        /// from the Cases set in a separate query.
        /// </summary>
        ObjectResult<string> UserRecentCases(System.Nullable<int> partyID);
        IObjectSet<cCaseParty> CaseParties { get; }
        IObjectSet<cCasePartyType> CasePartyTypes { get; }
        IObjectSet<cSequenceNumber> SequenceNumbers { get; }
        IObjectSet<cSetting> Settings { get; }
        IObjectSet<cCaseDocket> CaseDockets { get; }
        IObjectSet<cCaseEvent> CaseEvents { get; }
        IObjectSet<cCourtTypeEventType> CourtTypeEventTypes { get; }
        IObjectSet<cEventType> EventTypes { get; }
        IObjectSet<cAutoAssignAttorneyGroup> AutoAssignAttorneyGroups { get; }
        IObjectSet<cAgencyStatute> AgencyStatutes { get; }
        IObjectSet<cStatute> Statutes { get; }
        IObjectSet<cCaseCharge> CaseCharges { get; }
        IObjectSet<cCountyBranch> CountyBranches { get; }
        IObjectSet<cAutoDocketField> AutoDocketFields { get; }
        IObjectSet<cDocketCode> DocketCodes { get; }
        /// <summary>
        /// The element type is Nullable&lt;int&gt;, so even a row that comes back can hold null. A
        /// caller reading a single value, for example with FirstOrDefault, must handle both an
        /// empty result and a null element.
        /// </summary>
        ObjectResult<System.Nullable<int>> CreateNewDocketEntryForRecording(System.Nullable<int> eRecordID, System.Nullable<int> documentCount);
        /// <summary>
        /// imageUNC and fileName are ObjectParameter objects that receive output values. Entity
        /// Framework fills their Value only after the returned rows have been fully read, so
        /// reading Value before consuming the result gives no output.
        /// </summary>
        ObjectResult<System.Nullable<int>> SetImagePath(string sourceTableName, System.Nullable<int> sourceTableID, string imageAccessType, System.Nullable<int> documentID, string documentExtension, System.Nullable<int> pageNumber, ObjectParameter imageUNC, ObjectParameter fileName);
        /// <summary>
        /// Takes the caseDocketID as well as the eRecordID, so a caller undoing a docket entry made
        /// for a recording needs both ids. The bool element can be null.
        /// </summary>
        ObjectResult<System.Nullable<bool>> DeleteNewDocketEntryForRecording(System.Nullable<int> eRecordID, System.Nullable<int> caseDocketID);
        /// <summary>
        /// Takes the same twelve parameters as PartyMatch in the same order, with inmateID and
        /// useNewLogic appended. Positional calls written for PartyMatch therefore stay valid here
        /// once the two extra arguments are added at the end.
        /// </summary>
        ObjectResult<cParty> PartyMatch_2_5(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, System.Nullable<System.DateTime> dateOfBirth, string gender, System.Nullable<int> matchScore, string inmateID, System.Nullable<bool> useNewLogic);
        IObjectSet<cCasePartyAddress> CasePartyAddresses { get; }
        IObjectSet<cEvent> Events { get; }
        IObjectSet<cService> Services { get; }
        IObjectSet<cServiceLog> ServiceLogs { get; }
        IObjectSet<cServiceSetting> ServiceSettings { get; }
        IObjectSet<cErecord> Erecords { get; }
        IObjectSet<cCaseProcessAction> CaseProcessActions { get; }
        IObjectSet<cCaseProcessActionCaseCharge> CaseProcessActionCaseCharges { get; }
        IObjectSet<cProcessActionType> ProcessActionTypes { get; }
        /// <summary>
        /// This method and the one below differ only in their first filter: one takes a caseTypeId
        /// and the other a courtTypeId. Both take the same nullable countyBranchId and return
        /// cCourtTypeDivision rows.
        /// </summary>
        ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCaseTypeCountyBranchId(System.Nullable<int> caseTypeId, System.Nullable<int> countyBranchId);
        ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCourtTypeCountyBranchId(System.Nullable<int> courtTypeId, System.Nullable<int> countyBranchId);
        ObjectResult<System.Nullable<int>> GetArraignmentJudgeIdForCase(System.Nullable<int> caseId);
        ObjectResult<System.Nullable<int>> GetSequenceNumber(System.Nullable<int> sequenceNumberID);
        /// <summary>
        /// date is passed as a string, so the signature neither checks nor converts its format. The
        /// caller must supply whatever form the database function expects.
        /// </summary>
        ObjectResult<System.Nullable<int>> win_GetMaxDocketSequenceNumberForCaseByDate_2_4(System.Nullable<int> caseID, string date);
        /// <summary>
        /// Takes the same caseID and string date as the method above, plus a caseDocketID, and
        /// returns nullable ints read the same way.
        /// </summary>
        ObjectResult<System.Nullable<int>> win_SetGetNextDocketSequenceNumberForCaseByDate_2_5(System.Nullable<int> caseID, string date, System.Nullable<int> caseDocketID);
        ObjectResult<System.Nullable<int>> CaseCountForCaseNumber(string caseNumber);
        ObjectResult<System.Nullable<int>> Jail_AssignCaseType(System.Nullable<int> caseTypeID, System.Nullable<int> countyBranchID);
        ObjectResult<System.Nullable<int>> Jail_AssignCountyBranch(System.Nullable<int> courtTypeID, string obtsNumber);
        ObjectResult<cStatute> Jail_GetStatuteForAgency(System.Nullable<int> agencyID, string agencyStatuteCode, string userDefinedCode);
        /// <summary>
        /// lastRan is a nullable DateTime, so null can be sent when there is no previous run time
        /// to pass.
        /// </summary>
        ObjectResult<string> Jail_GetModifiedCases(System.Nullable<System.DateTime> lastRan);
        IObjectSet<cLookup> Lookups { get; }
        IObjectSet<cProsecutorFinalAction> ProsecutorFinalActions { get; }
        IObjectSet<cRight> Rights { get; }
        IObjectSet<cRole> Roles { get; }
        IObjectSet<cRolePermission> RolePermissions { get; }
        IObjectSet<cRoleRight> RoleRights { get; }
        IObjectSet<cDocument> Documents { get; }
        IObjectSet<cDivision> Divisions { get; }
        IObjectSet<cDivisionJudge> DivisionJudges { get; }
        IObjectSet<cCourtTypeDivision> CourtTypeDivisions { get; }
        IObjectSet<cCaseRearrest> CaseRearrests { get; }
        IObjectSet<cCaseReopen> CaseReopens { get; }
        IObjectSet<cAgencyJurisdiction> AgencyJurisdictions { get; }
        IObjectSet<cJailBooking> JailBookings { get; }
        IObjectSet<cJailBookingCharge> JailBookingCharges { get; }
        IObjectSet<cJailBookingDocument> JailBookingDocuments { get; }
        IObjectSet<cJailBookingParty> JailBookingParties { get; }
        IObjectSet<cJailBookingPartyImage> JailBookingPartyImages { get; }
        IObjectSet<cAudit> Audits { get; }
        IObjectSet<cLoginHistory> LoginHistories { get; }
        IObjectSet<cWarrantRequest> WarrantRequests { get; }
        IObjectSet<cWarrantRequestDetail> WarrantRequestDetails { get; }
        IObjectSet<cDocumentEndorsement> DocumentEndorsements { get; }
        IObjectSet<cEndorsement> Endorsements { get; }
        IObjectSet<cAutoTaskField> AutoTaskFields { get; }
        IObjectSet<cCaseTask> CaseTasks { get; }
        IObjectSet<cTaskType> TaskTypes { get; }
        /// <summary>
        /// Repeats the fourteen parameters of PartyMatch_2_5 in the same order, with middleName
        /// appended last rather than beside firstName. A positional call must put the middle name
        /// after useNewLogic.
        /// </summary>
        ObjectResult<cParty> Jail_PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, System.Nullable<System.DateTime> dateOfBirth, string gender, System.Nullable<int> matchScore, string inmateID, System.Nullable<bool> useNewLogic, string middleName);
        IObjectSet<cHoliday> Holidays { get; }
        IObjectSet<cBondAction> BondActions { get; }
        IObjectSet<cBondStatus> BondStatuses { get; }
        IObjectSet<cBondStatusBondAction> BondStatusBondActions { get; }
        IObjectSet<cBondType> BondTypes { get; }
        IObjectSet<cBondTypeBondStatus> BondTypeBondStatuses { get; }
        IObjectSet<cBondTypeFee> BondTypeFees { get; }
        IObjectSet<cBondTypeForfeitureRealizationSchedule> BondTypeForfeitureRealizationSchedules { get; }
        IObjectSet<cCaseBond> CaseBonds { get; }
        IObjectSet<cCaseBondActionTaken> CaseBondActionTakens { get; }
        IObjectSet<cCaseBondActionTakenTransaction> CaseBondActionTakenTransactions { get; }
        IObjectSet<cCaseBondForfeitureRealization> CaseBondForfeitureRealizations { get; }
        IObjectSet<cPaymentType> PaymentTypes { get; }
        IObjectSet<cPaymentTypeFeeType> PaymentTypeFeeTypes { get; }
        IObjectSet<cTransaction> Transactions { get; }
        IObjectSet<cTransactionPayment> TransactionPayments { get; }
        IObjectSet<cCitation> Citations { get; }
        IObjectSet<cCaseNote> CaseNotes { get; }
        IObjectSet<cPartyAttribute> PartyAttributes { get; }
        /// <summary>
        /// Like every IObjectSet property here, this set is read-only as a property: callers change
        /// its contents, not which set it is.
        /// </summary>
        IObjectSet<cCourtTypeProcessActionType> CourtTypeProcessActionTypes { get; }
        /// <summary>
        /// Case searches (stored procedures): the party's id and rights limit what is found;
        /// courtTypes is a comma-separated list of court type ids.
        /// </summary>
        ObjectResult<SearchView> CasesForCaseNumberSearch(int? partyID, string caseNumber, bool? viewCaseMarkedHiddenFromWeb, bool? webSearchJuvenile, bool? excludeFromSearchResultsOnWeb, bool? casePartyAccess, int? showAkaNames, int? yearOfBirth, System.DateTime? openDateFrom, System.DateTime? openDateTo, System.DateTime? closeDateFrom, System.DateTime? closeDateTo, string courtTypes, bool? showAllPartyTypes, bool? showAttorneys, bool? showJudges, bool? showPlaintiffs, bool? showDefendants, int? divisionId);
        /// <summary>
        /// Keeps every filter of the case-number search in the same order and position, but
        /// replaces caseNumber with three name parts. A call site can switch between the two by
        /// changing only that one argument group.
        /// </summary>
        ObjectResult<SearchView> CasesForNameSearch(int? partyID, string lastOrBusinessName, string firstName, string middleName, bool? viewCaseMarkedHiddenFromWeb, bool? webSearchJuvenile, bool? excludeFromSearchResultsOnWeb, bool? casePartyAccess, int? showAkaNames, int? yearOfBirth, System.DateTime? openDateFrom, System.DateTime? openDateTo, System.DateTime? closeDateFrom, System.DateTime? closeDateTo, string courtTypes, bool? showAllPartyTypes, bool? showAttorneys, bool? showJudges, bool? showPlaintiffs, bool? showDefendants, int? divisionId);
        /// <summary>
        /// Unlike the case-number and name searches, this search has no divisionId parameter, so
        /// shared search code cannot pass a division filter here. It takes bookingNumber where the
        /// case-number search takes caseNumber.
        /// </summary>
        ObjectResult<SearchView> CasesForBookingNumberSearch(int? partyID, string bookingNumber, bool? viewCaseMarkedHiddenFromWeb, bool? webSearchJuvenile, bool? excludeFromSearchResultsOnWeb, bool? casePartyAccess, int? showAkaNames, int? yearOfBirth, System.DateTime? openDateFrom, System.DateTime? openDateTo, System.DateTime? closeDateFrom, System.DateTime? closeDateTo, string courtTypes, bool? showAllPartyTypes, bool? showAttorneys, bool? showJudges, bool? showPlaintiffs, bool? showDefendants);
        /// <summary>
        /// Has the same shape as the booking-number search, with citationNumber in place of
        /// bookingNumber and likewise no divisionId. The returned SearchView rows can be read only
        /// once.
        /// </summary>
        ObjectResult<SearchView> CasesForCitationNumberSearch(int? partyID, string citationNumber, bool? viewCaseMarkedHiddenFromWeb, bool? webSearchJuvenile, bool? excludeFromSearchResultsOnWeb, bool? casePartyAccess, int? showAkaNames, int? yearOfBirth, System.DateTime? openDateFrom, System.DateTime? openDateTo, System.DateTime? closeDateFrom, System.DateTime? closeDateTo, string courtTypes, bool? showAllPartyTypes, bool? showAttorneys, bool? showJudges, bool? showPlaintiffs, bool? showDefendants);
    }
}

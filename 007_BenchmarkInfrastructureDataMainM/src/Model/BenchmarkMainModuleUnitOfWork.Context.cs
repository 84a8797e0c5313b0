/*
 * Entity Framework object context that maps the Benchmark main-module domain entities to their
 * entity sets and wraps the model's function imports. Callers get a typed ObjectSet for each
 * entity set from a property that creates it once and caches it. They query it or add to it,
 * either directly or through the AddTo methods, and the changes stay in this context's state
 * manager until the inherited SaveChanges writes them. Each function-import method turns its CLR
 * arguments into named ObjectParameters, sending a typed null for any null argument, and runs the
 * named function through ExecuteFunction. One instance is one unit of work: everything queried,
 * added or returned as an entity through it shares one change tracker and one connection.
 */
namespace Benchmark.Infrastructure.Data.MainModule.Model
{
    using System;
    using System.Data.Objects;
    using System.Data.EntityClient;
    using Benchmark.Domain.MainModule.Entities;
    using Benchmark.Infrastructure.Data.MainModule.Repositories;
    using Benchmark.DTOs;
    using FENRIZA.Domain.Core.Entities;
    using cCaseParty = Benchmark.Domain.MainModule.Entities.cCaseParty;
    using cCaseDocket = Benchmark.Domain.MainModule.Entities.cCaseDocket;
    using cDocumentEndorsement = Benchmark.Domain.MainModule.Entities.cDocumentEndorsement;
    using cDocketCode = Benchmark.Domain.MainModule.Entities.cDocketCode;
    using cAgencyJurisdiction = Benchmark.Domain.MainModule.Entities.cAgencyJurisdiction;
    using cBondStatus = Benchmark.Domain.MainModule.Entities.cBondStatus;
    using cBondStatusBondAction = Benchmark.Domain.MainModule.Entities.cBondStatusBondAction;
    using cPartyImage = Benchmark.Domain.MainModule.Entities.cPartyImage;
    using cJailBooking = Benchmark.Domain.MainModule.Entities.cJailBooking;
    using cSequenceNumber = Benchmark.Domain.MainModule.Entities.cSequenceNumber;
    using cRole = Benchmark.Domain.MainModule.Entities.cRole;
    using cRolePermission = Benchmark.Domain.MainModule.Entities.cRolePermission;
    using cRoleRight = Benchmark.Domain.MainModule.Entities.cRoleRight;
    using cRight = Benchmark.Domain.MainModule.Entities.cRight;

    /// <summary>
    /// Derives from ObjectContext, which supplies the state manager, the connection and
    /// SaveChanges; the members declared here only name entity sets and functions of the conceptual
    /// model. Every set name string below must match an EntitySet in the container named in the
    /// constructors, and every function name and parameter name must match a function import there.
    /// A mismatch shows up as a runtime exception on first use, not at compile time. An instance
    /// keeps every tracked entity it loads or adds for its whole lifetime, so memory grows with use
    /// until it is disposed.
    /// </summary>
    public class BenchmarkMainModuleUnitOfWork : ObjectContext
    {
        #region ObjectSet Properties

        /// <summary>
        /// Backing field for Cases. It stays null until the getter first runs, then holds the
        /// single ObjectSet instance this context hands out for that set. Every other
        /// underscore-prefixed field below follows the same pattern for its own property, so
        /// nothing here needs to be reset between uses of one context.
        /// </summary>
        ObjectSet<cCase> _Cases;
        /// <summary>
        /// Returns the ObjectSet for the Cases entity set. It is an IQueryable, so LINQ written
        /// against it is translated and sent to the store only when enumerated. Entities it returns
        /// are tracked under the default AppendOnly merge option: a row whose key is already
        /// tracked comes back as the existing instance, and any unsaved local edits on it are kept.
        /// </summary>
        public ObjectSet<cCase> Cases
        {
            // The null check makes creation lazy. Two reads of Cases in one context return the
            // object created on the first read, and a context that never reads Cases never creates
            // one. CreateObjectSet resolves the bare name "Cases" against the default container
            // passed to the base constructor, which is why no container prefix is needed.
            get  { if (_Cases == null) {  _Cases = base.CreateObjectSet<cCase>("Cases"); } return _Cases; } 
        }
        ObjectSet<cParty> _Parties;
        /// <summary>
        /// Holds cParty entities, the same type returned by PartyMatch, PartyMatch_2_5 and
        /// Jail_PartyMatch below. With the default merge option, a party reached both through this
        /// set and through one of those functions is one tracked object, so an edit made through
        /// either path is seen by the other.
        /// </summary>
        public ObjectSet<cParty> Parties
        {
            get  { if (_Parties == null) {  _Parties = base.CreateObjectSet<cParty>("Parties"); } return _Parties; } 
        }
        ObjectSet<cPartyAddress> _PartyAddresses;
        /// <summary>
        /// Like every set here, calling the set's own AddObject does the same as
        /// AddToPartyAddresses: both put the entity into the Added state in this one context, ready
        /// for SaveChanges.
        /// </summary>
        public ObjectSet<cPartyAddress> PartyAddresses
        {
            get  { if (_PartyAddresses == null) {  _PartyAddresses = base.CreateObjectSet<cPartyAddress>("PartyAddresses"); } return _PartyAddresses; } 
        }
        ObjectSet<cPartyImage> _PartyImages;
        /// <summary>
        /// cPartyImage here is the domain entity fixed by an alias using at the top, so no
        /// same-named type from another imported namespace can be chosen instead. The same holds
        /// for cCaseParty, cCaseDocket, cDocumentEndorsement, cDocketCode, cAgencyJurisdiction,
        /// cBondStatus, cBondStatusBondAction, cJailBooking, cSequenceNumber, cRole,
        /// cRolePermission, cRoleRight and cRight. Removing one of those aliases can make that name
        /// ambiguous or silently bind it to another type.
        /// </summary>
        public ObjectSet<cPartyImage> PartyImages
        {
            get  { if (_PartyImages == null) {  _PartyImages = base.CreateObjectSet<cPartyImage>("PartyImages"); } return _PartyImages; } 
        }
        ObjectSet<cPartyName> _PartyNames;
        /// <summary>
        /// Query results from this set become tracked entities. Setting PartyNames.MergeOption to
        /// NoTracking keeps read-only results out of the state manager. Because the set object is
        /// cached, that setting then also applies to every later query on PartyNames in the same
        /// context, not just the next one.
        /// </summary>
        public ObjectSet<cPartyName> PartyNames
        {
            get  { if (_PartyNames == null) {  _PartyNames = base.CreateObjectSet<cPartyName>("PartyNames"); } return _PartyNames; } 
        }
        ObjectSet<cPartyPhone> _PartyPhones;
        /// <summary>
        /// Because the constructors turn lazy loading on, the first read of any navigation property
        /// on a cPartyPhone loaded from here issues its own query. That needs this context to still
        /// be open; after disposal such a read fails instead of loading.
        /// </summary>
        public ObjectSet<cPartyPhone> PartyPhones
        {
            get  { if (_PartyPhones == null) {  _PartyPhones = base.CreateObjectSet<cPartyPhone>("PartyPhones"); } return _PartyPhones; } 
        }
        ObjectSet<cCaseType> _CaseTypes;
        /// <summary>
        /// Queries built on this set compose before they run. For example,
        /// CaseTypes.Where(...).OrderBy(...) is still sent as one store query at enumeration, not
        /// as a filter over rows already in memory.
        /// </summary>
        public ObjectSet<cCaseType> CaseTypes
        {
            get  { if (_CaseTypes == null) {  _CaseTypes = base.CreateObjectSet<cCaseType>("CaseTypes"); } return _CaseTypes; } 
        }
        ObjectSet<cCourtType> _CourtTypes;
        /// <summary>
        /// Shares its entity type with GetPartyCourtTypes. The MergeOption overload of that method
        /// decides whether its results replace, keep or skip the local values of court types
        /// already tracked through this set.
        /// </summary>
        public ObjectSet<cCourtType> CourtTypes
        {
            get  { if (_CourtTypes == null) {  _CourtTypes = base.CreateObjectSet<cCourtType>("CourtTypes"); } return _CourtTypes; } 
        }
        ObjectSet<cCaseParty> _CaseParties;
        /// <summary>
        /// Queries against this set read the store, so a cCaseParty added but not yet saved is not
        /// returned by CaseParties.Where(...), even though it sits in the state manager. Callers
        /// that need both saved and pending rows must also look at the ObjectStateManager's Added
        /// entries.
        /// </summary>
        public ObjectSet<cCaseParty> CaseParties
        {
            get  { if (_CaseParties == null) {  _CaseParties = base.CreateObjectSet<cCaseParty>("CaseParties"); } return _CaseParties; } 
        }
        ObjectSet<cCasePartyType> _CasePartyTypes;
        public ObjectSet<cCasePartyType> CasePartyTypes
        {
            get  { if (_CasePartyTypes == null) {  _CasePartyTypes = base.CreateObjectSet<cCasePartyType>("CasePartyTypes"); } return _CasePartyTypes; } 
        }
        ObjectSet<cSequenceNumber> _SequenceNumbers;
        /// <summary>
        /// Tracked cSequenceNumber entities are not refreshed by GetSequenceNumber, which returns a
        /// bare nullable int. A value read through this set earlier may therefore be stale against
        /// the store unless the set is queried again with OverwriteChanges.
        /// </summary>
        public ObjectSet<cSequenceNumber> SequenceNumbers
        {
            get  { if (_SequenceNumbers == null) {  _SequenceNumbers = base.CreateObjectSet<cSequenceNumber>("SequenceNumbers"); } return _SequenceNumbers; } 
        }
        ObjectSet<cSetting> _Settings;
        /// <summary>
        /// Entities read from this set stay cached in the context for its lifetime. A setting
        /// changed in the store after it was loaded still shows its old values through the object
        /// tracked here until a query with OverwriteChanges or a Refresh brings the new values in.
        /// </summary>
        public ObjectSet<cSetting> Settings
        {
            get  { if (_Settings == null) {  _Settings = base.CreateObjectSet<cSetting>("Settings"); } return _Settings; } 
        }
        ObjectSet<cCaseDocket> _CaseDockets;
        /// <summary>
        /// CreateNewDocketEntryForRecording, DeleteNewDocketEntryForRecording and the win_
        /// docket-number functions all return scalars. Any docket rows they change in the store are
        /// therefore not reflected in cCaseDocket entities already tracked from this set until
        /// those are queried again with OverwriteChanges or refreshed.
        /// </summary>
        public ObjectSet<cCaseDocket> CaseDockets
        {
            get  { if (_CaseDockets == null) {  _CaseDockets = base.CreateObjectSet<cCaseDocket>("CaseDockets"); } return _CaseDockets; } 
        }
        ObjectSet<cCaseEvent> _CaseEvents;
        public ObjectSet<cCaseEvent> CaseEvents
        {
            get  { if (_CaseEvents == null) {  _CaseEvents = base.CreateObjectSet<cCaseEvent>("CaseEvents"); } return _CaseEvents; } 
        }
        ObjectSet<cCourtTypeEventType> _CourtTypeEventTypes;
        public ObjectSet<cCourtTypeEventType> CourtTypeEventTypes
        {
            get  { if (_CourtTypeEventTypes == null) {  _CourtTypeEventTypes = base.CreateObjectSet<cCourtTypeEventType>("CourtTypeEventTypes"); } return _CourtTypeEventTypes; } 
        }
        ObjectSet<cEventType> _EventTypes;
        public ObjectSet<cEventType> EventTypes
        {
            get  { if (_EventTypes == null) {  _EventTypes = base.CreateObjectSet<cEventType>("EventTypes"); } return _EventTypes; } 
        }
        ObjectSet<cAutoAssignAttorneyGroup> _AutoAssignAttorneyGroups;
        public ObjectSet<cAutoAssignAttorneyGroup> AutoAssignAttorneyGroups
        {
            get  { if (_AutoAssignAttorneyGroups == null) {  _AutoAssignAttorneyGroups = base.CreateObjectSet<cAutoAssignAttorneyGroup>("AutoAssignAttorneyGroups"); } return _AutoAssignAttorneyGroups; } 
        }
        ObjectSet<cAgencyStatute> _AgencyStatutes;
        public ObjectSet<cAgencyStatute> AgencyStatutes
        {
            get  { if (_AgencyStatutes == null) {  _AgencyStatutes = base.CreateObjectSet<cAgencyStatute>("AgencyStatutes"); } return _AgencyStatutes; } 
        }
        ObjectSet<cStatute> _Statutes;
        /// <summary>
        /// Shares its entity type with Jail_GetStatuteForAgency, so statutes returned by that
        /// function merge with statutes already tracked from this set under the rules of the merge
        /// option used.
        /// </summary>
        public ObjectSet<cStatute> Statutes
        {
            get  { if (_Statutes == null) {  _Statutes = base.CreateObjectSet<cStatute>("Statutes"); } return _Statutes; } 
        }
        ObjectSet<cCaseCharge> _CaseCharges;
        public ObjectSet<cCaseCharge> CaseCharges
        {
            get  { if (_CaseCharges == null) {  _CaseCharges = base.CreateObjectSet<cCaseCharge>("CaseCharges"); } return _CaseCharges; } 
        }
        ObjectSet<cCountyBranch> _CountyBranches;
        public ObjectSet<cCountyBranch> CountyBranches
        {
            get  { if (_CountyBranches == null) {  _CountyBranches = base.CreateObjectSet<cCountyBranch>("CountyBranches"); } return _CountyBranches; } 
        }
        ObjectSet<cAutoDocketField> _AutoDocketFields;
        public ObjectSet<cAutoDocketField> AutoDocketFields
        {
            get  { if (_AutoDocketFields == null) {  _AutoDocketFields = base.CreateObjectSet<cAutoDocketField>("AutoDocketFields"); } return _AutoDocketFields; } 
        }
        ObjectSet<cDocketCode> _DocketCodes;
        public ObjectSet<cDocketCode> DocketCodes
        {
            get  { if (_DocketCodes == null) {  _DocketCodes = base.CreateObjectSet<cDocketCode>("DocketCodes"); } return _DocketCodes; } 
        }
        ObjectSet<cCasePartyAddress> _CasePartyAddresses;
        public ObjectSet<cCasePartyAddress> CasePartyAddresses
        {
            get  { if (_CasePartyAddresses == null) {  _CasePartyAddresses = base.CreateObjectSet<cCasePartyAddress>("CasePartyAddresses"); } return _CasePartyAddresses; } 
        }
        ObjectSet<cEvent> _Events;
        public ObjectSet<cEvent> Events
        {
            get  { if (_Events == null) {  _Events = base.CreateObjectSet<cEvent>("Events"); } return _Events; } 
        }
        ObjectSet<cService> _Services;
        public ObjectSet<cService> Services
        {
            get  { if (_Services == null) {  _Services = base.CreateObjectSet<cService>("Services"); } return _Services; } 
        }
        ObjectSet<cServiceLog> _ServiceLogs;
        public ObjectSet<cServiceLog> ServiceLogs
        {
            get  { if (_ServiceLogs == null) {  _ServiceLogs = base.CreateObjectSet<cServiceLog>("ServiceLogs"); } return _ServiceLogs; } 
        }
        ObjectSet<cServiceSetting> _ServiceSettings;
        public ObjectSet<cServiceSetting> ServiceSettings
        {
            get  { if (_ServiceSettings == null) {  _ServiceSettings = base.CreateObjectSet<cServiceSetting>("ServiceSettings"); } return _ServiceSettings; } 
        }
        ObjectSet<cErecord> _Erecords;
        public ObjectSet<cErecord> Erecords
        {
            get  { if (_Erecords == null) {  _Erecords = base.CreateObjectSet<cErecord>("Erecords"); } return _Erecords; } 
        }
        ObjectSet<cCaseProcessAction> _CaseProcessActions;
        /// <summary>
        /// The id arguments of WarrantByProcessActionID and GetWarrantDocument are plain nullable
        /// ints. Nothing in this class links them to entities tracked in this set, so the caller
        /// must pass the intended id itself.
        /// </summary>
        public ObjectSet<cCaseProcessAction> CaseProcessActions
        {
            get  { if (_CaseProcessActions == null) {  _CaseProcessActions = base.CreateObjectSet<cCaseProcessAction>("CaseProcessActions"); } return _CaseProcessActions; } 
        }
        ObjectSet<cCaseProcessActionCaseCharge> _CaseProcessActionCaseCharges;
        public ObjectSet<cCaseProcessActionCaseCharge> CaseProcessActionCaseCharges
        {
            get  { if (_CaseProcessActionCaseCharges == null) {  _CaseProcessActionCaseCharges = base.CreateObjectSet<cCaseProcessActionCaseCharge>("CaseProcessActionCaseCharges"); } return _CaseProcessActionCaseCharges; } 
        }
        ObjectSet<cProcessActionType> _ProcessActionTypes;
        public ObjectSet<cProcessActionType> ProcessActionTypes
        {
            get  { if (_ProcessActionTypes == null) {  _ProcessActionTypes = base.CreateObjectSet<cProcessActionType>("ProcessActionTypes"); } return _ProcessActionTypes; } 
        }
        ObjectSet<cLookup> _Lookups;
        public ObjectSet<cLookup> Lookups
        {
            get  { if (_Lookups == null) {  _Lookups = base.CreateObjectSet<cLookup>("Lookups"); } return _Lookups; } 
        }
        ObjectSet<cProsecutorFinalAction> _ProsecutorFinalActions;
        public ObjectSet<cProsecutorFinalAction> ProsecutorFinalActions
        {
            get  { if (_ProsecutorFinalActions == null) {  _ProsecutorFinalActions = base.CreateObjectSet<cProsecutorFinalAction>("ProsecutorFinalActions"); } return _ProsecutorFinalActions; } 
        }
        ObjectSet<cRight> _Rights;
        /// <summary>
        /// GetUserRights returns PartyRights rows rather than cRight entities, so its results do
        /// not join this set's identity map. A right edited through Rights but not yet saved does
        /// not appear in that function's output.
        /// </summary>
        public ObjectSet<cRight> Rights
        {
            get  { if (_Rights == null) {  _Rights = base.CreateObjectSet<cRight>("Rights"); } return _Rights; } 
        }
        ObjectSet<cRole> _Roles;
        public ObjectSet<cRole> Roles
        {
            get  { if (_Roles == null) {  _Roles = base.CreateObjectSet<cRole>("Roles"); } return _Roles; } 
        }
        ObjectSet<cRolePermission> _RolePermissions;
        public ObjectSet<cRolePermission> RolePermissions
        {
            get  { if (_RolePermissions == null) {  _RolePermissions = base.CreateObjectSet<cRolePermission>("RolePermissions"); } return _RolePermissions; } 
        }
        ObjectSet<cRoleRight> _RoleRights;
        public ObjectSet<cRoleRight> RoleRights
        {
            get  { if (_RoleRights == null) {  _RoleRights = base.CreateObjectSet<cRoleRight>("RoleRights"); } return _RoleRights; } 
        }
        ObjectSet<cDocument> _Documents;
        public ObjectSet<cDocument> Documents
        {
            get  { if (_Documents == null) {  _Documents = base.CreateObjectSet<cDocument>("Documents"); } return _Documents; } 
        }
        ObjectSet<cDivision> _Divisions;
        public ObjectSet<cDivision> Divisions
        {
            get  { if (_Divisions == null) {  _Divisions = base.CreateObjectSet<cDivision>("Divisions"); } return _Divisions; } 
        }
        ObjectSet<cDivisionJudge> _DivisionJudges;
        public ObjectSet<cDivisionJudge> DivisionJudges
        {
            get  { if (_DivisionJudges == null) {  _DivisionJudges = base.CreateObjectSet<cDivisionJudge>("DivisionJudges"); } return _DivisionJudges; } 
        }
        ObjectSet<cCourtTypeDivision> _CourtTypeDivisions;
        /// <summary>
        /// Both CourtTypeDivisionsBy... functions return cCourtTypeDivision. Their results are
        /// tracked alongside entities from this set and resolve to the same instance when the keys
        /// match.
        /// </summary>
        public ObjectSet<cCourtTypeDivision> CourtTypeDivisions
        {
            get  { if (_CourtTypeDivisions == null) {  _CourtTypeDivisions = base.CreateObjectSet<cCourtTypeDivision>("CourtTypeDivisions"); } return _CourtTypeDivisions; } 
        }
        ObjectSet<cCaseRearrest> _CaseRearrests;
        public ObjectSet<cCaseRearrest> CaseRearrests
        {
            get  { if (_CaseRearrests == null) {  _CaseRearrests = base.CreateObjectSet<cCaseRearrest>("CaseRearrests"); } return _CaseRearrests; } 
        }
        ObjectSet<cCaseReopen> _CaseReopens;
        public ObjectSet<cCaseReopen> CaseReopens
        {
            get  { if (_CaseReopens == null) {  _CaseReopens = base.CreateObjectSet<cCaseReopen>("CaseReopens"); } return _CaseReopens; } 
        }
        ObjectSet<cAgencyJurisdiction> _AgencyJurisdictions;
        public ObjectSet<cAgencyJurisdiction> AgencyJurisdictions
        {
            get  { if (_AgencyJurisdictions == null) {  _AgencyJurisdictions = base.CreateObjectSet<cAgencyJurisdiction>("AgencyJurisdictions"); } return _AgencyJurisdictions; } 
        }
        ObjectSet<cJailBooking> _JailBookings;
        /// <summary>
        /// Related rows can be fetched in the same query with the inherited
        /// ObjectQuery.Include(path). When iterating many bookings, this avoids the separate
        /// lazy-load query that each navigation read would otherwise issue.
        /// </summary>
        public ObjectSet<cJailBooking> JailBookings
        {
            get  { if (_JailBookings == null) {  _JailBookings = base.CreateObjectSet<cJailBooking>("JailBookings"); } return _JailBookings; } 
        }
        ObjectSet<cJailBookingCharge> _JailBookingCharges;
        public ObjectSet<cJailBookingCharge> JailBookingCharges
        {
            get  { if (_JailBookingCharges == null) {  _JailBookingCharges = base.CreateObjectSet<cJailBookingCharge>("JailBookingCharges"); } return _JailBookingCharges; } 
        }
        ObjectSet<cJailBookingDocument> _JailBookingDocuments;
        public ObjectSet<cJailBookingDocument> JailBookingDocuments
        {
            get  { if (_JailBookingDocuments == null) {  _JailBookingDocuments = base.CreateObjectSet<cJailBookingDocument>("JailBookingDocuments"); } return _JailBookingDocuments; } 
        }
        ObjectSet<cJailBookingParty> _JailBookingParties;
        public ObjectSet<cJailBookingParty> JailBookingParties
        {
            get  { if (_JailBookingParties == null) {  _JailBookingParties = base.CreateObjectSet<cJailBookingParty>("JailBookingParties"); } return _JailBookingParties; } 
        }
        ObjectSet<cJailBookingPartyImage> _JailBookingPartyImages;
        public ObjectSet<cJailBookingPartyImage> JailBookingPartyImages
        {
            get  { if (_JailBookingPartyImages == null) {  _JailBookingPartyImages = base.CreateObjectSet<cJailBookingPartyImage>("JailBookingPartyImages"); } return _JailBookingPartyImages; } 
        }
        ObjectSet<cAudit> _Audits;
        /// <summary>
        /// Removing an entity goes through the set's DeleteObject or the context's. Like an add,
        /// the delete reaches the store only when SaveChanges runs, and until then the entity stays
        /// tracked in the Deleted state.
        /// </summary>
        public ObjectSet<cAudit> Audits
        {
            get  { if (_Audits == null) {  _Audits = base.CreateObjectSet<cAudit>("Audits"); } return _Audits; } 
        }
        ObjectSet<cLoginHistory> _LoginHistories;
        /// <summary>
        /// An entity built outside this context, for example from deserialized data, must be
        /// attached with the set's Attach before its changes are tracked. The AddTo methods instead
        /// mark it as new, so SaveChanges would try to insert it.
        /// </summary>
        public ObjectSet<cLoginHistory> LoginHistories
        {
            get  { if (_LoginHistories == null) {  _LoginHistories = base.CreateObjectSet<cLoginHistory>("LoginHistories"); } return _LoginHistories; } 
        }
        ObjectSet<cWarrantRequest> _WarrantRequests;
        public ObjectSet<cWarrantRequest> WarrantRequests
        {
            get  { if (_WarrantRequests == null) {  _WarrantRequests = base.CreateObjectSet<cWarrantRequest>("WarrantRequests"); } return _WarrantRequests; } 
        }
        ObjectSet<cWarrantRequestDetail> _WarrantRequestDetails;
        public ObjectSet<cWarrantRequestDetail> WarrantRequestDetails
        {
            get  { if (_WarrantRequestDetails == null) {  _WarrantRequestDetails = base.CreateObjectSet<cWarrantRequestDetail>("WarrantRequestDetails"); } return _WarrantRequestDetails; } 
        }
        ObjectSet<cDocumentEndorsement> _DocumentEndorsements;
        public ObjectSet<cDocumentEndorsement> DocumentEndorsements
        {
            get  { if (_DocumentEndorsements == null) {  _DocumentEndorsements = base.CreateObjectSet<cDocumentEndorsement>("DocumentEndorsements"); } return _DocumentEndorsements; } 
        }
        ObjectSet<cEndorsement> _Endorsements;
        public ObjectSet<cEndorsement> Endorsements
        {
            get  { if (_Endorsements == null) {  _Endorsements = base.CreateObjectSet<cEndorsement>("Endorsements"); } return _Endorsements; } 
        }
        ObjectSet<cAutoTaskField> _AutoTaskFields;
        public ObjectSet<cAutoTaskField> AutoTaskFields
        {
            get  { if (_AutoTaskFields == null) {  _AutoTaskFields = base.CreateObjectSet<cAutoTaskField>("AutoTaskFields"); } return _AutoTaskFields; } 
        }
        ObjectSet<cCaseTask> _CaseTasks;
        public ObjectSet<cCaseTask> CaseTasks
        {
            get  { if (_CaseTasks == null) {  _CaseTasks = base.CreateObjectSet<cCaseTask>("CaseTasks"); } return _CaseTasks; } 
        }
        ObjectSet<cTaskType> _TaskTypes;
        public ObjectSet<cTaskType> TaskTypes
        {
            get  { if (_TaskTypes == null) {  _TaskTypes = base.CreateObjectSet<cTaskType>("TaskTypes"); } return _TaskTypes; } 
        }
        ObjectSet<cHoliday> _Holidays;
        public ObjectSet<cHoliday> Holidays
        {
            get  { if (_Holidays == null) {  _Holidays = base.CreateObjectSet<cHoliday>("Holidays"); } return _Holidays; } 
        }
        ObjectSet<cBondAction> _BondActions;
        public ObjectSet<cBondAction> BondActions
        {
            get  { if (_BondActions == null) {  _BondActions = base.CreateObjectSet<cBondAction>("BondActions"); } return _BondActions; } 
        }
        ObjectSet<cBondStatus> _BondStatuses;
        public ObjectSet<cBondStatus> BondStatuses
        {
            get  { if (_BondStatuses == null) {  _BondStatuses = base.CreateObjectSet<cBondStatus>("BondStatuses"); } return _BondStatuses; } 
        }
        ObjectSet<cBondStatusBondAction> _BondStatusBondActions;
        public ObjectSet<cBondStatusBondAction> BondStatusBondActions
        {
            get  { if (_BondStatusBondActions == null) {  _BondStatusBondActions = base.CreateObjectSet<cBondStatusBondAction>("BondStatusBondActions"); } return _BondStatusBondActions; } 
        }
        ObjectSet<cBondType> _BondTypes;
        public ObjectSet<cBondType> BondTypes
        {
            get  { if (_BondTypes == null) {  _BondTypes = base.CreateObjectSet<cBondType>("BondTypes"); } return _BondTypes; } 
        }
        ObjectSet<cBondTypeBondStatus> _BondTypeBondStatuses;
        public ObjectSet<cBondTypeBondStatus> BondTypeBondStatuses
        {
            get  { if (_BondTypeBondStatuses == null) {  _BondTypeBondStatuses = base.CreateObjectSet<cBondTypeBondStatus>("BondTypeBondStatuses"); } return _BondTypeBondStatuses; } 
        }
        ObjectSet<cBondTypeFee> _BondTypeFees;
        public ObjectSet<cBondTypeFee> BondTypeFees
        {
            get  { if (_BondTypeFees == null) {  _BondTypeFees = base.CreateObjectSet<cBondTypeFee>("BondTypeFees"); } return _BondTypeFees; } 
        }
        ObjectSet<cBondTypeForfeitureRealizationSchedule> _BondTypeForfeitureRealizationSchedules;
        public ObjectSet<cBondTypeForfeitureRealizationSchedule> BondTypeForfeitureRealizationSchedules
        {
            get  { if (_BondTypeForfeitureRealizationSchedules == null) {  _BondTypeForfeitureRealizationSchedules = base.CreateObjectSet<cBondTypeForfeitureRealizationSchedule>("BondTypeForfeitureRealizationSchedules"); } return _BondTypeForfeitureRealizationSchedules; } 
        }
        ObjectSet<cCaseBond> _CaseBonds;
        /// <summary>
        /// An entity from this set belongs to this context only. Handing it to another
        /// BenchmarkMainModuleUnitOfWork requires detaching it first, because an object can be
        /// tracked by just one context at a time.
        /// </summary>
        public ObjectSet<cCaseBond> CaseBonds
        {
            get  { if (_CaseBonds == null) {  _CaseBonds = base.CreateObjectSet<cCaseBond>("CaseBonds"); } return _CaseBonds; } 
        }
        ObjectSet<cCaseBondActionTaken> _CaseBondActionTakens;
        public ObjectSet<cCaseBondActionTaken> CaseBondActionTakens
        {
            get  { if (_CaseBondActionTakens == null) {  _CaseBondActionTakens = base.CreateObjectSet<cCaseBondActionTaken>("CaseBondActionTakens"); } return _CaseBondActionTakens; } 
        }
        ObjectSet<cCaseBondActionTakenTransaction> _CaseBondActionTakenTransactions;
        public ObjectSet<cCaseBondActionTakenTransaction> CaseBondActionTakenTransactions
        {
            get  { if (_CaseBondActionTakenTransactions == null) {  _CaseBondActionTakenTransactions = base.CreateObjectSet<cCaseBondActionTakenTransaction>("CaseBondActionTakenTransactions"); } return _CaseBondActionTakenTransactions; } 
        }
        ObjectSet<cCaseBondForfeitureRealization> _CaseBondForfeitureRealizations;
        public ObjectSet<cCaseBondForfeitureRealization> CaseBondForfeitureRealizations
        {
            get  { if (_CaseBondForfeitureRealizations == null) {  _CaseBondForfeitureRealizations = base.CreateObjectSet<cCaseBondForfeitureRealization>("CaseBondForfeitureRealizations"); } return _CaseBondForfeitureRealizations; } 
        }
        ObjectSet<cPaymentType> _PaymentTypes;
        public ObjectSet<cPaymentType> PaymentTypes
        {
            get  { if (_PaymentTypes == null) {  _PaymentTypes = base.CreateObjectSet<cPaymentType>("PaymentTypes"); } return _PaymentTypes; } 
        }
        ObjectSet<cPaymentTypeFeeType> _PaymentTypeFeeTypes;
        public ObjectSet<cPaymentTypeFeeType> PaymentTypeFeeTypes
        {
            get  { if (_PaymentTypeFeeTypes == null) {  _PaymentTypeFeeTypes = base.CreateObjectSet<cPaymentTypeFeeType>("PaymentTypeFeeTypes"); } return _PaymentTypeFeeTypes; } 
        }
        ObjectSet<cTransaction> _Transactions;
        /// <summary>
        /// cTransaction is a domain entity. SaveChanges wraps all pending inserts, updates and
        /// deletes from every set, this one included, in one store transaction of its own.
        /// </summary>
        public ObjectSet<cTransaction> Transactions
        {
            get  { if (_Transactions == null) {  _Transactions = base.CreateObjectSet<cTransaction>("Transactions"); } return _Transactions; } 
        }
        ObjectSet<cTransactionPayment> _TransactionPayments;
        public ObjectSet<cTransactionPayment> TransactionPayments
        {
            get  { if (_TransactionPayments == null) {  _TransactionPayments = base.CreateObjectSet<cTransactionPayment>("TransactionPayments"); } return _TransactionPayments; } 
        }
        ObjectSet<cCitation> _Citations;
        public ObjectSet<cCitation> Citations
        {
            get  { if (_Citations == null) {  _Citations = base.CreateObjectSet<cCitation>("Citations"); } return _Citations; } 
        }
        ObjectSet<cCaseNote> _CaseNotes;
        public ObjectSet<cCaseNote> CaseNotes
        {
            get  { if (_CaseNotes == null) {  _CaseNotes = base.CreateObjectSet<cCaseNote>("CaseNotes"); } return _CaseNotes; } 
        }
        ObjectSet<cPartyAttribute> _PartyAttributes;
        public ObjectSet<cPartyAttribute> PartyAttributes
        {
            get  { if (_PartyAttributes == null) {  _PartyAttributes = base.CreateObjectSet<cPartyAttribute>("PartyAttributes"); } return _PartyAttributes; } 
        }
        ObjectSet<cCourtTypeProcessActionType> _CourtTypeProcessActionTypes;
        /// <summary>
        /// Last of the sets. Each set exposed here needs its own field, property and set-name
        /// string matching the model, or CreateObjectSet and AddObject will not find it at runtime.
        /// </summary>
        public ObjectSet<cCourtTypeProcessActionType> CourtTypeProcessActionTypes
        {
            get  { if (_CourtTypeProcessActionTypes == null) {  _CourtTypeProcessActionTypes = base.CreateObjectSet<cCourtTypeProcessActionType>("CourtTypeProcessActionTypes"); } return _CourtTypeProcessActionTypes; } 
        }

        #endregion

        #region Constructors

        /// <summary>
        /// Initializes a new BenchmarkMainModuleUnitOfWork object using the connection string found in the 'BenchmarkMainModuleUnitOfWork' section of the application configuration file.
        /// </summary>
        public BenchmarkMainModuleUnitOfWork() : base("name=BenchmarkMainModuleUnitOfWork", "BenchmarkMainModuleUnitOfWork")
        {
            // The default constructor gets its connection through
            // "name=BenchmarkMainModuleUnitOfWork", which needs an entity connection string of
            // that name in the application configuration. Naming "BenchmarkMainModuleUnitOfWork"
            // as the default container is what lets the bare set and function names used
            // throughout this class resolve. Lazy loading is switched on in all three
            // constructors, so entities behave the same whichever one creates the context.
            this.ContextOptions.LazyLoadingEnabled = true;
        }
    
        /// <summary>
        /// Initialize a new BenchmarkMainModuleUnitOfWork object.
        /// </summary>
        public BenchmarkMainModuleUnitOfWork(string connectionString) : base(connectionString, "BenchmarkMainModuleUnitOfWork")
        {
            // connectionString can be a full entity connection string, holding metadata, provider
            // and provider connection string, or a "name=..." reference. The container name stays
            // fixed, so the metadata it points to must define a container called
            // BenchmarkMainModuleUnitOfWork.
            this.ContextOptions.LazyLoadingEnabled = true;
        }
    
        /// <summary>
        /// Initialize a new BenchmarkMainModuleUnitOfWork object.
        /// </summary>
        public BenchmarkMainModuleUnitOfWork(EntityConnection connection) : base(connection, "BenchmarkMainModuleUnitOfWork")
        {
            // Passing an existing EntityConnection lets the caller share one connection between
            // this context and other code. The caller keeps ownership of that connection and is
            // responsible for disposing it after the context.
            this.ContextOptions.LazyLoadingEnabled = true;
        }

        #endregion

        #region AddTo Methods
    
        /// <summary>
        /// Deprecated Method for adding a new object to the Cases EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCases(cCase cCase)
        {
            // Marks cCase as Added under the Cases set, so the next SaveChanges inserts it. Any
            // new objects reachable through its navigation properties that are not yet tracked are
            // added with it, each to its own set, while objects already tracked keep their current
            // state.
            base.AddObject("Cases", cCase);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Parties EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToParties(cParty cParty)
        {
            // If the party's key is generated by the store, the added entity carries a temporary
            // EntityKey until SaveChanges. Its id property therefore does not hold the final value
            // before the save succeeds, and ids read earlier must not be stored elsewhere.
            base.AddObject("Parties", cParty);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the PartyAddresses EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToPartyAddresses(cPartyAddress cPartyAddress)
        {
            base.AddObject("PartyAddresses", cPartyAddress);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the PartyImages EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToPartyImages(cPartyImage cPartyImage)
        {
            base.AddObject("PartyImages", cPartyImage);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the PartyNames EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToPartyNames(cPartyName cPartyName)
        {
            base.AddObject("PartyNames", cPartyName);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the PartyPhones EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToPartyPhones(cPartyPhone cPartyPhone)
        {
            base.AddObject("PartyPhones", cPartyPhone);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseTypes(cCaseType cCaseType)
        {
            // The typed parameter means only a cCaseType, or a subtype, can reach the CaseTypes
            // set through this method. A raw AddObject call with a string set name gives no such
            // compile-time check.
            base.AddObject("CaseTypes", cCaseType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CourtTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCourtTypes(cCourtType cCourtType)
        {
            base.AddObject("CourtTypes", cCourtType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseParties EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseParties(cCaseParty cCaseParty)
        {
            base.AddObject("CaseParties", cCaseParty);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CasePartyTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCasePartyTypes(cCasePartyType cCasePartyType)
        {
            base.AddObject("CasePartyTypes", cCasePartyType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the SequenceNumbers EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToSequenceNumbers(cSequenceNumber cSequenceNumber)
        {
            base.AddObject("SequenceNumbers", cSequenceNumber);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Settings EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToSettings(cSetting cSetting)
        {
            base.AddObject("Settings", cSetting);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseDockets EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseDockets(cCaseDocket cCaseDocket)
        {
            // A docket added here is not visible to the docket-numbering functions until
            // SaveChanges has written it, because those functions run against the store and not
            // against the state manager.
            base.AddObject("CaseDockets", cCaseDocket);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseEvents EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseEvents(cCaseEvent cCaseEvent)
        {
            base.AddObject("CaseEvents", cCaseEvent);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CourtTypeEventTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCourtTypeEventTypes(cCourtTypeEventType cCourtTypeEventType)
        {
            base.AddObject("CourtTypeEventTypes", cCourtTypeEventType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the EventTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToEventTypes(cEventType cEventType)
        {
            base.AddObject("EventTypes", cEventType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the AutoAssignAttorneyGroups EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToAutoAssignAttorneyGroups(cAutoAssignAttorneyGroup cAutoAssignAttorneyGroup)
        {
            base.AddObject("AutoAssignAttorneyGroups", cAutoAssignAttorneyGroup);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the AgencyStatutes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToAgencyStatutes(cAgencyStatute cAgencyStatute)
        {
            base.AddObject("AgencyStatutes", cAgencyStatute);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Statutes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToStatutes(cStatute cStatute)
        {
            base.AddObject("Statutes", cStatute);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseCharges EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseCharges(cCaseCharge cCaseCharge)
        {
            base.AddObject("CaseCharges", cCaseCharge);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CountyBranches EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCountyBranches(cCountyBranch cCountyBranch)
        {
            base.AddObject("CountyBranches", cCountyBranch);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the AutoDocketFields EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToAutoDocketFields(cAutoDocketField cAutoDocketField)
        {
            base.AddObject("AutoDocketFields", cAutoDocketField);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the DocketCodes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToDocketCodes(cDocketCode cDocketCode)
        {
            base.AddObject("DocketCodes", cDocketCode);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CasePartyAddresses EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCasePartyAddresses(cCasePartyAddress cCasePartyAddress)
        {
            base.AddObject("CasePartyAddresses", cCasePartyAddress);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Events EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToEvents(cEvent cEvent)
        {
            base.AddObject("Events", cEvent);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Services EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToServices(cService cService)
        {
            base.AddObject("Services", cService);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the ServiceLogs EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToServiceLogs(cServiceLog cServiceLog)
        {
            base.AddObject("ServiceLogs", cServiceLog);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the ServiceSettings EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToServiceSettings(cServiceSetting cServiceSetting)
        {
            base.AddObject("ServiceSettings", cServiceSetting);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Erecords EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToErecords(cErecord cErecord)
        {
            base.AddObject("Erecords", cErecord);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseProcessActions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseProcessActions(cCaseProcessAction cCaseProcessAction)
        {
            base.AddObject("CaseProcessActions", cCaseProcessAction);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseProcessActionCaseCharges EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseProcessActionCaseCharges(cCaseProcessActionCaseCharge cCaseProcessActionCaseCharge)
        {
            base.AddObject("CaseProcessActionCaseCharges", cCaseProcessActionCaseCharge);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the ProcessActionTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToProcessActionTypes(cProcessActionType cProcessActionType)
        {
            base.AddObject("ProcessActionTypes", cProcessActionType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Lookups EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToLookups(cLookup cLookup)
        {
            base.AddObject("Lookups", cLookup);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the ProsecutorFinalActions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToProsecutorFinalActions(cProsecutorFinalAction cProsecutorFinalAction)
        {
            base.AddObject("ProsecutorFinalActions", cProsecutorFinalAction);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Rights EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToRights(cRight cRight)
        {
            base.AddObject("Rights", cRight);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Roles EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToRoles(cRole cRole)
        {
            base.AddObject("Roles", cRole);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the RolePermissions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToRolePermissions(cRolePermission cRolePermission)
        {
            base.AddObject("RolePermissions", cRolePermission);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the RoleRights EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToRoleRights(cRoleRight cRoleRight)
        {
            base.AddObject("RoleRights", cRoleRight);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Documents EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToDocuments(cDocument cDocument)
        {
            base.AddObject("Documents", cDocument);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Divisions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToDivisions(cDivision cDivision)
        {
            base.AddObject("Divisions", cDivision);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the DivisionJudges EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToDivisionJudges(cDivisionJudge cDivisionJudge)
        {
            base.AddObject("DivisionJudges", cDivisionJudge);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CourtTypeDivisions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCourtTypeDivisions(cCourtTypeDivision cCourtTypeDivision)
        {
            base.AddObject("CourtTypeDivisions", cCourtTypeDivision);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseRearrests EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseRearrests(cCaseRearrest cCaseRearrest)
        {
            base.AddObject("CaseRearrests", cCaseRearrest);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseReopens EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseReopens(cCaseReopen cCaseReopen)
        {
            base.AddObject("CaseReopens", cCaseReopen);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the AgencyJurisdictions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToAgencyJurisdictions(cAgencyJurisdiction cAgencyJurisdiction)
        {
            base.AddObject("AgencyJurisdictions", cAgencyJurisdiction);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the JailBookings EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToJailBookings(cJailBooking cJailBooking)
        {
            // If a booking's navigation properties reach new charge, document, party or image
            // objects, this one call adds them all. They are inserted together with the booking by
            // the next SaveChanges.
            base.AddObject("JailBookings", cJailBooking);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the JailBookingCharges EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToJailBookingCharges(cJailBookingCharge cJailBookingCharge)
        {
            base.AddObject("JailBookingCharges", cJailBookingCharge);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the JailBookingDocuments EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToJailBookingDocuments(cJailBookingDocument cJailBookingDocument)
        {
            base.AddObject("JailBookingDocuments", cJailBookingDocument);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the JailBookingParties EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToJailBookingParties(cJailBookingParty cJailBookingParty)
        {
            base.AddObject("JailBookingParties", cJailBookingParty);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the JailBookingPartyImages EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToJailBookingPartyImages(cJailBookingPartyImage cJailBookingPartyImage)
        {
            base.AddObject("JailBookingPartyImages", cJailBookingPartyImage);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Audits EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToAudits(cAudit cAudit)
        {
            base.AddObject("Audits", cAudit);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the LoginHistories EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToLoginHistories(cLoginHistory cLoginHistory)
        {
            base.AddObject("LoginHistories", cLoginHistory);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the WarrantRequests EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToWarrantRequests(cWarrantRequest cWarrantRequest)
        {
            base.AddObject("WarrantRequests", cWarrantRequest);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the WarrantRequestDetails EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToWarrantRequestDetails(cWarrantRequestDetail cWarrantRequestDetail)
        {
            base.AddObject("WarrantRequestDetails", cWarrantRequestDetail);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the DocumentEndorsements EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToDocumentEndorsements(cDocumentEndorsement cDocumentEndorsement)
        {
            base.AddObject("DocumentEndorsements", cDocumentEndorsement);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Endorsements EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToEndorsements(cEndorsement cEndorsement)
        {
            base.AddObject("Endorsements", cEndorsement);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the AutoTaskFields EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToAutoTaskFields(cAutoTaskField cAutoTaskField)
        {
            base.AddObject("AutoTaskFields", cAutoTaskField);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseTasks EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseTasks(cCaseTask cCaseTask)
        {
            base.AddObject("CaseTasks", cCaseTask);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the TaskTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToTaskTypes(cTaskType cTaskType)
        {
            base.AddObject("TaskTypes", cTaskType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Holidays EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToHolidays(cHoliday cHoliday)
        {
            base.AddObject("Holidays", cHoliday);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the BondActions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToBondActions(cBondAction cBondAction)
        {
            base.AddObject("BondActions", cBondAction);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the BondStatuses EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToBondStatuses(cBondStatus cBondStatus)
        {
            base.AddObject("BondStatuses", cBondStatus);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the BondStatusBondActions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToBondStatusBondActions(cBondStatusBondAction cBondStatusBondAction)
        {
            base.AddObject("BondStatusBondActions", cBondStatusBondAction);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the BondTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToBondTypes(cBondType cBondType)
        {
            base.AddObject("BondTypes", cBondType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the BondTypeBondStatuses EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToBondTypeBondStatuses(cBondTypeBondStatus cBondTypeBondStatus)
        {
            base.AddObject("BondTypeBondStatuses", cBondTypeBondStatus);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the BondTypeFees EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToBondTypeFees(cBondTypeFee cBondTypeFee)
        {
            base.AddObject("BondTypeFees", cBondTypeFee);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the BondTypeForfeitureRealizationSchedules EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToBondTypeForfeitureRealizationSchedules(cBondTypeForfeitureRealizationSchedule cBondTypeForfeitureRealizationSchedule)
        {
            base.AddObject("BondTypeForfeitureRealizationSchedules", cBondTypeForfeitureRealizationSchedule);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseBonds EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseBonds(cCaseBond cCaseBond)
        {
            base.AddObject("CaseBonds", cCaseBond);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseBondActionTakens EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseBondActionTakens(cCaseBondActionTaken cCaseBondActionTaken)
        {
            base.AddObject("CaseBondActionTakens", cCaseBondActionTaken);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseBondActionTakenTransactions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseBondActionTakenTransactions(cCaseBondActionTakenTransaction cCaseBondActionTakenTransaction)
        {
            base.AddObject("CaseBondActionTakenTransactions", cCaseBondActionTakenTransaction);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseBondForfeitureRealizations EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseBondForfeitureRealizations(cCaseBondForfeitureRealization cCaseBondForfeitureRealization)
        {
            base.AddObject("CaseBondForfeitureRealizations", cCaseBondForfeitureRealization);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the PaymentTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToPaymentTypes(cPaymentType cPaymentType)
        {
            base.AddObject("PaymentTypes", cPaymentType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the PaymentTypeFeeTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToPaymentTypeFeeTypes(cPaymentTypeFeeType cPaymentTypeFeeType)
        {
            base.AddObject("PaymentTypeFeeTypes", cPaymentTypeFeeType);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Transactions EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToTransactions(cTransaction cTransaction)
        {
            // If any insert fails during SaveChanges, the store transaction is rolled back and an
            // exception is thrown. The entities keep their Added state, so the same context can
            // retry the save after the cause is corrected.
            base.AddObject("Transactions", cTransaction);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the TransactionPayments EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToTransactionPayments(cTransactionPayment cTransactionPayment)
        {
            base.AddObject("TransactionPayments", cTransactionPayment);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the Citations EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCitations(cCitation cCitation)
        {
            base.AddObject("Citations", cCitation);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CaseNotes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCaseNotes(cCaseNote cCaseNote)
        {
            base.AddObject("CaseNotes", cCaseNote);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the PartyAttributes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToPartyAttributes(cPartyAttribute cPartyAttribute)
        {
            base.AddObject("PartyAttributes", cPartyAttribute);
        }

        /// <summary>
        /// Deprecated Method for adding a new object to the CourtTypeProcessActionTypes EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToCourtTypeProcessActionTypes(cCourtTypeProcessActionType cCourtTypeProcessActionType)
        {
            // Each AddTo method is a one-line wrapper around AddObject with no checks of its own.
            // Required-field and key rules are therefore enforced only by the model or the store
            // when SaveChanges runs.
            base.AddObject("CourtTypeProcessActionTypes", cCourtTypeProcessActionType);
        }

        #endregion

        #region Function Imports
        /// <summary>
        /// Runs the PartyMatch function import and returns cParty entities, tracked here under the
        /// default AppendOnly merge option. Each argument becomes an ObjectParameter of the
        /// matching name. The returned ObjectResult is read from the store while it is enumerated
        /// and can be enumerated only once, so callers needing the parties twice should copy them
        /// first, for example with ToList.
        /// </summary>
        public ObjectResult<cParty> PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore)
        {
            // Every argument is converted with the same two-way pattern: a value becomes
            // ObjectParameter(name, value), and null becomes ObjectParameter(name, type), whose
            // Value is null. For example, lastName "Smith" with firstName null gives LastName =
            // "Smith" and a string-typed FirstName holding null. Only null counts as missing here;
            // an empty string still takes the value branch.
            ObjectParameter lastNameParameter;
            if (lastName != null)
            {
                lastNameParameter = new ObjectParameter("LastName", lastName);
            }
            else
            {
                lastNameParameter = new ObjectParameter("LastName", typeof(string));
            }
    
            ObjectParameter firstNameParameter;
            if (firstName != null)
            {
                firstNameParameter = new ObjectParameter("FirstName", firstName);
            }
            else
            {
                firstNameParameter = new ObjectParameter("FirstName", typeof(string));
            }
    
            ObjectParameter businessNameParameter;
            if (businessName != null)
            {
                businessNameParameter = new ObjectParameter("BusinessName", businessName);
            }
            else
            {
                businessNameParameter = new ObjectParameter("BusinessName", typeof(string));
            }
    
            ObjectParameter sSNParameter;
            if (sSN != null)
            {
                sSNParameter = new ObjectParameter("SSN", sSN);
            }
            else
            {
                sSNParameter = new ObjectParameter("SSN", typeof(string));
            }
    
            ObjectParameter fDLENumberParameter;
            if (fDLENumber != null)
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", fDLENumber);
            }
            else
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", typeof(string));
            }
    
            ObjectParameter dOCNumberParameter;
            if (dOCNumber != null)
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", dOCNumber);
            }
            else
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", typeof(string));
            }
    
            ObjectParameter fBINumberParameter;
            if (fBINumber != null)
            {
                fBINumberParameter = new ObjectParameter("FBINumber", fBINumber);
            }
            else
            {
                fBINumberParameter = new ObjectParameter("FBINumber", typeof(string));
            }
    
            ObjectParameter driverLicenseNumberParameter;
            if (driverLicenseNumber != null)
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", driverLicenseNumber);
            }
            else
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", typeof(string));
            }
    
            ObjectParameter raceParameter;
            if (race != null)
            {
                raceParameter = new ObjectParameter("Race", race);
            }
            else
            {
                raceParameter = new ObjectParameter("Race", typeof(string));
            }
    
            ObjectParameter dateOfBirthParameter;
            // When the nullable has a value, passing it directly is enough, because boxing a
            // Nullable<DateTime> that has a value yields a plain DateTime. This branch and the
            // typed-null branch therefore both carry the type DateTime to the function.
            if (dateOfBirth.HasValue)
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", dateOfBirth);
            }
            else
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", typeof(global::System.DateTime));
            }
    
            ObjectParameter genderParameter;
            if (gender != null)
            {
                genderParameter = new ObjectParameter("Gender", gender);
            }
            else
            {
                genderParameter = new ObjectParameter("Gender", typeof(string));
            }
    
            ObjectParameter matchScoreParameter;
            // matchScore is passed through as given, with no range check here. A value such as 80
            // or -5 reaches the function unchanged, so any limits on it belong to the function
            // itself.
            if (matchScore.HasValue)
            {
                matchScoreParameter = new ObjectParameter("MatchScore", matchScore);
            }
            else
            {
                // The typed-null branch uses typeof(int), so a missing score is sent as an int
                // null rather than zero; 0 and null reach the function as different inputs.
                matchScoreParameter = new ObjectParameter("MatchScore", typeof(int));
            }
    
            // Parameters are identified by their names, which must match the function import's
            // parameter names. "PartyMatch" resolves in the default container. ExecuteFunction
            // sends the command to the store as soon as it is called, not when the result is first
            // read.
            return base.ExecuteFunction<cParty>("PartyMatch", lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter);
        }

        /// <summary>
        /// Builds the same parameters as the overload above, then lets mergeOption decide how
        /// returned parties meet ones already tracked. AppendOnly keeps local instances unchanged,
        /// OverwriteChanges replaces their values with store values, PreserveChanges refreshes only
        /// unmodified properties, and NoTracking returns detached objects that SaveChanges ignores.
        /// </summary>
        public ObjectResult<cParty> PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore, MergeOption mergeOption)
        {
            // This conversion block repeats the first overload's. A change to one parameter's name
            // or null handling must be made in both, or the two overloads will send different
            // parameters for the same logical call.
            ObjectParameter lastNameParameter;
            if (lastName != null)
            {
                lastNameParameter = new ObjectParameter("LastName", lastName);
            }
            else
            {
                lastNameParameter = new ObjectParameter("LastName", typeof(string));
            }
    
            ObjectParameter firstNameParameter;
            if (firstName != null)
            {
                firstNameParameter = new ObjectParameter("FirstName", firstName);
            }
            else
            {
                firstNameParameter = new ObjectParameter("FirstName", typeof(string));
            }
    
            ObjectParameter businessNameParameter;
            if (businessName != null)
            {
                businessNameParameter = new ObjectParameter("BusinessName", businessName);
            }
            else
            {
                businessNameParameter = new ObjectParameter("BusinessName", typeof(string));
            }
    
            ObjectParameter sSNParameter;
            if (sSN != null)
            {
                sSNParameter = new ObjectParameter("SSN", sSN);
            }
            else
            {
                sSNParameter = new ObjectParameter("SSN", typeof(string));
            }
    
            ObjectParameter fDLENumberParameter;
            if (fDLENumber != null)
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", fDLENumber);
            }
            else
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", typeof(string));
            }
    
            ObjectParameter dOCNumberParameter;
            if (dOCNumber != null)
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", dOCNumber);
            }
            else
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", typeof(string));
            }
    
            ObjectParameter fBINumberParameter;
            if (fBINumber != null)
            {
                fBINumberParameter = new ObjectParameter("FBINumber", fBINumber);
            }
            else
            {
                fBINumberParameter = new ObjectParameter("FBINumber", typeof(string));
            }
    
            ObjectParameter driverLicenseNumberParameter;
            if (driverLicenseNumber != null)
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", driverLicenseNumber);
            }
            else
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", typeof(string));
            }
    
            ObjectParameter raceParameter;
            if (race != null)
            {
                raceParameter = new ObjectParameter("Race", race);
            }
            else
            {
                raceParameter = new ObjectParameter("Race", typeof(string));
            }
    
            ObjectParameter dateOfBirthParameter;
            if (dateOfBirth.HasValue)
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", dateOfBirth);
            }
            else
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", typeof(global::System.DateTime));
            }
    
            ObjectParameter genderParameter;
            if (gender != null)
            {
                genderParameter = new ObjectParameter("Gender", gender);
            }
            else
            {
                genderParameter = new ObjectParameter("Gender", typeof(string));
            }
    
            ObjectParameter matchScoreParameter;
            if (matchScore.HasValue)
            {
                matchScoreParameter = new ObjectParameter("MatchScore", matchScore);
            }
            else
            {
                matchScoreParameter = new ObjectParameter("MatchScore", typeof(int));
            }
    
            // Here mergeOption comes before the parameters, matching the ExecuteFunction overload
            // that takes it; the parameter list after it is identical to the first overload's.
            return base.ExecuteFunction<cParty>("PartyMatch", mergeOption, lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter);
        }

        /// <summary>
        /// Returns Warrant results from the UnExecutedWarrants function. A null batchSize sends an
        /// int-typed null, and what that means is decided in the store. There is no MergeOption
        /// overload, so the results use ExecuteFunction's default option.
        /// </summary>
        public ObjectResult<Warrant> UnExecutedWarrants(Nullable<int> batchSize)
        {
            ObjectParameter batchSizeParameter;
            if (batchSize.HasValue)
            {
                // The parameter is named "batchSize" here and in RecalledOrCancelledWarrants,
                // unlike the capitalised names used elsewhere. It must keep matching the function
                // import's spelling exactly.
                batchSizeParameter = new ObjectParameter("batchSize", batchSize);
            }
            else
            {
                batchSizeParameter = new ObjectParameter("batchSize", typeof(int));
            }
    
            return base.ExecuteFunction<Warrant>("UnExecutedWarrants", batchSizeParameter);
        }
    
        /// <summary>
        /// Looks up warrants through the WarrantByNumber function with a single string parameter.
        /// An empty string is sent as-is while null becomes a string-typed null, so the two can
        /// select different rows in the store.
        /// </summary>
        public ObjectResult<Warrant> WarrantByNumber(string warrantNumber)
        {
            ObjectParameter warrantNumberParameter;
            if (warrantNumber != null)
            {
                warrantNumberParameter = new ObjectParameter("WarrantNumber", warrantNumber);
            }
            else
            {
                warrantNumberParameter = new ObjectParameter("WarrantNumber", typeof(string));
            }
    
            return base.ExecuteFunction<Warrant>("WarrantByNumber", warrantNumberParameter);
        }
    
        /// <summary>
        /// Returns the same Warrant shape as WarrantByNumber and UnExecutedWarrants, selected by a
        /// nullable int. For example, processActionID 42 sends ProcessActionID = 42, and null sends
        /// an int-typed null.
        /// </summary>
        public ObjectResult<Warrant> WarrantByProcessActionID(Nullable<int> processActionID)
        {
            ObjectParameter processActionIDParameter;
            if (processActionID.HasValue)
            {
                processActionIDParameter = new ObjectParameter("ProcessActionID", processActionID);
            }
            else
            {
                processActionIDParameter = new ObjectParameter("ProcessActionID", typeof(int));
            }
    
            return base.ExecuteFunction<Warrant>("WarrantByProcessActionID", processActionIDParameter);
        }
    
        /// <summary>
        /// Returns WarrantDocument results for one CaseProcessActionID. As with every ObjectResult
        /// here, rows are streamed while enumerated, so the context's connection stays in use until
        /// enumeration finishes or the result is disposed.
        /// </summary>
        public ObjectResult<WarrantDocument> GetWarrantDocument(Nullable<int> caseProcessActionID)
        {
            ObjectParameter caseProcessActionIDParameter;
            if (caseProcessActionID.HasValue)
            {
                caseProcessActionIDParameter = new ObjectParameter("CaseProcessActionID", caseProcessActionID);
            }
            else
            {
                caseProcessActionIDParameter = new ObjectParameter("CaseProcessActionID", typeof(int));
            }
    
            return base.ExecuteFunction<WarrantDocument>("GetWarrantDocument", caseProcessActionIDParameter);
        }
    
        /// <summary>
        /// Mirrors UnExecutedWarrants, with the same batchSize parameter and Warrant result, but
        /// runs the RecalledOrCancelledWarrants function. Any limiting by batchSize happens in the
        /// store, not here.
        /// </summary>
        public ObjectResult<Warrant> RecalledOrCancelledWarrants(Nullable<int> batchSize)
        {
            ObjectParameter batchSizeParameter;
            if (batchSize.HasValue)
            {
                batchSizeParameter = new ObjectParameter("batchSize", batchSize);
            }
            else
            {
                batchSizeParameter = new ObjectParameter("batchSize", typeof(int));
            }
    
            return base.ExecuteFunction<Warrant>("RecalledOrCancelledWarrants", batchSizeParameter);
        }

        /// <summary>
        /// Returns PartyRights rows for one PartyID from the GetUserRights function. Its results
        /// are not cRight entities, so they share no identity with objects tracked through Rights
        /// or RoleRights, and they reflect only what is already saved.
        /// </summary>
        public ObjectResult<PartyRights> GetUserRights(Nullable<int> partyID)
        {
            ObjectParameter partyIDParameter;
            if (partyID.HasValue)
            {
                partyIDParameter = new ObjectParameter("PartyID", partyID);
            }
            else
            {
                partyIDParameter = new ObjectParameter("PartyID", typeof(int));
            }
    
            return base.ExecuteFunction<PartyRights>("GetUserRights", partyIDParameter);
        }
    
        /// <summary>
        /// Returns cCourtType entities for one PartyID. With the default AppendOnly option, a court
        /// type already tracked from CourtTypes is returned as that same object carrying its local
        /// values, not the store's.
        /// </summary>
        public ObjectResult<cCourtType> GetPartyCourtTypes(Nullable<int> partyID)
        {
            ObjectParameter partyIDParameter;
            if (partyID.HasValue)
            {
                partyIDParameter = new ObjectParameter("PartyID", partyID);
            }
            else
            {
                partyIDParameter = new ObjectParameter("PartyID", typeof(int));
            }
    
            return base.ExecuteFunction<cCourtType>("GetPartyCourtTypes", partyIDParameter);
        }

        /// <summary>
        /// Pass OverwriteChanges when the caller needs store values for court types already
        /// tracked, or NoTracking for a read-only list that should not grow the state manager.
        /// </summary>
        public ObjectResult<cCourtType> GetPartyCourtTypes(Nullable<int> partyID, MergeOption mergeOption)
        {
            ObjectParameter partyIDParameter;
            if (partyID.HasValue)
            {
                partyIDParameter = new ObjectParameter("PartyID", partyID);
            }
            else
            {
                partyIDParameter = new ObjectParameter("PartyID", typeof(int));
            }
    
            return base.ExecuteFunction<cCourtType>("GetPartyCourtTypes", mergeOption, partyIDParameter);
        }

        /// <summary>
        /// Returns a sequence of strings from the UserRecentCases function for one PartyID. The
        /// strings are plain values that are never tracked, and the ObjectResult can be enumerated
        /// only once.
        /// </summary>
        public ObjectResult<string> UserRecentCases(Nullable<int> partyID)
        {
            ObjectParameter partyIDParameter;
            if (partyID.HasValue)
            {
                partyIDParameter = new ObjectParameter("PartyID", partyID);
            }
            else
            {
                partyIDParameter = new ObjectParameter("PartyID", typeof(int));
            }
    
            return base.ExecuteFunction<string>("UserRecentCases", partyIDParameter);
        }
    
        /// <summary>
        /// Calls CreateNewDocketEntryForRecording with eRecordID and DocumentCount and returns its
        /// nullable int results. The call reaches the store immediately, outside SaveChanges, so it
        /// is not part of this context's pending changes and a later failed SaveChanges does not
        /// undo it unless an outer transaction spans both.
        /// </summary>
        public ObjectResult<Nullable<int>> CreateNewDocketEntryForRecording(Nullable<int> eRecordID, Nullable<int> documentCount)
        {
            ObjectParameter eRecordIDParameter;
            if (eRecordID.HasValue)
            {
                // "eRecordID" starts with a lowercase letter, as in
                // DeleteNewDocketEntryForRecording, and has to keep matching the function import's
                // spelling.
                eRecordIDParameter = new ObjectParameter("eRecordID", eRecordID);
            }
            else
            {
                eRecordIDParameter = new ObjectParameter("eRecordID", typeof(int));
            }
    
            ObjectParameter documentCountParameter;
            if (documentCount.HasValue)
            {
                documentCountParameter = new ObjectParameter("DocumentCount", documentCount);
            }
            else
            {
                documentCountParameter = new ObjectParameter("DocumentCount", typeof(int));
            }
    
            return base.ExecuteFunction<Nullable<int>>("CreateNewDocketEntryForRecording", eRecordIDParameter, documentCountParameter);
        }

        /// <summary>
        /// Calls SetImagePath with six input values built here, plus imageUNC and fileName, which
        /// are passed straight through as ObjectParameters. The caller creates those two with the
        /// names and types the function import expects and reads their Value afterwards. Entity
        /// Framework fills output parameter values only once the returned results have been read to
        /// the end, so the ObjectResult should be enumerated fully first.
        /// </summary>
        public ObjectResult<Nullable<int>> SetImagePath(string sourceTableName, Nullable<int> sourceTableID, string imageAccessType, Nullable<int> documentID, string documentExtension, Nullable<int> pageNumber, ObjectParameter imageUNC, ObjectParameter fileName)
        {
            ObjectParameter sourceTableNameParameter;
            if (sourceTableName != null)
            {
                sourceTableNameParameter = new ObjectParameter("SourceTableName", sourceTableName);
            }
            else
            {
                sourceTableNameParameter = new ObjectParameter("SourceTableName", typeof(string));
            }
    
            ObjectParameter sourceTableIDParameter;
            if (sourceTableID.HasValue)
            {
                sourceTableIDParameter = new ObjectParameter("SourceTableID", sourceTableID);
            }
            else
            {
                sourceTableIDParameter = new ObjectParameter("SourceTableID", typeof(int));
            }
    
            ObjectParameter imageAccessTypeParameter;
            if (imageAccessType != null)
            {
                imageAccessTypeParameter = new ObjectParameter("ImageAccessType", imageAccessType);
            }
            else
            {
                imageAccessTypeParameter = new ObjectParameter("ImageAccessType", typeof(string));
            }
    
            ObjectParameter documentIDParameter;
            if (documentID.HasValue)
            {
                documentIDParameter = new ObjectParameter("DocumentID", documentID);
            }
            else
            {
                documentIDParameter = new ObjectParameter("DocumentID", typeof(int));
            }
    
            ObjectParameter documentExtensionParameter;
            if (documentExtension != null)
            {
                documentExtensionParameter = new ObjectParameter("DocumentExtension", documentExtension);
            }
            else
            {
                documentExtensionParameter = new ObjectParameter("DocumentExtension", typeof(string));
            }
    
            ObjectParameter pageNumberParameter;
            if (pageNumber.HasValue)
            {
                pageNumberParameter = new ObjectParameter("PageNumber", pageNumber);
            }
            else
            {
                pageNumberParameter = new ObjectParameter("PageNumber", typeof(int));
            }
    
            // The six built parameters come first and the two caller-supplied ObjectParameters
            // last. Because all of them are matched by name, imageUNC and fileName must carry the
            // function import's parameter names, whatever the local variables are called.
            return base.ExecuteFunction<Nullable<int>>("SetImagePath", sourceTableNameParameter, sourceTableIDParameter, imageAccessTypeParameter, documentIDParameter, documentExtensionParameter, pageNumberParameter, imageUNC, fileName);
        }
    
        /// <summary>
        /// Takes the same eRecordID as CreateNewDocketEntryForRecording, plus a CaseDocketID, and
        /// returns nullable bools. A cCaseDocket with that id that is already tracked here stays in
        /// the state manager whatever the function does in the store, so it should be re-queried or
        /// detached before it is relied on.
        /// </summary>
        public ObjectResult<Nullable<bool>> DeleteNewDocketEntryForRecording(Nullable<int> eRecordID, Nullable<int> caseDocketID)
        {
            ObjectParameter eRecordIDParameter;
            if (eRecordID.HasValue)
            {
                eRecordIDParameter = new ObjectParameter("eRecordID", eRecordID);
            }
            else
            {
                eRecordIDParameter = new ObjectParameter("eRecordID", typeof(int));
            }
    
            ObjectParameter caseDocketIDParameter;
            if (caseDocketID.HasValue)
            {
                caseDocketIDParameter = new ObjectParameter("CaseDocketID", caseDocketID);
            }
            else
            {
                caseDocketIDParameter = new ObjectParameter("CaseDocketID", typeof(int));
            }
    
            return base.ExecuteFunction<Nullable<bool>>("DeleteNewDocketEntryForRecording", eRecordIDParameter, caseDocketIDParameter);
        }

        /// <summary>
        /// Adds InmateID, a string, and UseNewLogic, a nullable bool, to the PartyMatch parameter
        /// set and calls the PartyMatch_2_5 function. The first twelve parameters are built exactly
        /// as in PartyMatch, and the results are tracked cParty entities.
        /// </summary>
        public ObjectResult<cParty> PartyMatch_2_5(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore, string inmateID, Nullable<bool> useNewLogic)
        {
            ObjectParameter lastNameParameter;
            if (lastName != null)
            {
                lastNameParameter = new ObjectParameter("LastName", lastName);
            }
            else
            {
                lastNameParameter = new ObjectParameter("LastName", typeof(string));
            }
    
            ObjectParameter firstNameParameter;
            if (firstName != null)
            {
                firstNameParameter = new ObjectParameter("FirstName", firstName);
            }
            else
            {
                firstNameParameter = new ObjectParameter("FirstName", typeof(string));
            }
    
            ObjectParameter businessNameParameter;
            if (businessName != null)
            {
                businessNameParameter = new ObjectParameter("BusinessName", businessName);
            }
            else
            {
                businessNameParameter = new ObjectParameter("BusinessName", typeof(string));
            }
    
            ObjectParameter sSNParameter;
            if (sSN != null)
            {
                sSNParameter = new ObjectParameter("SSN", sSN);
            }
            else
            {
                sSNParameter = new ObjectParameter("SSN", typeof(string));
            }
    
            ObjectParameter fDLENumberParameter;
            if (fDLENumber != null)
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", fDLENumber);
            }
            else
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", typeof(string));
            }
    
            ObjectParameter dOCNumberParameter;
            if (dOCNumber != null)
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", dOCNumber);
            }
            else
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", typeof(string));
            }
    
            ObjectParameter fBINumberParameter;
            if (fBINumber != null)
            {
                fBINumberParameter = new ObjectParameter("FBINumber", fBINumber);
            }
            else
            {
                fBINumberParameter = new ObjectParameter("FBINumber", typeof(string));
            }
    
            ObjectParameter driverLicenseNumberParameter;
            if (driverLicenseNumber != null)
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", driverLicenseNumber);
            }
            else
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", typeof(string));
            }
    
            ObjectParameter raceParameter;
            if (race != null)
            {
                raceParameter = new ObjectParameter("Race", race);
            }
            else
            {
                raceParameter = new ObjectParameter("Race", typeof(string));
            }
    
            ObjectParameter dateOfBirthParameter;
            if (dateOfBirth.HasValue)
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", dateOfBirth);
            }
            else
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", typeof(global::System.DateTime));
            }
    
            ObjectParameter genderParameter;
            if (gender != null)
            {
                genderParameter = new ObjectParameter("Gender", gender);
            }
            else
            {
                genderParameter = new ObjectParameter("Gender", typeof(string));
            }
    
            ObjectParameter matchScoreParameter;
            if (matchScore.HasValue)
            {
                matchScoreParameter = new ObjectParameter("MatchScore", matchScore);
            }
            else
            {
                matchScoreParameter = new ObjectParameter("MatchScore", typeof(int));
            }
    
            ObjectParameter inmateIDParameter;
            if (inmateID != null)
            {
                inmateIDParameter = new ObjectParameter("InmateID", inmateID);
            }
            else
            {
                inmateIDParameter = new ObjectParameter("InmateID", typeof(string));
            }
    
            ObjectParameter useNewLogicParameter;
            // A null useNewLogic sends a bool-typed null rather than false, so what an unset flag
            // means is decided by the function, not by this code. True and false are sent as
            // given.
            if (useNewLogic.HasValue)
            {
                useNewLogicParameter = new ObjectParameter("UseNewLogic", useNewLogic);
            }
            else
            {
                useNewLogicParameter = new ObjectParameter("UseNewLogic", typeof(bool));
            }
    
            return base.ExecuteFunction<cParty>("PartyMatch_2_5", lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter, inmateIDParameter, useNewLogicParameter);
        }

        /// <summary>
        /// Adds mergeOption to PartyMatch_2_5 and keeps the same fourteen parameters. The returned
        /// cParty entities are merged into this context according to mergeOption.
        /// </summary>
        public ObjectResult<cParty> PartyMatch_2_5(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore, string inmateID, Nullable<bool> useNewLogic, MergeOption mergeOption)
        {
            ObjectParameter lastNameParameter;
            if (lastName != null)
            {
                lastNameParameter = new ObjectParameter("LastName", lastName);
            }
            else
            {
                lastNameParameter = new ObjectParameter("LastName", typeof(string));
            }
    
            ObjectParameter firstNameParameter;
            if (firstName != null)
            {
                firstNameParameter = new ObjectParameter("FirstName", firstName);
            }
            else
            {
                firstNameParameter = new ObjectParameter("FirstName", typeof(string));
            }
    
            ObjectParameter businessNameParameter;
            if (businessName != null)
            {
                businessNameParameter = new ObjectParameter("BusinessName", businessName);
            }
            else
            {
                businessNameParameter = new ObjectParameter("BusinessName", typeof(string));
            }
    
            ObjectParameter sSNParameter;
            if (sSN != null)
            {
                sSNParameter = new ObjectParameter("SSN", sSN);
            }
            else
            {
                sSNParameter = new ObjectParameter("SSN", typeof(string));
            }
    
            ObjectParameter fDLENumberParameter;
            if (fDLENumber != null)
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", fDLENumber);
            }
            else
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", typeof(string));
            }
    
            ObjectParameter dOCNumberParameter;
            if (dOCNumber != null)
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", dOCNumber);
            }
            else
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", typeof(string));
            }
    
            ObjectParameter fBINumberParameter;
            if (fBINumber != null)
            {
                fBINumberParameter = new ObjectParameter("FBINumber", fBINumber);
            }
            else
            {
                fBINumberParameter = new ObjectParameter("FBINumber", typeof(string));
            }
    
            ObjectParameter driverLicenseNumberParameter;
            if (driverLicenseNumber != null)
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", driverLicenseNumber);
            }
            else
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", typeof(string));
            }
    
            ObjectParameter raceParameter;
            if (race != null)
            {
                raceParameter = new ObjectParameter("Race", race);
            }
            else
            {
                raceParameter = new ObjectParameter("Race", typeof(string));
            }
    
            ObjectParameter dateOfBirthParameter;
            if (dateOfBirth.HasValue)
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", dateOfBirth);
            }
            else
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", typeof(global::System.DateTime));
            }
    
            ObjectParameter genderParameter;
            if (gender != null)
            {
                genderParameter = new ObjectParameter("Gender", gender);
            }
            else
            {
                genderParameter = new ObjectParameter("Gender", typeof(string));
            }
    
            ObjectParameter matchScoreParameter;
            if (matchScore.HasValue)
            {
                matchScoreParameter = new ObjectParameter("MatchScore", matchScore);
            }
            else
            {
                matchScoreParameter = new ObjectParameter("MatchScore", typeof(int));
            }
    
            ObjectParameter inmateIDParameter;
            if (inmateID != null)
            {
                inmateIDParameter = new ObjectParameter("InmateID", inmateID);
            }
            else
            {
                inmateIDParameter = new ObjectParameter("InmateID", typeof(string));
            }
    
            ObjectParameter useNewLogicParameter;
            if (useNewLogic.HasValue)
            {
                useNewLogicParameter = new ObjectParameter("UseNewLogic", useNewLogic);
            }
            else
            {
                useNewLogicParameter = new ObjectParameter("UseNewLogic", typeof(bool));
            }
    
            // Runs the same function name as the overload above, so both overloads reach one
            // function import and differ only in how the returned parties are merged.
            return base.ExecuteFunction<cParty>("PartyMatch_2_5", mergeOption, lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter, inmateIDParameter, useNewLogicParameter);
        }

        /// <summary>
        /// Returns cCourtTypeDivision entities from the function for a CaseTypeId and a
        /// CountyBranchId. They are tracked and merge with entities from the CourtTypeDivisions set
        /// under the default AppendOnly option.
        /// </summary>
        public ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCaseTypeCountyBranchId(Nullable<int> caseTypeId, Nullable<int> countyBranchId)
        {
            ObjectParameter caseTypeIdParameter;
            if (caseTypeId.HasValue)
            {
                // These names are spelled "CaseTypeId" and "CountyBranchId", while
                // Jail_AssignCaseType uses "CaseTypeID" and "CountyBranchID". Each call must keep
                // its own function import's spelling.
                caseTypeIdParameter = new ObjectParameter("CaseTypeId", caseTypeId);
            }
            else
            {
                caseTypeIdParameter = new ObjectParameter("CaseTypeId", typeof(int));
            }
    
            ObjectParameter countyBranchIdParameter;
            if (countyBranchId.HasValue)
            {
                countyBranchIdParameter = new ObjectParameter("CountyBranchId", countyBranchId);
            }
            else
            {
                countyBranchIdParameter = new ObjectParameter("CountyBranchId", typeof(int));
            }
    
            return base.ExecuteFunction<cCourtTypeDivision>("CourtTypeDivisionsByCaseTypeCountyBranchId", caseTypeIdParameter, countyBranchIdParameter);
        }

        /// <summary>
        /// Same two parameters as the overload above, with mergeOption choosing how returned
        /// divisions combine with ones already tracked; NoTracking leaves them detached and ignored
        /// by SaveChanges.
        /// </summary>
        public ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCaseTypeCountyBranchId(Nullable<int> caseTypeId, Nullable<int> countyBranchId, MergeOption mergeOption)
        {
            ObjectParameter caseTypeIdParameter;
            if (caseTypeId.HasValue)
            {
                caseTypeIdParameter = new ObjectParameter("CaseTypeId", caseTypeId);
            }
            else
            {
                caseTypeIdParameter = new ObjectParameter("CaseTypeId", typeof(int));
            }
    
            ObjectParameter countyBranchIdParameter;
            if (countyBranchId.HasValue)
            {
                countyBranchIdParameter = new ObjectParameter("CountyBranchId", countyBranchId);
            }
            else
            {
                countyBranchIdParameter = new ObjectParameter("CountyBranchId", typeof(int));
            }
    
            return base.ExecuteFunction<cCourtTypeDivision>("CourtTypeDivisionsByCaseTypeCountyBranchId", mergeOption, caseTypeIdParameter, countyBranchIdParameter);
        }

        /// <summary>
        /// Same shape as the case-type variant, but it sends CourtTypeId in place of CaseTypeId to
        /// a different function. Both variants send CountyBranchId spelled with "Id".
        /// </summary>
        public ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCourtTypeCountyBranchId(Nullable<int> courtTypeId, Nullable<int> countyBranchId)
        {
            ObjectParameter courtTypeIdParameter;
            if (courtTypeId.HasValue)
            {
                courtTypeIdParameter = new ObjectParameter("CourtTypeId", courtTypeId);
            }
            else
            {
                courtTypeIdParameter = new ObjectParameter("CourtTypeId", typeof(int));
            }
    
            ObjectParameter countyBranchIdParameter;
            if (countyBranchId.HasValue)
            {
                countyBranchIdParameter = new ObjectParameter("CountyBranchId", countyBranchId);
            }
            else
            {
                countyBranchIdParameter = new ObjectParameter("CountyBranchId", typeof(int));
            }
    
            return base.ExecuteFunction<cCourtTypeDivision>("CourtTypeDivisionsByCourtTypeCountyBranchId", courtTypeIdParameter, countyBranchIdParameter);
        }

        /// <summary>
        /// Adds mergeOption to the court-type variant; the parameter conversion matches the
        /// overload above line for line.
        /// </summary>
        public ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCourtTypeCountyBranchId(Nullable<int> courtTypeId, Nullable<int> countyBranchId, MergeOption mergeOption)
        {
            ObjectParameter courtTypeIdParameter;
            if (courtTypeId.HasValue)
            {
                courtTypeIdParameter = new ObjectParameter("CourtTypeId", courtTypeId);
            }
            else
            {
                courtTypeIdParameter = new ObjectParameter("CourtTypeId", typeof(int));
            }
    
            ObjectParameter countyBranchIdParameter;
            if (countyBranchId.HasValue)
            {
                countyBranchIdParameter = new ObjectParameter("CountyBranchId", countyBranchId);
            }
            else
            {
                countyBranchIdParameter = new ObjectParameter("CountyBranchId", typeof(int));
            }
    
            return base.ExecuteFunction<cCourtTypeDivision>("CourtTypeDivisionsByCourtTypeCountyBranchId", mergeOption, courtTypeIdParameter, countyBranchIdParameter);
        }

        /// <summary>
        /// Returns nullable ints from GetArraignmentJudgeIdForCase for one CaseId. The result is a
        /// sequence, so a caller wanting one value takes, for example, FirstOrDefault, which yields
        /// null both when no row comes back and when the row holds null.
        /// </summary>
        public ObjectResult<Nullable<int>> GetArraignmentJudgeIdForCase(Nullable<int> caseId)
        {
            ObjectParameter caseIdParameter;
            if (caseId.HasValue)
            {
                caseIdParameter = new ObjectParameter("CaseId", caseId);
            }
            else
            {
                caseIdParameter = new ObjectParameter("CaseId", typeof(int));
            }
    
            return base.ExecuteFunction<Nullable<int>>("GetArraignmentJudgeIdForCase", caseIdParameter);
        }
    
        /// <summary>
        /// Calls GetSequenceNumber for one SequenceNumberID and returns its nullable int results.
        /// ExecuteFunction runs the command when called, so each call reaches the store even if the
        /// ObjectResult is never enumerated.
        /// </summary>
        public ObjectResult<Nullable<int>> GetSequenceNumber(Nullable<int> sequenceNumberID)
        {
            ObjectParameter sequenceNumberIDParameter;
            if (sequenceNumberID.HasValue)
            {
                sequenceNumberIDParameter = new ObjectParameter("SequenceNumberID", sequenceNumberID);
            }
            else
            {
                sequenceNumberIDParameter = new ObjectParameter("SequenceNumberID", typeof(int));
            }
    
            return base.ExecuteFunction<Nullable<int>>("GetSequenceNumber", sequenceNumberIDParameter);
        }
    
        /// <summary>
        /// Sends CaseID and a Date passed as a string, not a DateTime. The string goes through
        /// unchanged, so its format is whatever the caller builds and the function must accept; for
        /// example, a date formatted with the caller's culture can differ from one formatted
        /// invariantly.
        /// </summary>
        public ObjectResult<Nullable<int>> win_GetMaxDocketSequenceNumberForCaseByDate_2_4(Nullable<int> caseID, string date)
        {
            ObjectParameter caseIDParameter;
            if (caseID.HasValue)
            {
                caseIDParameter = new ObjectParameter("CaseID", caseID);
            }
            else
            {
                caseIDParameter = new ObjectParameter("CaseID", typeof(int));
            }
    
            ObjectParameter dateParameter;
            if (date != null)
            {
                dateParameter = new ObjectParameter("Date", date);
            }
            else
            {
                dateParameter = new ObjectParameter("Date", typeof(string));
            }
    
            return base.ExecuteFunction<Nullable<int>>("win_GetMaxDocketSequenceNumberForCaseByDate_2_4", caseIDParameter, dateParameter);
        }
    
        /// <summary>
        /// Takes the same CaseID and string Date as the _2_4 call, plus a CaseDocketID, and returns
        /// nullable ints. Like GetSequenceNumber, it runs against the store at call time, so
        /// calling it twice runs the function twice.
        /// </summary>
        public ObjectResult<Nullable<int>> win_SetGetNextDocketSequenceNumberForCaseByDate_2_5(Nullable<int> caseID, string date, Nullable<int> caseDocketID)
        {
            ObjectParameter caseIDParameter;
            if (caseID.HasValue)
            {
                caseIDParameter = new ObjectParameter("CaseID", caseID);
            }
            else
            {
                caseIDParameter = new ObjectParameter("CaseID", typeof(int));
            }
    
            ObjectParameter dateParameter;
            if (date != null)
            {
                dateParameter = new ObjectParameter("Date", date);
            }
            else
            {
                dateParameter = new ObjectParameter("Date", typeof(string));
            }
    
            ObjectParameter caseDocketIDParameter;
            if (caseDocketID.HasValue)
            {
                caseDocketIDParameter = new ObjectParameter("CaseDocketID", caseDocketID);
            }
            else
            {
                caseDocketIDParameter = new ObjectParameter("CaseDocketID", typeof(int));
            }
    
            return base.ExecuteFunction<Nullable<int>>("win_SetGetNextDocketSequenceNumberForCaseByDate_2_5", caseIDParameter, dateParameter, caseDocketIDParameter);
        }
    
        /// <summary>
        /// Returns the function's nullable int results for one CaseNumber string. A null caseNumber
        /// is sent as a string-typed null, distinct from an empty string.
        /// </summary>
        public ObjectResult<Nullable<int>> CaseCountForCaseNumber(string caseNumber)
        {
            ObjectParameter caseNumberParameter;
            if (caseNumber != null)
            {
                caseNumberParameter = new ObjectParameter("CaseNumber", caseNumber);
            }
            else
            {
                caseNumberParameter = new ObjectParameter("CaseNumber", typeof(string));
            }
    
            return base.ExecuteFunction<Nullable<int>>("CaseCountForCaseNumber", caseNumberParameter);
        }
    
        /// <summary>
        /// Sends CaseTypeID and CountyBranchID, spelled with "ID" unlike the court-type-division
        /// calls, and returns the function's nullable int results without tracking anything.
        /// </summary>
        public ObjectResult<Nullable<int>> Jail_AssignCaseType(Nullable<int> caseTypeID, Nullable<int> countyBranchID)
        {
            ObjectParameter caseTypeIDParameter;
            if (caseTypeID.HasValue)
            {
                caseTypeIDParameter = new ObjectParameter("CaseTypeID", caseTypeID);
            }
            else
            {
                caseTypeIDParameter = new ObjectParameter("CaseTypeID", typeof(int));
            }
    
            ObjectParameter countyBranchIDParameter;
            if (countyBranchID.HasValue)
            {
                countyBranchIDParameter = new ObjectParameter("CountyBranchID", countyBranchID);
            }
            else
            {
                countyBranchIDParameter = new ObjectParameter("CountyBranchID", typeof(int));
            }
    
            return base.ExecuteFunction<Nullable<int>>("Jail_AssignCaseType", caseTypeIDParameter, countyBranchIDParameter);
        }
    
        /// <summary>
        /// The two parameters are CourtTypeID and "obtsNumber", which starts with a lowercase
        /// letter. Both spellings must stay exactly as the function import declares them.
        /// </summary>
        public ObjectResult<Nullable<int>> Jail_AssignCountyBranch(Nullable<int> courtTypeID, string obtsNumber)
        {
            ObjectParameter courtTypeIDParameter;
            if (courtTypeID.HasValue)
            {
                courtTypeIDParameter = new ObjectParameter("CourtTypeID", courtTypeID);
            }
            else
            {
                courtTypeIDParameter = new ObjectParameter("CourtTypeID", typeof(int));
            }
    
            ObjectParameter obtsNumberParameter;
            if (obtsNumber != null)
            {
                obtsNumberParameter = new ObjectParameter("obtsNumber", obtsNumber);
            }
            else
            {
                obtsNumberParameter = new ObjectParameter("obtsNumber", typeof(string));
            }
    
            return base.ExecuteFunction<Nullable<int>>("Jail_AssignCountyBranch", courtTypeIDParameter, obtsNumberParameter);
        }

        /// <summary>
        /// Returns cStatute entities for an AgencyID and two code strings, AgencyStatuteCode and
        /// UserDefinedCode. Either code can be null, which sends a string-typed null. Results merge
        /// with statutes tracked through Statutes under the default AppendOnly option.
        /// </summary>
        public ObjectResult<cStatute> Jail_GetStatuteForAgency(Nullable<int> agencyID, string agencyStatuteCode, string userDefinedCode)
        {
            ObjectParameter agencyIDParameter;
            if (agencyID.HasValue)
            {
                agencyIDParameter = new ObjectParameter("AgencyID", agencyID);
            }
            else
            {
                agencyIDParameter = new ObjectParameter("AgencyID", typeof(int));
            }
    
            ObjectParameter agencyStatuteCodeParameter;
            if (agencyStatuteCode != null)
            {
                agencyStatuteCodeParameter = new ObjectParameter("AgencyStatuteCode", agencyStatuteCode);
            }
            else
            {
                agencyStatuteCodeParameter = new ObjectParameter("AgencyStatuteCode", typeof(string));
            }
    
            ObjectParameter userDefinedCodeParameter;
            if (userDefinedCode != null)
            {
                userDefinedCodeParameter = new ObjectParameter("UserDefinedCode", userDefinedCode);
            }
            else
            {
                userDefinedCodeParameter = new ObjectParameter("UserDefinedCode", typeof(string));
            }
    
            return base.ExecuteFunction<cStatute>("Jail_GetStatuteForAgency", agencyIDParameter, agencyStatuteCodeParameter, userDefinedCodeParameter);
        }

        /// <summary>
        /// Same three parameters as the overload above, with mergeOption choosing how returned
        /// statutes meet tracked ones, for example OverwriteChanges to pick up store edits made
        /// since they were loaded.
        /// </summary>
        public ObjectResult<cStatute> Jail_GetStatuteForAgency(Nullable<int> agencyID, string agencyStatuteCode, string userDefinedCode, MergeOption mergeOption)
        {
            ObjectParameter agencyIDParameter;
            if (agencyID.HasValue)
            {
                agencyIDParameter = new ObjectParameter("AgencyID", agencyID);
            }
            else
            {
                agencyIDParameter = new ObjectParameter("AgencyID", typeof(int));
            }
    
            ObjectParameter agencyStatuteCodeParameter;
            if (agencyStatuteCode != null)
            {
                agencyStatuteCodeParameter = new ObjectParameter("AgencyStatuteCode", agencyStatuteCode);
            }
            else
            {
                agencyStatuteCodeParameter = new ObjectParameter("AgencyStatuteCode", typeof(string));
            }
    
            ObjectParameter userDefinedCodeParameter;
            if (userDefinedCode != null)
            {
                userDefinedCodeParameter = new ObjectParameter("UserDefinedCode", userDefinedCode);
            }
            else
            {
                userDefinedCodeParameter = new ObjectParameter("UserDefinedCode", typeof(string));
            }
    
            return base.ExecuteFunction<cStatute>("Jail_GetStatuteForAgency", mergeOption, agencyIDParameter, agencyStatuteCodeParameter, userDefinedCodeParameter);
        }

        /// <summary>
        /// Sends lastRan as a DateTime parameter and returns strings. The value is passed with
        /// whatever Kind and time of day the caller gives, with no conversion here, so a local time
        /// and a UTC time for the same instant send different values.
        /// </summary>
        public ObjectResult<string> Jail_GetModifiedCases(Nullable<global::System.DateTime> lastRan)
        {
            ObjectParameter lastRanParameter;
            if (lastRan.HasValue)
            {
                lastRanParameter = new ObjectParameter("lastRan", lastRan);
            }
            else
            {
                lastRanParameter = new ObjectParameter("lastRan", typeof(global::System.DateTime));
            }
    
            return base.ExecuteFunction<string>("Jail_GetModifiedCases", lastRanParameter);
        }

        /// <summary>
        /// Adds MiddleName, last in the list, to the PartyMatch_2_5 parameters and calls
        /// Jail_PartyMatch. The other fourteen parameters are built exactly as in that method, and
        /// the results are tracked cParty entities.
        /// </summary>
        public ObjectResult<cParty> Jail_PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore, string inmateID, Nullable<bool> useNewLogic, string middleName)
        {
            ObjectParameter lastNameParameter;
            if (lastName != null)
            {
                lastNameParameter = new ObjectParameter("LastName", lastName);
            }
            else
            {
                lastNameParameter = new ObjectParameter("LastName", typeof(string));
            }
    
            ObjectParameter firstNameParameter;
            if (firstName != null)
            {
                firstNameParameter = new ObjectParameter("FirstName", firstName);
            }
            else
            {
                firstNameParameter = new ObjectParameter("FirstName", typeof(string));
            }
    
            ObjectParameter businessNameParameter;
            if (businessName != null)
            {
                businessNameParameter = new ObjectParameter("BusinessName", businessName);
            }
            else
            {
                businessNameParameter = new ObjectParameter("BusinessName", typeof(string));
            }
    
            ObjectParameter sSNParameter;
            if (sSN != null)
            {
                sSNParameter = new ObjectParameter("SSN", sSN);
            }
            else
            {
                sSNParameter = new ObjectParameter("SSN", typeof(string));
            }
    
            ObjectParameter fDLENumberParameter;
            if (fDLENumber != null)
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", fDLENumber);
            }
            else
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", typeof(string));
            }
    
            ObjectParameter dOCNumberParameter;
            if (dOCNumber != null)
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", dOCNumber);
            }
            else
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", typeof(string));
            }
    
            ObjectParameter fBINumberParameter;
            if (fBINumber != null)
            {
                fBINumberParameter = new ObjectParameter("FBINumber", fBINumber);
            }
            else
            {
                fBINumberParameter = new ObjectParameter("FBINumber", typeof(string));
            }
    
            ObjectParameter driverLicenseNumberParameter;
            if (driverLicenseNumber != null)
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", driverLicenseNumber);
            }
            else
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", typeof(string));
            }
    
            ObjectParameter raceParameter;
            if (race != null)
            {
                raceParameter = new ObjectParameter("Race", race);
            }
            else
            {
                raceParameter = new ObjectParameter("Race", typeof(string));
            }
    
            ObjectParameter dateOfBirthParameter;
            if (dateOfBirth.HasValue)
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", dateOfBirth);
            }
            else
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", typeof(global::System.DateTime));
            }
    
            ObjectParameter genderParameter;
            if (gender != null)
            {
                genderParameter = new ObjectParameter("Gender", gender);
            }
            else
            {
                genderParameter = new ObjectParameter("Gender", typeof(string));
            }
    
            ObjectParameter matchScoreParameter;
            if (matchScore.HasValue)
            {
                matchScoreParameter = new ObjectParameter("MatchScore", matchScore);
            }
            else
            {
                matchScoreParameter = new ObjectParameter("MatchScore", typeof(int));
            }
    
            ObjectParameter inmateIDParameter;
            if (inmateID != null)
            {
                inmateIDParameter = new ObjectParameter("InmateID", inmateID);
            }
            else
            {
                inmateIDParameter = new ObjectParameter("InmateID", typeof(string));
            }
    
            ObjectParameter useNewLogicParameter;
            if (useNewLogic.HasValue)
            {
                useNewLogicParameter = new ObjectParameter("UseNewLogic", useNewLogic);
            }
            else
            {
                useNewLogicParameter = new ObjectParameter("UseNewLogic", typeof(bool));
            }
    
            ObjectParameter middleNameParameter;
            // A null middleName sends a string-typed null and an empty one sends an empty string,
            // the same rule as every other name field here.
            if (middleName != null)
            {
                middleNameParameter = new ObjectParameter("MiddleName", middleName);
            }
            else
            {
                middleNameParameter = new ObjectParameter("MiddleName", typeof(string));
            }
    
            return base.ExecuteFunction<cParty>("Jail_PartyMatch", lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter, inmateIDParameter, useNewLogicParameter, middleNameParameter);
        }

        /// <summary>
        /// Adds mergeOption to Jail_PartyMatch and keeps the same fifteen parameters. NoTracking
        /// returns detached parties that SaveChanges will not write, even if they are edited.
        /// </summary>
        public ObjectResult<cParty> Jail_PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore, string inmateID, Nullable<bool> useNewLogic, string middleName, MergeOption mergeOption)
        {
            ObjectParameter lastNameParameter;
            if (lastName != null)
            {
                lastNameParameter = new ObjectParameter("LastName", lastName);
            }
            else
            {
                lastNameParameter = new ObjectParameter("LastName", typeof(string));
            }
    
            ObjectParameter firstNameParameter;
            if (firstName != null)
            {
                firstNameParameter = new ObjectParameter("FirstName", firstName);
            }
            else
            {
                firstNameParameter = new ObjectParameter("FirstName", typeof(string));
            }
    
            ObjectParameter businessNameParameter;
            if (businessName != null)
            {
                businessNameParameter = new ObjectParameter("BusinessName", businessName);
            }
            else
            {
                businessNameParameter = new ObjectParameter("BusinessName", typeof(string));
            }
    
            ObjectParameter sSNParameter;
            if (sSN != null)
            {
                sSNParameter = new ObjectParameter("SSN", sSN);
            }
            else
            {
                sSNParameter = new ObjectParameter("SSN", typeof(string));
            }
    
            ObjectParameter fDLENumberParameter;
            if (fDLENumber != null)
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", fDLENumber);
            }
            else
            {
                fDLENumberParameter = new ObjectParameter("FDLENumber", typeof(string));
            }
    
            ObjectParameter dOCNumberParameter;
            if (dOCNumber != null)
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", dOCNumber);
            }
            else
            {
                dOCNumberParameter = new ObjectParameter("DOCNumber", typeof(string));
            }
    
            ObjectParameter fBINumberParameter;
            if (fBINumber != null)
            {
                fBINumberParameter = new ObjectParameter("FBINumber", fBINumber);
            }
            else
            {
                fBINumberParameter = new ObjectParameter("FBINumber", typeof(string));
            }
    
            ObjectParameter driverLicenseNumberParameter;
            if (driverLicenseNumber != null)
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", driverLicenseNumber);
            }
            else
            {
                driverLicenseNumberParameter = new ObjectParameter("DriverLicenseNumber", typeof(string));
            }
    
            ObjectParameter raceParameter;
            if (race != null)
            {
                raceParameter = new ObjectParameter("Race", race);
            }
            else
            {
                raceParameter = new ObjectParameter("Race", typeof(string));
            }
    
            ObjectParameter dateOfBirthParameter;
            if (dateOfBirth.HasValue)
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", dateOfBirth);
            }
            else
            {
                dateOfBirthParameter = new ObjectParameter("DateOfBirth", typeof(global::System.DateTime));
            }
    
            ObjectParameter genderParameter;
            if (gender != null)
            {
                genderParameter = new ObjectParameter("Gender", gender);
            }
            else
            {
                genderParameter = new ObjectParameter("Gender", typeof(string));
            }
    
            ObjectParameter matchScoreParameter;
            if (matchScore.HasValue)
            {
                matchScoreParameter = new ObjectParameter("MatchScore", matchScore);
            }
            else
            {
                matchScoreParameter = new ObjectParameter("MatchScore", typeof(int));
            }
    
            ObjectParameter inmateIDParameter;
            if (inmateID != null)
            {
                inmateIDParameter = new ObjectParameter("InmateID", inmateID);
            }
            else
            {
                inmateIDParameter = new ObjectParameter("InmateID", typeof(string));
            }
    
            ObjectParameter useNewLogicParameter;
            if (useNewLogic.HasValue)
            {
                useNewLogicParameter = new ObjectParameter("UseNewLogic", useNewLogic);
            }
            else
            {
                useNewLogicParameter = new ObjectParameter("UseNewLogic", typeof(bool));
            }
    
            ObjectParameter middleNameParameter;
            if (middleName != null)
            {
                middleNameParameter = new ObjectParameter("MiddleName", middleName);
            }
            else
            {
                middleNameParameter = new ObjectParameter("MiddleName", typeof(string));
            }
    
            // Ends the function imports. Any renamed function or parameter in the model needs the
            // matching string changed here, because these names are checked only when the call
            // runs.
            return base.ExecuteFunction<cParty>("Jail_PartyMatch", mergeOption, lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter, inmateIDParameter, useNewLogicParameter, middleNameParameter);
        }

        #endregion
    }
}

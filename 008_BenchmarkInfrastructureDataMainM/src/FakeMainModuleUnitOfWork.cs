/*
 * Implements IMainModuleUnitOfWork on top of an ObjectContext so that code expecting the main
 * module unit of work can run against in-memory cases. Only the Cases property yields a working
 * set. It builds a fresh list, stores it in a static field shared by all instances, and wraps it
 * in the nested FakeObjectSet. That set turns add, attach, delete and detach into list edits and
 * answers LINQ queries through LINQ to Objects. Every other entity set, the commit, rollback and
 * change registration methods, the raw SQL methods and all methods returning ObjectResult throw
 * NotImplementedException. Each constructor first runs the ObjectContext base constructor and then
 * calls Initialize.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Entity.Core.Objects;
using Benchmark.Infrastructure.Data.MainModule.UnitOfWork;
using Benchmark.Domain.MainModule.Entities;
using FENRIZA.Domain.Core;
using FENRIZA.Infrastructure.Data.Core;
using FENRIZA.Domain.Core.Entities;

namespace Benchmark.Infrastructure.Data.MainModule.Mock
{
    /// <summary>
    /// Inherits ObjectContext so it can be passed wherever a context is expected, but its interface
    /// members never reach the context's own sets or the database; Cases is served from a list and
    /// the rest throw.
    /// </summary>
    public class FakeMainModuleUnitOfWork : ObjectContext, IMainModuleUnitOfWork
    {
        #region Variables

        /// <summary>
        /// The "name=" form makes ObjectContext resolve a named connection string entry from the
        /// application configuration rather than treat the text as a literal connection string.
        /// </summary>
        public const string ConnectionString = "name=FakeMainModuleUnitOfWork";
        /// <summary>
        /// Passed to every base constructor as the default container name, so entity set names used
        /// by the base context are looked up in this container.
        /// </summary>
        public const string ContainerName = "FakeMainModuleUnitOfWork";
        /// <summary>
        /// Static, so it is shared by every instance in the process; it holds only the list created
        /// by the most recent read of Cases and stays null until the first read.
        /// </summary>
        static List<cCase> _courtCase;

        #endregion

        #region Constructors

        /// <summary>
        /// Uses the named connection string from ConnectionString, so the configuration entry with
        /// that name is what the base context works with.
        /// </summary>
        public FakeMainModuleUnitOfWork()
          : base(ConnectionString, ContainerName)
        {
            Initialize();
        }
        /// <summary>
        /// Lets a caller supply its own connection string while keeping the same container name as
        /// the parameterless constructor.
        /// </summary>
        public FakeMainModuleUnitOfWork(string connectionString)
          : base(connectionString, ContainerName)
        {
            Initialize();
        }
        /// <summary>
        /// Accepts an existing EntityConnection instead of a connection string; ownership and
        /// disposal of that connection follow the ObjectContext rules for this overload.
        /// </summary>
        public FakeMainModuleUnitOfWork(System.Data.Entity.Core.EntityClient.EntityConnection connection)
          : base(connection, ContainerName)
        {
            Initialize();
        }

        /// <summary>
        /// Runs after the base constructor in all three constructors and currently sets up no
        /// state, so the instance starts with nothing beyond what ObjectContext creates.
        /// </summary>
        private void Initialize()
        {

        }

        #endregion

        /// <summary>
        /// Reading this property throws NotImplementedException, as does reading every other entity
        /// set property in this class except Cases; a test that reaches any of them fails at the
        /// property access, before any query is built.
        /// </summary>
        public IObjectSet<cCasePartyAddress> CasePartyAddresses
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cWarrantRequest> WarrantRequests
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cWarrantRequestDetail> WarrantRequestDetails
        {
            get { throw new NotImplementedException(); } 
        }
        
        
        public IObjectSet<cCountyBranch> CountyBranches
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cCaseCharge> CaseCharges
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseNote> CaseNotes
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCitation> Citations
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseTask> CaseTasks
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cSetting> Settings
        {
            get { throw new NotImplementedException(); } 
        }
        
        /// <summary>
        /// The one entity set that works: each read returns a FakeObjectSet over a list held in the
        /// static _courtCase field.
        /// </summary>
        public IObjectSet<cCase> Cases
        {
            get
            {
                // Each read replaces the shared list with a new empty one. A set obtained earlier
                // keeps a reference to its own list, so entities added through it are not seen by
                // a set obtained from a later read of Cases, on this or any other instance.
                _courtCase = new List<cCase>();
                // The returned set edits the same list object now stored in _courtCase, so until
                // the next read of Cases the field and the set see the same contents.
                return new FakeObjectSet<cCase>(_courtCase);
            }
        }

        /// <summary>
        /// Minimal IObjectSet backed by a List&lt;T&gt;: change operations edit the list directly
        /// and there is no change tracking, key checking or state such as Added or Deleted, so
        /// whatever is in the list is what queries return.
        /// </summary>
        private class FakeObjectSet<T> : IObjectSet<T> where T : class
        {
            /// <summary>
            /// Readonly reference to the list supplied by the caller; the set never copies it, so
            /// outside changes to that list show up in enumeration and queries.
            /// </summary>
            private readonly List<T> _items;
            /// <summary>
            /// Stores the given list reference as is; a null list is not checked here and would
            /// only fail on the first operation that uses it.
            /// </summary>
            public FakeObjectSet(List<T> items) { _items = items; }
            /// <summary>
            /// Appends without any key or duplicate check, so adding the same entity twice leaves
            /// two entries and enumeration yields it twice.
            /// </summary>
            public void AddObject(T entity) { _items.Add(entity); }
            /// <summary>
            /// Behaves exactly like AddObject, so attaching an entity already in the list also
            /// duplicates it.
            /// </summary>
            public void Attach(T entity) { _items.Add(entity); }
            /// <summary>
            /// List.Remove deletes only the first matching entry and does nothing when the entity
            /// is absent; with a duplicate, one copy stays behind.
            /// </summary>
            public void DeleteObject(T entity) { _items.Remove(entity); }
            /// <summary>
            /// Identical to DeleteObject: detaching takes the entity out of the list, so it no
            /// longer appears in later queries.
            /// </summary>
            public void Detach(T entity) { _items.Remove(entity); }
            /// <summary>
            /// Enumerates the live list; as with any List&lt;T&gt; enumerator, adding or removing
            /// entities during a foreach over the set throws InvalidOperationException.
            /// </summary>
            public IEnumerator<T> GetEnumerator() { return _items.GetEnumerator(); }
            /// <summary>
            /// The non-generic enumerator required by IEnumerable, served by the same list
            /// enumerator.
            /// </summary>
            System.Collections.IEnumerator System.Collections.IEnumerable.GetEnumerator() { return _items.GetEnumerator(); }
            /// <summary>
            /// Reports the generic argument, which is what IQueryable consumers use as the element
            /// type of query results.
            /// </summary>
            public Type ElementType { get { return typeof(T); } }
            /// <summary>
            /// Each access wraps the list in a new EnumerableQuery, so a LINQ query is built
            /// against the list itself and sees its contents at the time it is executed, not when
            /// the query is composed.
            /// </summary>
            public System.Linq.Expressions.Expression Expression { get { return _items.AsQueryable().Expression; } }
            /// <summary>
            /// The provider comes from a separate AsQueryable call over the same list, which keeps
            /// Expression and Provider consistent: queries run in memory through LINQ to Objects,
            /// so SQL-only functions or provider-specific methods used in queries will fail here.
            /// </summary>
            public IQueryProvider Provider { get { return _items.AsQueryable().Provider; } }
        }
        
        public IObjectSet<cStatute> Statutes
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cAgencyStatute> AgencyStatutes
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cAutoAssignAttorneyGroup> AutoAssignAttorneyGroups
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cEventType> EventTypes
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cCourtTypeEventType> CourtTypeEventTypes
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cEvent> Events
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseEvent> CaseEvents
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cDocument> Documents
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseDocket> CaseDockets
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseParty> CaseParties
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseRearrest> CaseRearrests
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCasePartyType> CasePartyTypes
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cParty> Parties
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cPartyAddress> PartyAddresses
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cPartyImage> PartyImages
        {
            get { throw new NotImplementedException(); }
        }
        
        /// <summary>
        /// CaseReopens and the CaseReopen property further down both belong to the interface and
        /// both throw when read.
        /// </summary>
        public IObjectSet<cCaseReopen> CaseReopens
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cPartyName> PartyNames
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cPartyPhone> PartyPhones
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseType> CaseTypes
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCourtType> CourtTypes
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cSequenceNumber> SequenceNumbers
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cJailBooking> JailBookings
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cJailBookingPartyImage> JailBookingPartyImages
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cJailBookingDocument> JailBookingDocuments
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cJailBookingParty> JailBookingParties
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cJailBookingCharge> JailBookingCharges
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cHoliday> Holidays
        {
            get { throw new NotImplementedException(); }
        }
        

        /// <summary>
        /// The constraint limits TEntity to reference types that implement
        /// IObjectWithChangeTracker; calling it throws NotImplementedException for any type, so
        /// generic repositories that build their sets through CreateSet cannot run against this
        /// class.
        /// </summary>
        public IObjectSet<TEntity> CreateSet<TEntity>()
          where TEntity : class, IObjectWithChangeTracker
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Throws NotImplementedException, so any code path that commits fails here; changes made
        /// through the Cases set already sit in the list without a commit.
        /// </summary>
        public void Commit()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Throws like Commit; there is no refresh step, because the in-memory list is the only
        /// copy of the data.
        /// </summary>
        public void CommitAndRefreshChanges()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Throws NotImplementedException, and nothing would be rolled back in any case: edits
        /// through FakeObjectSet change the list at once.
        /// </summary>
        public void RollbackChanges()
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Throws NotImplementedException for every entity; self-tracking state carried by
        /// IObjectWithChangeTracker is never read here.
        /// </summary>
        public void RegisterChanges<TEntity>(TEntity item)
            where TEntity : class, IObjectWithChangeTracker
        {
            throw new NotImplementedException();
        }



        /// <summary>
        /// Raw SQL queries are not supported: the call throws before the query text or parameters
        /// are looked at.
        /// </summary>
        public IEnumerable<TEntity> ExecuteQuery<TEntity>(string sqlQuery, params object[] parameters)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Throws NotImplementedException, so no affected row count is ever returned.
        /// </summary>
        public int ExecuteCommand(string sqlCommand, params object[] parameters)
        {
            throw new NotImplementedException();
        }
        

        public IObjectSet<cAutoDocketField> AutoDocketFields
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cAutoTaskField> AutoTaskFields
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cDocketCode> DocketCodes
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cService> Services
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cServiceLog> ServiceLogs
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cServiceSetting> ServiceSettings
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cErecord> Erecords
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseProcessAction> CaseProcessActions
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCaseProcessActionCaseCharge> CaseProcessActionCaseCharges
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cProcessActionType> ProcessActionTypes
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cCourtTypeProcessActionType> CourtTypeProcessActionTypes
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cAudit> Audits
        {
            get { throw new NotImplementedException(); }
        }
        
        /// <summary>
        /// This and the other members returning ObjectResult throw NotImplementedException instead
        /// of returning an empty result, so callers that enumerate the result never reach their
        /// enumeration code.
        /// </summary>
        public ObjectResult<Warrant> UnExecutedWarrants(int? batchSize)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<Warrant> WarrantByNumber(string warrantNumber)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<Warrant> WarrantByProcessActionID(int? processActionID)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<WarrantDocument> GetWarrantDocument(int? caseProcessActionID)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<Warrant> RecalledOrCancelledWarrants(int? batchSize)
        {
            throw new NotImplementedException();
        } 
        

        public IObjectSet<cLookup> Lookups
        {
            get { throw new NotImplementedException(); }
        }
        
        /// <summary>
        /// Singular name kept as the interface declares it, separate from the CaseReopens property
        /// above.
        /// </summary>
        public IObjectSet<cCaseReopen> CaseReopen
        {
            get { throw new NotImplementedException(); }
        }
        
        /// <summary>
        /// Throws NotImplementedException whatever the agency and codes passed, including null
        /// values.
        /// </summary>
        public ObjectResult<cStatute> GetStatuteForAgency(int? agencyID, string agencyStatuteCode, string userDefinedCode)
        {
            throw new NotImplementedException();
        }
        
        public IObjectSet<cProsecutorFinalAction> ProsecutorFinalActions
        {
            get { throw new NotImplementedException(); } 
        }
        
        public IObjectSet<cRight> Rights
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cRole> Roles
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cRolePermission> RolePermissions
        {
            get { throw new NotImplementedException(); }
        }
        
        public IObjectSet<cRoleRight> RoleRights
        {
            get { throw new NotImplementedException(); } 
        }
        
        public ObjectResult<PartyRights> GetUserRights(int? partyID)
        {
            throw new NotImplementedException();
        }
        

        public IObjectSet<SearchView> SearchViews
        {
            get { throw new NotImplementedException(); }
        }
        
        public ObjectResult<int?> CaseCountForCaseNumber(string caseNumber)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<cCourtType> GetPartyCourtTypes(int? partyID)
        {
            throw new NotImplementedException();
        }
        
        /// <summary>
        /// All filters are nullable, matching the interface; the call throws before any of them is
        /// checked.
        /// </summary>
        public ObjectResult<SearchView> CasesForCaseNumberSearch(int? partyID, string caseNumber, bool? viewCaseMarkedHiddenFromWeb, bool? webSearchJuvenile, bool? excludeFromSearchResultsOnWeb, bool? casePartyAccess, int? showAkaNames, int? yearOfBirth, DateTime? openDateFrom, DateTime? openDateTo, DateTime? closeDateFrom, DateTime? closeDateTo, string courtTypes, bool? showAllPartyTypes, bool? showAttorneys, bool? showJudges, bool? showPlaintiffs, bool? showDefendants, int? divisionId)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<SearchView> CasesForNameSearch(int? partyID, string lastOrBusinessName, string firstName, string middleName, bool? viewCaseMarkedHiddenFromWeb, bool? webSearchJuvenile, bool? excludeFromSearchResultsOnWeb, bool? casePartyAccess, int? showAkaNames, int? yearOfBirth, DateTime? openDateFrom, DateTime? openDateTo, DateTime? closeDateFrom, DateTime? closeDateTo, string courtTypes, bool? showAllPartyTypes, bool? showAttorneys, bool? showJudges, bool? showPlaintiffs, bool? showDefendants, int? divisionId)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<SearchView> CasesForBookingNumberSearch(int? partyID, string bookingNumber, bool? viewCaseMarkedHiddenFromWeb, bool? webSearchJuvenile, bool? excludeFromSearchResultsOnWeb, bool? casePartyAccess, int? showAkaNames, int? yearOfBirth, DateTime? openDateFrom, DateTime? openDateTo, DateTime? closeDateFrom, DateTime? closeDateTo, string courtTypes, bool? showAllPartyTypes, bool? showAttorneys, bool? showJudges, bool? showPlaintiffs, bool? showDefendants)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<SearchView> CasesForCitationNumberSearch(int? partyID, string citationNumber, bool? viewCaseMarkedHiddenFromWeb, bool? webSearchJuvenile, bool? excludeFromSearchResultsOnWeb, bool? casePartyAccess, int? showAkaNames, int? yearOfBirth, DateTime? openDateFrom, DateTime? openDateTo, DateTime? closeDateFrom, DateTime? closeDateTo, string courtTypes, bool? showAllPartyTypes, bool? showAttorneys, bool? showJudges, bool? showPlaintiffs, bool? showDefendants)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<string> UserRecentCases(int? partyID)
        {
            throw new NotImplementedException();
        }
        
        
        
        
        
        public ObjectResult<int?> CreateNewDocketEntryForRecording(int? eRecordID, int? documentCount)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The two ObjectParameter arguments are never assigned, because the method throws before
        /// any work is done, so callers reading their values afterwards get nothing from this
        /// class.
        /// </summary>
        public ObjectResult<int?> SetImagePath(string sourceTableName, int? sourceTableID, string imageAccessType, int? documentID, string documentExtension, int? pageNumber, ObjectParameter imageUNC, ObjectParameter fileName)
        {
            throw new NotImplementedException();
        }
        
        
        
        /// <summary>
        /// Throws NotImplementedException, like its counterpart CreateNewDocketEntryForRecording
        /// above.
        /// </summary>
        public ObjectResult<bool?> DeleteNewDocketEntryForRecording(int? eRecordID, int? caseDocketID)
        {
            throw new NotImplementedException();
        }
        
        
        /// <summary>
        /// PartyMatch, PartyMatch_2_5 and Jail_PartyMatch each throw no matter which identifiers or
        /// match score are supplied.
        /// </summary>
        public ObjectResult<cParty> PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, DateTime? dateOfBirth, string gender, int? matchScore)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<cParty> PartyMatch_2_5(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, DateTime? dateOfBirth, string gender, int? matchScore, string inmateID, bool? useNewLogic)
        {
            throw new NotImplementedException();
        }
        
        public ObjectResult<cParty> Jail_PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, DateTime? dateOfBirth, string gender, int? matchScore, string inmateID, bool? useNewLogic, string middleName)
        {
            throw new NotImplementedException();
        }

        public IObjectSet<cLoginHistory> LoginHistories
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cDivision> Divisions
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cDocumentEndorsement> DocumentEndorsements
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cEndorsement> Endorsements
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cDivisionJudge> DivisionJudges
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cCourtTypeDivision> CourtTypeDivisions
        {
            get { throw new NotImplementedException(); }
        }

        public ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCaseTypeCountyBranchId(int? caseTypeId, int? countyBranchId)
        {
            throw new NotImplementedException();
        }

        public ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCourtTypeCountyBranchId(int? courtTypeId, int? countyBranchId)
        {
            throw new NotImplementedException();
        }

        public ObjectResult<int?> GetArraignmentJudgeIdForCase(int? caseId)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Throws NotImplementedException, so no sequence value is ever produced.
        /// </summary>
        public ObjectResult<int?> GetSequenceNumber(int? sequenceNumberId)
        {
            throw new NotImplementedException();
        }

        public IObjectSet<cAgencyJurisdiction> AgencyJurisdictions
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cTaskType> TaskTypes
        {
            get { throw new NotImplementedException(); }
        }

        public ObjectResult<int?> Jail_AssignCaseType(int? caseTypeID, int? countyBranchID)
        {
            throw new NotImplementedException();
        }

        public ObjectResult<int?> Jail_AssignCountyBranch(int? courtTypeID, string obtsNumber)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// The docket date arrives as a string and is not parsed, since the method throws
        /// immediately.
        /// </summary>
        public ObjectResult<int?> win_GetMaxDocketSequenceNumberForCaseByDate_2_4(int? caseID, string docketDateString)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Throws like the method above; no sequence number is set or returned for the case docket.
        /// </summary>
        public ObjectResult<int?> win_SetGetNextDocketSequenceNumberForCaseByDate_2_5(int? caseID, string docketDateString, int? caseDocketID)
        {
            throw new NotImplementedException();
        }

        public ObjectResult<cStatute> Jail_GetStatuteForAgency(int? agencyID, string agencyStatuteCode, string userDefinedCode)
        {
            throw new NotImplementedException();
        }
        /// <summary>
        /// The bond, payment and transaction sets from here down all throw NotImplementedException
        /// when read, like the other entity sets apart from Cases.
        /// </summary>
        public IObjectSet<cBondTypeFee> BondTypeFees
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cBondTypeForfeitureRealizationSchedule> BondTypeForfeitureRealizationSchedules
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cBondTypeBondStatus> BondTypeBondStatuses
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cBondType> BondTypes
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cCaseBond> CaseBonds
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cBondStatus> BondStatuses
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cBondAction> BondActions
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cBondStatusBondAction> BondStatusBondActions
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cCaseBondActionTaken> CaseBondActionTakens
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cCaseBondActionTakenTransaction> CaseBondActionTakenTransactions
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cCaseBondForfeitureRealization> CaseBondForfeitureRealizations
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cPaymentType> PaymentTypes
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cPaymentTypeFeeType> PaymentTypeFeeTypes
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cTransaction> Transactions
        {
            get { throw new NotImplementedException(); }
        }

        public IObjectSet<cTransactionPayment> TransactionPayments
        {
            get { throw new NotImplementedException(); }
        }

        /// <summary>
        /// Throws NotImplementedException whatever lastRan holds, including null, so no modified
        /// case list is ever returned.
        /// </summary>
        public ObjectResult<string> Jail_GetModifiedCases(DateTime? lastRan)
        {
            throw new NotImplementedException();
        }

        /// <summary>
        /// Last entity set in the class; reading it throws NotImplementedException like every other
        /// set except Cases.
        /// </summary>
        public IObjectSet<cPartyAttribute> PartyAttributes
        {
            get { throw new NotImplementedException(); }
        }
    }
}

namespace Benchmark.Infrastructure.Data.MainModule.UnitOfWork {
    using System;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.Entity.Core;
    using System.Data.Entity.Core.EntityClient;
    using System.Data.Entity.Core.Objects;
    using System.Data.Entity.Core.Objects.DataClasses;
    using System.Linq;
    using System.Xml.Serialization;
    using EntityState = System.Data.Entity.EntityState;
    using FENRIZA.Domain.Core.Entities;
    using FENRIZA.Infrastructure.Data.Core.Extensions;
    using Benchmark.Domain.MainModule.Entities;


    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    [global::System.Diagnostics.DebuggerNonUserCode()]
    public partial class BenchmarkMainModuleUnitOfWork : ObjectContext, IMainModuleUnitOfWork {

        public const string ConnectionString = "name=BenchmarkMainModuleUnitOfWork";
        public const string ContainerName = "BenchmarkMainModuleUnitOfWork";

        #region Constructors

        /// <summary>
        /// Initializes a new BenchmarkMainModuleUnitOfWork object using the connection string found in the 'BenchmarkMainModuleUnitOfWork' section of the application configuration file.
        /// </summary>
        public BenchmarkMainModuleUnitOfWork() : base(ConnectionString, ContainerName)
        {
            Initialize();
        }

        /// <summary>
        /// Initialize a new BenchmarkMainModuleUnitOfWork object.
        /// </summary>
        public BenchmarkMainModuleUnitOfWork(string connectionString) : base(connectionString, ContainerName)
        {
            Initialize();
        }

        /// <summary>
        /// Initialize a new BenchmarkMainModuleUnitOfWork object.
        /// </summary>
        public BenchmarkMainModuleUnitOfWork(EntityConnection connection) : base(connection, ContainerName)
        {
            Initialize();
        }

        #endregion
    
        #region Initialization

        /// <summary>
        /// Initialize context logic
        /// </summary>
        private void Initialize()
        {
            //Initialize the command timeout from the jail service settings
            Benchmark.Domain.MainModule.Entities.cService svc = this.Services.Where(s => s.ServiceName == "Jail Web Service").FirstOrDefault();
            if (svc != null)
            {
                //Set the timeout
                Benchmark.Domain.MainModule.Entities.cServiceSetting setting = this.ServiceSettings.Where(s => s.ServiceID.HasValue && s.ServiceID.Value == svc.ServiceID && s.SettingName == "CommandTimeout").FirstOrDefault();
                string sCommandTimeout = (setting != null) ? setting.SettingValue : null;
                if (!String.IsNullOrEmpty(sCommandTimeout))
                {
                    int iCommandTimeout = 0;
                    if (Int32.TryParse(sCommandTimeout, out iCommandTimeout))
                    {
                        if (iCommandTimeout > 0)
                        {
                            this.CommandTimeout = iCommandTimeout;
                        }
                    }
                }
                //Get the userlogin for Jail
                setting = this.ServiceSettings.Where(s => s.ServiceID.HasValue && s.ServiceID.Value == svc.ServiceID && s.SettingName == "UserLogin").FirstOrDefault();
                string sJailUserLogin = (setting != null) ? setting.SettingValue : null;
                if (!String.IsNullOrEmpty(sJailUserLogin))
                {
                    Benchmark.Domain.MainModule.Entities.cParty party = this.Parties.Where(p => String.Compare(p.UserLogin, sJailUserLogin, true) == 0 && p.Active == true).FirstOrDefault();
                    if (party != null && party.PartyID > 0)
                    {
                        string service_name = "Benchmark Jail Service";
                        string file_path = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "bin\\Benchmark.DistributedServices.Deployment.dll");
                        string version = System.Reflection.Assembly.LoadFrom(file_path).GetName().Version.ToString();
                        string machineName = String.Format("{0} {1}", service_name, version);
                        Benchmark.Domain.MainModule.Entities.cLoginHistory login = AuditHelper.CreateLoginHistoryRecord(party.PartyID, machineName);
                        this.LoginHistories.AddObject(login);
                        this.Commit();
                        AuditHelper.LoginHistoryID = login.LoginHistoryID;
                    }
                }
            }

            this.ContextOptions.ProxyCreationEnabled = false;
            this.ContextOptions.LazyLoadingEnabled = false;
            //Subscribe to the the object materialized event for self tracker entities
            this.ObjectMaterialized += HandleObjectMaterialized;
        }

        private void HandleObjectMaterialized(object sender, ObjectMaterializedEventArgs e)
        {
            IObjectWithChangeTracker entity = e.Entity as IObjectWithChangeTracker;
            if (entity != null)
            {
                bool changeTrackingEnabled = entity.ChangeTracker.ChangeTrackingEnabled;
                try
                {
                    entity.MarkAsUnchanged();
                }
                finally
                {
                    entity.ChangeTracker.ChangeTrackingEnabled = changeTrackingEnabled;
                }
                //Store the reference key values
                this.StoreReferenceKeyValues(entity);
            }
        }

        #endregion

        /// <summary>
        /// Creates the necessary type of IObjectSet.
        /// </summary>
        /// <typeparam name="TEntity">The type of the entity.</typeparam>
        /// <returns></returns>
        public IObjectSet<TEntity> CreateSet<TEntity>() where TEntity : class, IObjectWithChangeTracker
        {
            return CreateObjectSet<TEntity>();
        }

        /// <summary>
        /// Persists any changes made to an IObjectWithChangeTracker instance.
        /// </summary>
        /// <typeparam name="TEntity">The type of the entity.</typeparam>
        /// <param name="item">The item.</param>
        public void RegisterChanges<TEntity>(TEntity item) where TEntity : class, IObjectWithChangeTracker
        {
            CreateObjectSet<TEntity>().ApplyChanges(item);
        }

        /// <summary>
        /// Commits all pending changes.
        /// Optionally, saves audit records and processes autos.
        /// </summary>
        public void CommitAndRefreshChangesAudit(bool saveAudit = true, bool suppressAutos = false)
        {
            try
            {
                //See if there were any IObjectWithChangeTracker entities
                List<FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker> items = (from entry in ObjectStateManager.GetObjectStateEntries(~EntityState.Detached)
                                                                                where entry.Entity != null & entry.Entity is FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker
                                                                                select entry.Entity as IObjectWithChangeTracker).ToList();

                //Persist the changes
                SaveChanges();

                //Save audits
                if (saveAudit)
                {
                    AuditHelper.SaveAuditRecords(items, this.Audits);

                    //run one more time through to persist the audit records
                    this.CommitAndRefreshChangesAudit(false, suppressAutos);
                }

                //Process Autos, if there were any
                if (!suppressAutos)
                {
                    AutoHelper.ProcessAutos(items, this, new List<cAutoDocketField>(this.AutoDocketFields.Include(x => x.DocketCode)).ToList<cAutoField>(), new List<cAutoTaskField>(this.AutoTaskFields).ToList<cAutoField>());
                }

                //Accept Changes on the items
                items.ForEach(ste => { if (ste.ChangeTracker.State != ObjectState.Deleted) ste.AcceptChanges(); });
            }
            catch (OptimisticConcurrencyException ex)
            {
                //Overwrite changes.
                Refresh(RefreshMode.ClientWins, ex.StateEntries.Select(se => se.Entity));

                //Try again
                this.CommitAndRefreshChangesAudit(saveAudit, suppressAutos);

                //Mark any IObjectWithChangeTracker entities as StateManged objects so they are not persisted on the next save
                (from entry in ObjectStateManager.GetObjectStateEntries(~EntityState.Detached)
                 where entry.Entity != null & entry.Entity is FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker
                 select entry.Entity as IObjectWithChangeTracker).ToList().ForEach(ste => ste.MarkAsUnchanged());

            }
        }


        public void CommitAndRefreshChanges()
        {
            CommitAndRefreshChangesAudit(true, false);
        }

        public void Commit()
        {
            //Persist the changes
            SaveChanges();

            //Mark any IObjectWithChangeTracker entities as StateManged objects so they are not persisted on the next save
            (from entry in ObjectStateManager.GetObjectStateEntries(~EntityState.Detached)
             where entry.Entity != null & entry.Entity is FENRIZA.Domain.Core.Entities.IObjectWithChangeTracker
             select entry.Entity as IObjectWithChangeTracker).ToList().ForEach(ste => { ste.MarkAsUnchanged(); });
        }

        /// <summary>
        /// Rolls the changes back.
        /// </summary>
        public void RollbackChanges()
        {
            IEnumerable<object> refreshableObjects = (from entry in ObjectStateManager.GetObjectStateEntries(EntityState.Modified)
                                                      where !entry.IsRelationship && entry.Entity != null
                                                      select entry.Entity);

            this.Refresh(RefreshMode.StoreWins, refreshableObjects);
        }

        /// <summary>
        /// Executes the query.
        /// </summary>
        /// <typeparam name="TEntity">The type of the entity.</typeparam>
        /// <param name="sqlQuery">The SQL query.</param>
        /// <param name="parameters">The parameters.</param>
        /// <returns></returns>
        public IEnumerable<TEntity> ExecuteQuery<TEntity>(string sqlQuery, params object[] parameters)
        {
            return ExecuteStoreQuery<TEntity>(sqlQuery, parameters);
        }

        /// <summary>
        /// Executes the command.
        /// </summary>
        /// <param name="sqlCommand">The SQL command.</param>
        /// <param name="parameters">The parameters.</param>
        /// <returns></returns>
        public int ExecuteCommand(string sqlCommand, params object[] parameters)
        {
            return ExecuteStoreCommand(sqlCommand, parameters);
        }

        #region ObjectSet Properties
    
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCase> Cases
        {
            get { return _cases  != null ? _cases : (_cases = CreateObjectSet<cCase>("Cases")); }
        }
        private ObjectSet<cCase> _cases;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cParty> Parties
        {
            get { return _parties  != null ? _parties : (_parties = CreateObjectSet<cParty>("Parties")); }
        }
        private ObjectSet<cParty> _parties;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cPartyAddress> PartyAddresses
        {
            get { return _partyAddresses  != null ? _partyAddresses : (_partyAddresses = CreateObjectSet<cPartyAddress>("PartyAddresses")); }
        }
        private ObjectSet<cPartyAddress> _partyAddresses;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cPartyImage> PartyImages
        {
            get { return _partyImages  != null ? _partyImages : (_partyImages = CreateObjectSet<cPartyImage>("PartyImages")); }
        }
        private ObjectSet<cPartyImage> _partyImages;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cPartyName> PartyNames
        {
            get { return _partyNames  != null ? _partyNames : (_partyNames = CreateObjectSet<cPartyName>("PartyNames")); }
        }
        private ObjectSet<cPartyName> _partyNames;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cPartyPhone> PartyPhones
        {
            get { return _partyPhones  != null ? _partyPhones : (_partyPhones = CreateObjectSet<cPartyPhone>("PartyPhones")); }
        }
        private ObjectSet<cPartyPhone> _partyPhones;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseType> CaseTypes
        {
            get { return _caseTypes  != null ? _caseTypes : (_caseTypes = CreateObjectSet<cCaseType>("CaseTypes")); }
        }
        private ObjectSet<cCaseType> _caseTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCourtType> CourtTypes
        {
            get { return _courtTypes  != null ? _courtTypes : (_courtTypes = CreateObjectSet<cCourtType>("CourtTypes")); }
        }
        private ObjectSet<cCourtType> _courtTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseParty> CaseParties
        {
            get { return _caseParties  != null ? _caseParties : (_caseParties = CreateObjectSet<cCaseParty>("CaseParties")); }
        }
        private ObjectSet<cCaseParty> _caseParties;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCasePartyType> CasePartyTypes
        {
            get { return _casePartyTypes  != null ? _casePartyTypes : (_casePartyTypes = CreateObjectSet<cCasePartyType>("CasePartyTypes")); }
        }
        private ObjectSet<cCasePartyType> _casePartyTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cSequenceNumber> SequenceNumbers
        {
            get { return _sequenceNumbers  != null ? _sequenceNumbers : (_sequenceNumbers = CreateObjectSet<cSequenceNumber>("SequenceNumbers")); }
        }
        private ObjectSet<cSequenceNumber> _sequenceNumbers;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cSetting> Settings
        {
            get { return _settings  != null ? _settings : (_settings = CreateObjectSet<cSetting>("Settings")); }
        }
        private ObjectSet<cSetting> _settings;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseDocket> CaseDockets
        {
            get { return _caseDockets  != null ? _caseDockets : (_caseDockets = CreateObjectSet<cCaseDocket>("CaseDockets")); }
        }
        private ObjectSet<cCaseDocket> _caseDockets;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseEvent> CaseEvents
        {
            get { return _caseEvents  != null ? _caseEvents : (_caseEvents = CreateObjectSet<cCaseEvent>("CaseEvents")); }
        }
        private ObjectSet<cCaseEvent> _caseEvents;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCourtTypeEventType> CourtTypeEventTypes
        {
            get { return _courtTypeEventTypes  != null ? _courtTypeEventTypes : (_courtTypeEventTypes = CreateObjectSet<cCourtTypeEventType>("CourtTypeEventTypes")); }
        }
        private ObjectSet<cCourtTypeEventType> _courtTypeEventTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cEventType> EventTypes
        {
            get { return _eventTypes  != null ? _eventTypes : (_eventTypes = CreateObjectSet<cEventType>("EventTypes")); }
        }
        private ObjectSet<cEventType> _eventTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cAutoAssignAttorneyGroup> AutoAssignAttorneyGroups
        {
            get { return _autoAssignAttorneyGroups  != null ? _autoAssignAttorneyGroups : (_autoAssignAttorneyGroups = CreateObjectSet<cAutoAssignAttorneyGroup>("AutoAssignAttorneyGroups")); }
        }
        private ObjectSet<cAutoAssignAttorneyGroup> _autoAssignAttorneyGroups;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cAgencyStatute> AgencyStatutes
        {
            get { return _agencyStatutes  != null ? _agencyStatutes : (_agencyStatutes = CreateObjectSet<cAgencyStatute>("AgencyStatutes")); }
        }
        private ObjectSet<cAgencyStatute> _agencyStatutes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cStatute> Statutes
        {
            get { return _statutes  != null ? _statutes : (_statutes = CreateObjectSet<cStatute>("Statutes")); }
        }
        private ObjectSet<cStatute> _statutes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseCharge> CaseCharges
        {
            get { return _caseCharges  != null ? _caseCharges : (_caseCharges = CreateObjectSet<cCaseCharge>("CaseCharges")); }
        }
        private ObjectSet<cCaseCharge> _caseCharges;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCountyBranch> CountyBranches
        {
            get { return _countyBranches  != null ? _countyBranches : (_countyBranches = CreateObjectSet<cCountyBranch>("CountyBranches")); }
        }
        private ObjectSet<cCountyBranch> _countyBranches;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cAutoDocketField> AutoDocketFields
        {
            get { return _autoDocketFields  != null ? _autoDocketFields : (_autoDocketFields = CreateObjectSet<cAutoDocketField>("AutoDocketFields")); }
        }
        private ObjectSet<cAutoDocketField> _autoDocketFields;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cDocketCode> DocketCodes
        {
            get { return _docketCodes  != null ? _docketCodes : (_docketCodes = CreateObjectSet<cDocketCode>("DocketCodes")); }
        }
        private ObjectSet<cDocketCode> _docketCodes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCasePartyAddress> CasePartyAddresses
        {
            get { return _casePartyAddresses  != null ? _casePartyAddresses : (_casePartyAddresses = CreateObjectSet<cCasePartyAddress>("CasePartyAddresses")); }
        }
        private ObjectSet<cCasePartyAddress> _casePartyAddresses;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cEvent> Events
        {
            get { return _events  != null ? _events : (_events = CreateObjectSet<cEvent>("Events")); }
        }
        private ObjectSet<cEvent> _events;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cService> Services
        {
            get { return _services  != null ? _services : (_services = CreateObjectSet<cService>("Services")); }
        }
        private ObjectSet<cService> _services;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cServiceLog> ServiceLogs
        {
            get { return _serviceLogs  != null ? _serviceLogs : (_serviceLogs = CreateObjectSet<cServiceLog>("ServiceLogs")); }
        }
        private ObjectSet<cServiceLog> _serviceLogs;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cServiceSetting> ServiceSettings
        {
            get { return _serviceSettings  != null ? _serviceSettings : (_serviceSettings = CreateObjectSet<cServiceSetting>("ServiceSettings")); }
        }
        private ObjectSet<cServiceSetting> _serviceSettings;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cErecord> Erecords
        {
            get { return _erecords  != null ? _erecords : (_erecords = CreateObjectSet<cErecord>("Erecords")); }
        }
        private ObjectSet<cErecord> _erecords;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseProcessAction> CaseProcessActions
        {
            get { return _caseProcessActions  != null ? _caseProcessActions : (_caseProcessActions = CreateObjectSet<cCaseProcessAction>("CaseProcessActions")); }
        }
        private ObjectSet<cCaseProcessAction> _caseProcessActions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseProcessActionCaseCharge> CaseProcessActionCaseCharges
        {
            get { return _caseProcessActionCaseCharges  != null ? _caseProcessActionCaseCharges : (_caseProcessActionCaseCharges = CreateObjectSet<cCaseProcessActionCaseCharge>("CaseProcessActionCaseCharges")); }
        }
        private ObjectSet<cCaseProcessActionCaseCharge> _caseProcessActionCaseCharges;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cProcessActionType> ProcessActionTypes
        {
            get { return _processActionTypes  != null ? _processActionTypes : (_processActionTypes = CreateObjectSet<cProcessActionType>("ProcessActionTypes")); }
        }
        private ObjectSet<cProcessActionType> _processActionTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cLookup> Lookups
        {
            get { return _lookups  != null ? _lookups : (_lookups = CreateObjectSet<cLookup>("Lookups")); }
        }
        private ObjectSet<cLookup> _lookups;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cProsecutorFinalAction> ProsecutorFinalActions
        {
            get { return _prosecutorFinalActions  != null ? _prosecutorFinalActions : (_prosecutorFinalActions = CreateObjectSet<cProsecutorFinalAction>("ProsecutorFinalActions")); }
        }
        private ObjectSet<cProsecutorFinalAction> _prosecutorFinalActions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cRight> Rights
        {
            get { return _rights  != null ? _rights : (_rights = CreateObjectSet<cRight>("Rights")); }
        }
        private ObjectSet<cRight> _rights;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cRole> Roles
        {
            get { return _roles  != null ? _roles : (_roles = CreateObjectSet<cRole>("Roles")); }
        }
        private ObjectSet<cRole> _roles;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cRolePermission> RolePermissions
        {
            get { return _rolePermissions  != null ? _rolePermissions : (_rolePermissions = CreateObjectSet<cRolePermission>("RolePermissions")); }
        }
        private ObjectSet<cRolePermission> _rolePermissions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cRoleRight> RoleRights
        {
            get { return _roleRights  != null ? _roleRights : (_roleRights = CreateObjectSet<cRoleRight>("RoleRights")); }
        }
        private ObjectSet<cRoleRight> _roleRights;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cDocument> Documents
        {
            get { return _documents  != null ? _documents : (_documents = CreateObjectSet<cDocument>("Documents")); }
        }
        private ObjectSet<cDocument> _documents;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cDivision> Divisions
        {
            get { return _divisions  != null ? _divisions : (_divisions = CreateObjectSet<cDivision>("Divisions")); }
        }
        private ObjectSet<cDivision> _divisions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cDivisionJudge> DivisionJudges
        {
            get { return _divisionJudges  != null ? _divisionJudges : (_divisionJudges = CreateObjectSet<cDivisionJudge>("DivisionJudges")); }
        }
        private ObjectSet<cDivisionJudge> _divisionJudges;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCourtTypeDivision> CourtTypeDivisions
        {
            get { return _courtTypeDivisions  != null ? _courtTypeDivisions : (_courtTypeDivisions = CreateObjectSet<cCourtTypeDivision>("CourtTypeDivisions")); }
        }
        private ObjectSet<cCourtTypeDivision> _courtTypeDivisions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseRearrest> CaseRearrests
        {
            get { return _caseRearrests  != null ? _caseRearrests : (_caseRearrests = CreateObjectSet<cCaseRearrest>("CaseRearrests")); }
        }
        private ObjectSet<cCaseRearrest> _caseRearrests;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseReopen> CaseReopens
        {
            get { return _caseReopens  != null ? _caseReopens : (_caseReopens = CreateObjectSet<cCaseReopen>("CaseReopens")); }
        }
        private ObjectSet<cCaseReopen> _caseReopens;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cAgencyJurisdiction> AgencyJurisdictions
        {
            get { return _agencyJurisdictions  != null ? _agencyJurisdictions : (_agencyJurisdictions = CreateObjectSet<cAgencyJurisdiction>("AgencyJurisdictions")); }
        }
        private ObjectSet<cAgencyJurisdiction> _agencyJurisdictions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cJailBooking> JailBookings
        {
            get { return _jailBookings  != null ? _jailBookings : (_jailBookings = CreateObjectSet<cJailBooking>("JailBookings")); }
        }
        private ObjectSet<cJailBooking> _jailBookings;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cJailBookingCharge> JailBookingCharges
        {
            get { return _jailBookingCharges  != null ? _jailBookingCharges : (_jailBookingCharges = CreateObjectSet<cJailBookingCharge>("JailBookingCharges")); }
        }
        private ObjectSet<cJailBookingCharge> _jailBookingCharges;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cJailBookingDocument> JailBookingDocuments
        {
            get { return _jailBookingDocuments  != null ? _jailBookingDocuments : (_jailBookingDocuments = CreateObjectSet<cJailBookingDocument>("JailBookingDocuments")); }
        }
        private ObjectSet<cJailBookingDocument> _jailBookingDocuments;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cJailBookingParty> JailBookingParties
        {
            get { return _jailBookingParties  != null ? _jailBookingParties : (_jailBookingParties = CreateObjectSet<cJailBookingParty>("JailBookingParties")); }
        }
        private ObjectSet<cJailBookingParty> _jailBookingParties;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cJailBookingPartyImage> JailBookingPartyImages
        {
            get { return _jailBookingPartyImages  != null ? _jailBookingPartyImages : (_jailBookingPartyImages = CreateObjectSet<cJailBookingPartyImage>("JailBookingPartyImages")); }
        }
        private ObjectSet<cJailBookingPartyImage> _jailBookingPartyImages;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cAudit> Audits
        {
            get { return _audits  != null ? _audits : (_audits = CreateObjectSet<cAudit>("Audits")); }
        }
        private ObjectSet<cAudit> _audits;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cLoginHistory> LoginHistories
        {
            get { return _loginHistories  != null ? _loginHistories : (_loginHistories = CreateObjectSet<cLoginHistory>("LoginHistories")); }
        }
        private ObjectSet<cLoginHistory> _loginHistories;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cWarrantRequest> WarrantRequests
        {
            get { return _warrantRequests  != null ? _warrantRequests : (_warrantRequests = CreateObjectSet<cWarrantRequest>("WarrantRequests")); }
        }
        private ObjectSet<cWarrantRequest> _warrantRequests;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cWarrantRequestDetail> WarrantRequestDetails
        {
            get { return _warrantRequestDetails  != null ? _warrantRequestDetails : (_warrantRequestDetails = CreateObjectSet<cWarrantRequestDetail>("WarrantRequestDetails")); }
        }
        private ObjectSet<cWarrantRequestDetail> _warrantRequestDetails;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cDocumentEndorsement> DocumentEndorsements
        {
            get { return _documentEndorsements  != null ? _documentEndorsements : (_documentEndorsements = CreateObjectSet<cDocumentEndorsement>("DocumentEndorsements")); }
        }
        private ObjectSet<cDocumentEndorsement> _documentEndorsements;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cEndorsement> Endorsements
        {
            get { return _endorsements  != null ? _endorsements : (_endorsements = CreateObjectSet<cEndorsement>("Endorsements")); }
        }
        private ObjectSet<cEndorsement> _endorsements;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cAutoTaskField> AutoTaskFields
        {
            get { return _autoTaskFields  != null ? _autoTaskFields : (_autoTaskFields = CreateObjectSet<cAutoTaskField>("AutoTaskFields")); }
        }
        private ObjectSet<cAutoTaskField> _autoTaskFields;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseTask> CaseTasks
        {
            get { return _caseTasks  != null ? _caseTasks : (_caseTasks = CreateObjectSet<cCaseTask>("CaseTasks")); }
        }
        private ObjectSet<cCaseTask> _caseTasks;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cTaskType> TaskTypes
        {
            get { return _taskTypes  != null ? _taskTypes : (_taskTypes = CreateObjectSet<cTaskType>("TaskTypes")); }
        }
        private ObjectSet<cTaskType> _taskTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cHoliday> Holidays
        {
            get { return _holidays  != null ? _holidays : (_holidays = CreateObjectSet<cHoliday>("Holidays")); }
        }
        private ObjectSet<cHoliday> _holidays;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cBondAction> BondActions
        {
            get { return _bondActions  != null ? _bondActions : (_bondActions = CreateObjectSet<cBondAction>("BondActions")); }
        }
        private ObjectSet<cBondAction> _bondActions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cBondStatus> BondStatuses
        {
            get { return _bondStatuses  != null ? _bondStatuses : (_bondStatuses = CreateObjectSet<cBondStatus>("BondStatuses")); }
        }
        private ObjectSet<cBondStatus> _bondStatuses;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cBondStatusBondAction> BondStatusBondActions
        {
            get { return _bondStatusBondActions  != null ? _bondStatusBondActions : (_bondStatusBondActions = CreateObjectSet<cBondStatusBondAction>("BondStatusBondActions")); }
        }
        private ObjectSet<cBondStatusBondAction> _bondStatusBondActions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cBondType> BondTypes
        {
            get { return _bondTypes  != null ? _bondTypes : (_bondTypes = CreateObjectSet<cBondType>("BondTypes")); }
        }
        private ObjectSet<cBondType> _bondTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cBondTypeBondStatus> BondTypeBondStatuses
        {
            get { return _bondTypeBondStatuses  != null ? _bondTypeBondStatuses : (_bondTypeBondStatuses = CreateObjectSet<cBondTypeBondStatus>("BondTypeBondStatuses")); }
        }
        private ObjectSet<cBondTypeBondStatus> _bondTypeBondStatuses;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cBondTypeFee> BondTypeFees
        {
            get { return _bondTypeFees  != null ? _bondTypeFees : (_bondTypeFees = CreateObjectSet<cBondTypeFee>("BondTypeFees")); }
        }
        private ObjectSet<cBondTypeFee> _bondTypeFees;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cBondTypeForfeitureRealizationSchedule> BondTypeForfeitureRealizationSchedules
        {
            get { return _bondTypeForfeitureRealizationSchedules  != null ? _bondTypeForfeitureRealizationSchedules : (_bondTypeForfeitureRealizationSchedules = CreateObjectSet<cBondTypeForfeitureRealizationSchedule>("BondTypeForfeitureRealizationSchedules")); }
        }
        private ObjectSet<cBondTypeForfeitureRealizationSchedule> _bondTypeForfeitureRealizationSchedules;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseBond> CaseBonds
        {
            get { return _caseBonds  != null ? _caseBonds : (_caseBonds = CreateObjectSet<cCaseBond>("CaseBonds")); }
        }
        private ObjectSet<cCaseBond> _caseBonds;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseBondActionTaken> CaseBondActionTakens
        {
            get { return _caseBondActionTakens  != null ? _caseBondActionTakens : (_caseBondActionTakens = CreateObjectSet<cCaseBondActionTaken>("CaseBondActionTakens")); }
        }
        private ObjectSet<cCaseBondActionTaken> _caseBondActionTakens;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseBondActionTakenTransaction> CaseBondActionTakenTransactions
        {
            get { return _caseBondActionTakenTransactions  != null ? _caseBondActionTakenTransactions : (_caseBondActionTakenTransactions = CreateObjectSet<cCaseBondActionTakenTransaction>("CaseBondActionTakenTransactions")); }
        }
        private ObjectSet<cCaseBondActionTakenTransaction> _caseBondActionTakenTransactions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseBondForfeitureRealization> CaseBondForfeitureRealizations
        {
            get { return _caseBondForfeitureRealizations  != null ? _caseBondForfeitureRealizations : (_caseBondForfeitureRealizations = CreateObjectSet<cCaseBondForfeitureRealization>("CaseBondForfeitureRealizations")); }
        }
        private ObjectSet<cCaseBondForfeitureRealization> _caseBondForfeitureRealizations;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cPaymentType> PaymentTypes
        {
            get { return _paymentTypes  != null ? _paymentTypes : (_paymentTypes = CreateObjectSet<cPaymentType>("PaymentTypes")); }
        }
        private ObjectSet<cPaymentType> _paymentTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cPaymentTypeFeeType> PaymentTypeFeeTypes
        {
            get { return _paymentTypeFeeTypes  != null ? _paymentTypeFeeTypes : (_paymentTypeFeeTypes = CreateObjectSet<cPaymentTypeFeeType>("PaymentTypeFeeTypes")); }
        }
        private ObjectSet<cPaymentTypeFeeType> _paymentTypeFeeTypes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cTransaction> Transactions
        {
            get { return _transactions  != null ? _transactions : (_transactions = CreateObjectSet<cTransaction>("Transactions")); }
        }
        private ObjectSet<cTransaction> _transactions;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cTransactionPayment> TransactionPayments
        {
            get { return _transactionPayments  != null ? _transactionPayments : (_transactionPayments = CreateObjectSet<cTransactionPayment>("TransactionPayments")); }
        }
        private ObjectSet<cTransactionPayment> _transactionPayments;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCitation> Citations
        {
            get { return _citations  != null ? _citations : (_citations = CreateObjectSet<cCitation>("Citations")); }
        }
        private ObjectSet<cCitation> _citations;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCaseNote> CaseNotes
        {
            get { return _caseNotes  != null ? _caseNotes : (_caseNotes = CreateObjectSet<cCaseNote>("CaseNotes")); }
        }
        private ObjectSet<cCaseNote> _caseNotes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cPartyAttribute> PartyAttributes
        {
            get { return _partyAttributes  != null ? _partyAttributes : (_partyAttributes = CreateObjectSet<cPartyAttribute>("PartyAttributes")); }
        }
        private ObjectSet<cPartyAttribute> _partyAttributes;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        public IObjectSet<cCourtTypeProcessActionType> CourtTypeProcessActionTypes
        {
            get { return _courtTypeProcessActionTypes  != null ? _courtTypeProcessActionTypes : (_courtTypeProcessActionTypes = CreateObjectSet<cCourtTypeProcessActionType>("CourtTypeProcessActionTypes")); }
        }
        private ObjectSet<cCourtTypeProcessActionType> _courtTypeProcessActionTypes;

        #endregion

        #region Stored Procedures
     

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<cParty> PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore)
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
    
            return base.ExecuteFunction<cParty>("PartyMatch", lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter);
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Warrant> UnExecutedWarrants(Nullable<int> batchSize)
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
    
            return base.ExecuteFunction<Warrant>("UnExecutedWarrants", batchSizeParameter);
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Warrant> WarrantByNumber(string warrantNumber)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Warrant> WarrantByProcessActionID(Nullable<int> processActionID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<WarrantDocument> GetWarrantDocument(Nullable<int> caseProcessActionID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Warrant> RecalledOrCancelledWarrants(Nullable<int> batchSize)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<PartyRights> GetUserRights(Nullable<int> partyID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<cCourtType> GetPartyCourtTypes(Nullable<int> partyID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<string> UserRecentCases(Nullable<int> partyID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> CreateNewDocketEntryForRecording(Nullable<int> eRecordID, Nullable<int> documentCount)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> SetImagePath(string sourceTableName, Nullable<int> sourceTableID, string imageAccessType, Nullable<int> documentID, string documentExtension, Nullable<int> pageNumber, ObjectParameter imageUNC, ObjectParameter fileName)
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
    
            return base.ExecuteFunction<Nullable<int>>("SetImagePath", sourceTableNameParameter, sourceTableIDParameter, imageAccessTypeParameter, documentIDParameter, documentExtensionParameter, pageNumberParameter, imageUNC, fileName);
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<bool>> DeleteNewDocketEntryForRecording(Nullable<int> eRecordID, Nullable<int> caseDocketID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<cParty> PartyMatch_2_5(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore, string inmateID, Nullable<bool> useNewLogic)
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
    
            return base.ExecuteFunction<cParty>("PartyMatch_2_5", lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter, inmateIDParameter, useNewLogicParameter);
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCaseTypeCountyBranchId(Nullable<int> caseTypeId, Nullable<int> countyBranchId)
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
    
            return base.ExecuteFunction<cCourtTypeDivision>("CourtTypeDivisionsByCaseTypeCountyBranchId", caseTypeIdParameter, countyBranchIdParameter);
        }
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<cCourtTypeDivision> CourtTypeDivisionsByCourtTypeCountyBranchId(Nullable<int> courtTypeId, Nullable<int> countyBranchId)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> GetArraignmentJudgeIdForCase(Nullable<int> caseId)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> GetSequenceNumber(Nullable<int> sequenceNumberID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> win_GetMaxDocketSequenceNumberForCaseByDate_2_4(Nullable<int> caseID, string date)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> win_SetGetNextDocketSequenceNumberForCaseByDate_2_5(Nullable<int> caseID, string date, Nullable<int> caseDocketID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> CaseCountForCaseNumber(string caseNumber)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> Jail_AssignCaseType(Nullable<int> caseTypeID, Nullable<int> countyBranchID)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<Nullable<int>> Jail_AssignCountyBranch(Nullable<int> courtTypeID, string obtsNumber)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<cStatute> Jail_GetStatuteForAgency(Nullable<int> agencyID, string agencyStatuteCode, string userDefinedCode)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<string> Jail_GetModifiedCases(Nullable<global::System.DateTime> lastRan)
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
        /// No Metadata Documentation available.
        /// </summary>
        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Usage", "CA2214:DoNotCallOverridableMethodsInConstructors")]
        public virtual ObjectResult<cParty> Jail_PartyMatch(string lastName, string firstName, string businessName, string sSN, string fDLENumber, string dOCNumber, string fBINumber, string driverLicenseNumber, string race, Nullable<global::System.DateTime> dateOfBirth, string gender, Nullable<int> matchScore, string inmateID, Nullable<bool> useNewLogic, string middleName)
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
    
            return base.ExecuteFunction<cParty>("Jail_PartyMatch", lastNameParameter, firstNameParameter, businessNameParameter, sSNParameter, fDLENumberParameter, dOCNumberParameter, fBINumberParameter, driverLicenseNumberParameter, raceParameter, dateOfBirthParameter, genderParameter, matchScoreParameter, inmateIDParameter, useNewLogicParameter, middleNameParameter);
        }


        #endregion    
    }
}

/*
 * Records which properties change on subscribed objects and, when AutoDocket or AutoTask is called
 * for one of them, turns those changed property names into case docket entries or open case tasks.
 * Subscribe stores each publisher with an empty list of changed names and hooks its ValueChanged
 * event, and every event adds the property name to that list. AutoDocket and AutoTask load the
 * auto fields configured for the item's table, match their comma-separated field names against the
 * recorded names, and keep only fields whose conditional expression passes CheckConditionals. That
 * check runs through CompareClause, DetermineClauses, Compare and Parse, all evaluated with a
 * FENRIZAParser. The publisher list and the cached jail service login and party ID are state
 * shared across calls, and a publisher must be subscribed before its changes are recorded or acted
 * on.
 */
#region Usings

using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Web.Services;
using FENRIZA.Domain.Core;
using ElvaRo;
using FENRIZA.Utilities;
using FENRIZA.Utilities.Reflection;
using log4net;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Dockets;
using Benchmark.Domain.MainModule.CourtCases;
using Benchmark.Domain.MainModule.Services;
using Benchmark.Application.MainModule.LookupManagement;
using Benchmark.Domain.MainModule.Settings;
using Benchmark.Application.MainModule.PartyManagement;
using Benchmark.Domain.MainModule.CaseParties;
using Benchmark.Domain.MainModule.CourtEvents;
using Benchmark.Domain.MainModule.Warrants;
using Benchmark.Domain.MainModule.CaseDockets;
using Benchmark.Domain.MainModule.TaskTypes;
using Benchmark.Domain.MainModule.AutoTaskFields;
using Benchmark.Domain.MainModule.CaseTasks;
using Benchmark.Domain.MainModule.Holidays;
using Benchmark.Domain.MainModule.CourtDocketCodes;

#endregion

namespace Benchmark.Application.MainModule.DocketManagement
{
    /// <summary>
    /// Holds fifteen injected repositories and services for its whole life, plus the per-publisher
    /// change lists in _publishers. AutoDocket and AutoTask both depend on those lists, so an item
    /// that was never subscribed produces no dockets and no tasks.
    /// </summary>
    public class AutoDocketSubscriber : IAutoDocketSubscriber
    {
        #region Private Properties
        private ISettingsRepository _settingsRepository;
        private IAutoDocketFieldRepository _autoFieldDocketRepository;
        private ICourtCaseRepository _courtCaseRepository;
        private ILookupManagementService _lookupService;
        private IPartyManagementService _partyService;
        private ICasePartyRepository _casePartyRepository;
        private ICourtEventRepository _courtEventRepository;
        private IWarrantRepository _warrantRepository;
        private ICaseDocketRepository _caseDocketRepository;
        private IServiceRepository _serviceRepository;
        private IAutoTaskFieldRepository _autoTaskFieldRepository;
        private ITaskTypeRepository _taskTypeRepository;
        private ICaseTaskRepository _caseTaskRepository;
        private IHolidayRepository _holidayRepository;
        private ICourtDocketCodeRepository _courtDocketCodeRepository;
        /// <summary>
        /// Cached party ID of the jail service user. A value of 0 or less means it is not resolved
        /// yet, so the getter looks it up again on each read until a positive ID is found.
        /// </summary>
        private int _JailServiceUserPartyID = 0;
        /// <summary>
        /// Cached login of the jail service user. Null or empty means it is not loaded, so the
        /// getter queries the service setting again on the next read.
        /// </summary>
        private string _JailServiceUserLogin = string.Empty;
        /// <summary>
        /// Loaded lazily on first read. If the setting is missing, the field becomes null, and
        /// later reads query the repository again instead of caching the miss.
        /// </summary>
        public string JailServiceUserLogin
        {
            get
            {
                if (string.IsNullOrEmpty(_JailServiceUserLogin))
                {
                    // The setting is looked up by group "Jail Web Service" and name "UserLogin".
                    // The null-conditional operator turns a missing setting into a null login
                    // rather than an exception.
                    cServiceSetting serviceSetting = _serviceRepository.GetServiceSetting("Jail Web Service", "UserLogin");
                    _JailServiceUserLogin = serviceSetting?.SettingValue;
                    return _JailServiceUserLogin;
                }
                return _JailServiceUserLogin;
            }
        }
        /// <summary>
        /// Resolves the jail user's party by login and caches the ID once it is positive. It
        /// returns 0 when the login is empty or no matching party is found, and callers treat 0 as
        /// no user.
        /// </summary>
        public int JailServiceUserPartyID
        {
            get
            {
                // Reading the JailServiceUserLogin property here fills _JailServiceUserLogin,
                // which the next line uses directly. Because of the short-circuit, the login is
                // not read at all once a positive ID is cached.
                if (_JailServiceUserPartyID <= 0 && !string.IsNullOrEmpty(JailServiceUserLogin))
                {
                    var model = _partyService.GetByUserLogin(_JailServiceUserLogin);
                    if (model != null && model.PartyID > 0)
                    {
                        _JailServiceUserPartyID = model.PartyID;
                    }
                }
                return _JailServiceUserPartyID;
            }
        }

        /// <summary>
        /// One entry per subscribed publisher. Each entry holds that publisher's list of changed
        /// property names, which grows until Unsubscribe removes the entry.
        /// </summary>
        private List<ObjectPublisher> _publishers = new List<ObjectPublisher>();
        #endregion

        #region Constructors
        /// <summary>
        /// Every dependency is required, and a null argument throws at construction. For
        /// lookupService and partyService the exception type is ArgumentException rather than
        /// ArgumentNullException, which matters to callers that catch by type.
        /// </summary>
        public AutoDocketSubscriber(ISettingsRepository settingsRepository, IAutoDocketFieldRepository autoDocketFieldRepository, ICourtCaseRepository courtCaseRepository,
            ILookupManagementService lookupService, IPartyManagementService partyService, ICasePartyRepository casePartyRepository, ICourtEventRepository courtEventRepository,
            IWarrantRepository warrantRepository, ICaseDocketRepository caseDocketRepository, IServiceRepository serviceRepository, IAutoTaskFieldRepository autoTaskFieldRepository,
            ITaskTypeRepository taskTypeRepository, ICaseTaskRepository caseTaskRepository, IHolidayRepository holidayRepository, ICourtDocketCodeRepository courtDocketCodeRepository)
        {
            if (settingsRepository == null) { throw (new ArgumentNullException("settingsRepository")); }
            if (autoDocketFieldRepository == null) { throw (new ArgumentNullException("autoDocketRepository")); }
            if (courtCaseRepository == null) { throw (new ArgumentNullException("courtCaseRepository")); }
            if (lookupService == null) { throw (new ArgumentException("lookupService")); }
            if (partyService == null) { throw (new ArgumentException("partyService")); }
            if (casePartyRepository == null) { throw (new ArgumentNullException("casePartyRepository")); }
            if (courtEventRepository == null) { throw (new ArgumentNullException("courtEventRepository")); }
            if (warrantRepository == null) { throw (new ArgumentNullException("warrantRepository")); }
            if (caseDocketRepository == null) { throw (new ArgumentNullException("caseDocketRepository")); }
            if (serviceRepository == null) { throw (new ArgumentNullException("serviceRepository")); }
            if (autoTaskFieldRepository == null) { throw (new ArgumentNullException("autoTaskFieldRepository")); }
            if (taskTypeRepository == null) { throw (new ArgumentNullException("taskTypeRepository")); }
            if (caseTaskRepository == null) { throw (new ArgumentNullException("caseTaskRepository")); }
            if (holidayRepository == null) { throw (new ArgumentNullException("holidayRepository")); }
            if (courtDocketCodeRepository == null) { throw (new ArgumentNullException("courtDocketCodeRepository")); }

            _settingsRepository = settingsRepository;
            _autoFieldDocketRepository = autoDocketFieldRepository;
            _courtCaseRepository = courtCaseRepository;
            _lookupService = lookupService;
            _partyService = partyService;
            _casePartyRepository = casePartyRepository;
            _courtEventRepository = courtEventRepository;
            _warrantRepository = warrantRepository;
            _caseDocketRepository = caseDocketRepository;
            _serviceRepository = serviceRepository;
            _autoTaskFieldRepository = autoTaskFieldRepository;
            _taskTypeRepository = taskTypeRepository;
            _caseTaskRepository = caseTaskRepository;
            _holidayRepository = holidayRepository;
            _courtDocketCodeRepository = courtDocketCodeRepository;
        }
        #endregion

        #region Public Methods
        /// <summary>
        /// A publisher that is already in the list is skipped. Without that check the handler would
        /// be attached twice and a second, duplicate entry would hold its own separate change list.
        /// </summary>
        public void Subscribe(Publisher item, IUnitOfWork unitOfWork)
        {
            // The item's property changes are recorded from now on, for AutoDocket/AutoTask.
            if (item != null && !_publishers.Any(p => p.Publisher == item))
            {
                _publishers.Add(new ObjectPublisher(item, unitOfWork));
                item.ValueChanged += item_ValueChanged;
            }
        }

        /// <summary>
        /// Detaches the handler and drops the entry together with every property name recorded for
        /// it. Removing a handler that is not attached has no effect in C#, so calling this twice
        /// is harmless.
        /// </summary>
        public void Unsubscribe(Publisher item, IUnitOfWork unitOfWork)
        {
            if (item != null)
            {
                item.ValueChanged -= item_ValueChanged;
                _publishers.RemoveAll(p => p.Publisher == item);
            }
        }
        #endregion
        #region Private Support Methods
        /// <summary>
        /// Only the property name is kept, not the old or new value, and each name is stored once
        /// per publisher. A change raised by a publisher that has no entry is ignored.
        /// </summary>
        void item_ValueChanged(Publisher item, string propertyName, object oldValue, object newValue)
        {
            if (item != null)
            {
                foreach (ObjectPublisher objPub in _publishers)
                {
                    if (item == objPub.Publisher && !objPub.PropertiesChanged.Contains(propertyName))
                    {
                        objPub.PropertiesChanged.Add(propertyName);
                        break;
                    }
                }
            }
        }
        /// <summary>
        /// Finds the case that an item belongs to, and returns null when the item has no CaseID
        /// value or is not subscribed. A subscribed cCase is returned as the same in-memory object,
        /// so its pending changes are kept; any other item type causes the case to be loaded from
        /// the repository by ID.
        /// </summary>
        cCase GetCaseForItem(Publisher item)
        {
            cCase caseObject = null;
            if (item != null)
            {
                // The CaseID is read by name through a reflection helper, so any publisher type
                // that exposes CaseID works here, not only the types handled elsewhere in this
                // class.
                int? caseID = (int?)Static.FieldByName(item, "CaseID");
                if (caseID != null)
                {
                    foreach (ObjectPublisher objPub in _publishers)
                    {
                        Type type = objPub.Publisher.GetType();
                        if (item == objPub.Publisher)
                        {

                            if (typeof(cCase) == type)
                            {
                                caseObject = (cCase)objPub.Publisher;
                            }
                            else
                            {
                                caseObject = _courtCaseRepository.GetCaseByID(caseID.Value);
                            }
                            if (caseObject != null) { break; }
                        }
                    }
                }
            }
            return caseObject;
        }

        /// <summary>
        /// Returns the live change list itself, not a copy, so anything that modifies the result
        /// also changes what is recorded for that publisher. It returns null when the item is not
        /// subscribed.
        /// </summary>
        List<string> GetPropertiesForItem(Publisher item)
        {
            List<string> props = null;
            foreach (ObjectPublisher objPub in _publishers)
            {
                if (item == objPub.Publisher)
                {
                    props = objPub.PropertiesChanged;
                    break;
                }
            }
            return props;
        }

        /// <summary>
        /// Assigns the shared GlobalClass instance only when the object has none, so a GlobalClass
        /// already set on the item is kept.
        /// </summary>
        void SetGlobalClassForItem(Publisher item)
        {
            if (item.GlobalClass == null)
            {
                item.GlobalClass = GlobalClass.Instance;
            }
        }
        #endregion

        #region Overriteable Methods
        /// <summary>
        /// Creates or updates case dockets for the item's recorded changes. Matching docket codes
        /// are collected first, then each code's text is rewritten, rendered by the parser, and
        /// saved, with two commits per docket: one for the docket itself and one for its sequence
        /// number. A failure while rendering one code skips only that code.
        /// </summary>
        public void AutoDocket(Publisher item)
        {
            // Initializes the singleton with this instance's services on first use only. Each
            // explicit interface cast throws InvalidCastException if the injected object does not
            // implement that global interface.
            if (!GlobalClass.Instance.Initiated)
                GlobalClass.Instance.Init((IGlobalLookup)_lookupService, (IGlobalParty)_partyService, _casePartyRepository, (IGlobalSetting)_settingsRepository, (IGlobalHoliday)_holidayRepository, (IGlobalDocketCode)_courtDocketCodeRepository);

            if (item != null)
            {
                cCase caseObject = this.GetCaseForItem(item);
                List<string> props = this.GetPropertiesForItem(item);
                // Nothing happens unless the item is subscribed, its case can be found, and at
                // least one property change has been recorded.
                if (caseObject != null && props != null && props.Count() > 0)
                {
                    IQueryable<cAutoDocketField> autoDocketFields = _autoFieldDocketRepository.ByTableName(item.TableName);
                    List<cDocketCode> docketCodes = new List<cDocketCode>();
                    // A field fires when one of its comma-separated names equals a recorded
                    // property name exactly, with no case folding or trimming. For example, the
                    // name list "StatusCode,StatusDate" matches a recorded "StatusDate", but
                    // "StatusCode, StatusDate" splits into " StatusDate" with a leading space and
                    // does not match.
                    foreach (cAutoDocketField field in autoDocketFields)
                    {
                        foreach (string prop in props)
                        {
                            if (field.FieldName.Split(",".ToCharArray()).Contains(prop))
                            {
                                // A docket code that is already collected is not checked again, so
                                // several fields that share one code yield at most one docket. A
                                // code whose conditions fail for one field can still be added
                                // through another field.
                                if (!docketCodes.Contains(field.DocketCode))
                                {
                                    if (CheckConditionals(item, field, caseObject))
                                        docketCodes.Add(field.DocketCode);
                                }
                            }
                        }
                    }

                    // The docket text is rewritten below to refer to GlobalClass, and the parser
                    // runs with the item as its owner object, so the item's GlobalClass is filled
                    // in before any text is rendered.
                    if (item.GlobalClass == null)
                    {
                        item.GlobalClass = GlobalClass.Instance;
                    }

                    int iDocketCount = 0;
                    foreach (cDocketCode dc in docketCodes)
                    {
                        iDocketCount = iDocketCount + 1;
                        // sDocketText and bParseError are reset for each code. Any exception
                        // thrown inside the try block, including in the type-specific rewrites,
                        // marks only this code as failed.
                        string sDocketText = string.Empty;
                        bool bParseError = false;
                        try
                        {
                            string replaceDocketText = dc.DocketText;
                            // Calls through ParentCaseParties in the configured text are
                            // redirected to GlobalClass.GetByCasePartyID before parsing.
                            if (replaceDocketText.Contains("ParentCaseParties.GetByCasePartyID"))
                            {
                                replaceDocketText = replaceDocketText.Replace("ParentCaseParties.GetByCasePartyID", "GlobalClass.GetByCasePartyID");
                            }
                            // This branch casts the item to cCaseEvent and reads
                            // EventTypeID.Value. An item of another type, or an event without an
                            // event type, throws here and the catch below marks this code as a
                            // parse error.
                            if (replaceDocketText.Contains("CaseEventTypeDescription"))
                            {
                                cEvent myEvent = ((cCaseEvent)item).CourtEvent;
                                cEventType eventType = _courtEventRepository.EventTypeById(myEvent.EventTypeID.Value);
                                string sEventType = eventType.EventTypeDescription;
                                // The loaded event type is attached to the event so that the
                                // rewritten path CourtEvent.EventType.EventTypeDescription can be
                                // resolved by the parser.
                                myEvent.EventType = eventType;
                                replaceDocketText = replaceDocketText.Replace("CaseEventTypeDescription", "CourtEvent.EventType.EventTypeDescription");
                                if (replaceDocketText.Contains("ParentEvent"))
                                {
                                    replaceDocketText = replaceDocketText.Replace("ParentEvent", "CourtEvent");
                                }
                            }
                            // This is an exact type match, so a subclass of cCaseProcessAction
                            // does not take this branch.
                            if (item.GetType() == typeof(cCaseProcessAction))
                            {
                                cCaseProcessAction caseProcessAction = (cCaseProcessAction)item;
                                // The placeholder is filled only when the action type is found.
                                // Otherwise it stays in the text for the parser to handle. A null
                                // ProcessActionTypeID is looked up as 0.
                                if (replaceDocketText.Contains("{{ProcessActionTypeDescription}}"))
                                {
                                    cProcessActionType processActionType = _warrantRepository
                                        .GetProcessActionTypeByID(caseProcessAction.ProcessActionTypeID.GetValueOrDefault());
                                    if (processActionType != null)
                                    {
                                        replaceDocketText = replaceDocketText
                                            .Replace("{{ProcessActionTypeDescription}}", processActionType
                                                .ProcessActionTypeDescription);
                                    }
                                }
                                // The presence check uses a shorter substring, but only the exact
                                // full ExecuteStatus placeholder is replaced. Any other
                                // GetDescriptionForCode expression is left for the parser, and so
                                // is this one when the description comes back empty.
                                if (replaceDocketText.Contains("GlobalClass.Lookups.GetDescriptionForCode"))
                                {
                                    string sDescription = _lookupService
                                        .GetDescriptionForCode(caseProcessAction.ExecuteStatusCode, "ExecuteStatus");
                                    if (!string.IsNullOrEmpty(sDescription))
                                    {
                                        replaceDocketText = replaceDocketText.Replace(@"{{GlobalClass.Lookups.GetDescriptionForCode(ExecuteStatusCode,""ExecuteStatus"")}}", sDescription);
                                    }
                                }
                                // The party is looked up from AcceptedByUserID, with null taken as
                                // 0. The placeholder is replaced only when a party with a
                                // non-empty display name is found.
                                if (replaceDocketText.Contains("GlobalClass.PartyAgencies.GetByID"))
                                {
                                    cParty party = _partyService.GetPartyByPartyId(caseProcessAction.AcceptedByUserID.GetValueOrDefault());
                                    if (party != null && !string.IsNullOrEmpty(party.DisplayName))
                                    {
                                        replaceDocketText = replaceDocketText.Replace("{{GlobalClass.PartyAgencies.GetByID(AcceptedByUserID).DisplayName}}", party.DisplayName);
                                    }
                                }
                            }
                            // The text left after the rewrites is rendered against the item. The
                            // using block disposes the parser even when Run throws.
                            using (FENRIZAParser parser = new FENRIZAParser(false, false))
                            {
                                parser.OwnerObject = item;
                                parser.Text = replaceDocketText;
                                sDocketText = parser.Run(ref bParseError, true);
                            }
                        }
                        catch (Exception)
                        {
                            bParseError = true;
                        }
                        // A docket is written only when rendering succeeded and produced non-empty
                        // text. An empty render makes no docket and no commit.
                        if (!bParseError && sDocketText.Length > 0)
                        {
                            cCaseDocket caseDocket = null;
                            // A null OneOccurrenceOnly counts as false. When it is true, an
                            // existing docket with the same code and the same source table name
                            // and row ID is reused and updated, so repeated changes to one row
                            // keep a single docket.
                            if (dc.OneOccurrenceOnly != null ? dc.OneOccurrenceOnly.Value : false)
                            {
                                caseDocket = caseObject.CaseDockets.Where(d => d.DocketCodeID == dc.DocketCodeID &&
                                    d.SourceTableName == item.TableName && d.SourceTableID == item.ID).FirstOrDefault();
                            }
                            if (caseDocket == null)
                            {
                                // The new docket's CCISSequenceNumber is one more than the number
                                // of dockets currently on the in-memory case. For example, a case
                                // holding 4 dockets gets 5, and a second docket created in the
                                // same loop gets 6, because it is added to the collection at the
                                // save step below.
                                caseDocket = new cCaseDocket()
                                {
                                    DocketIcon = 1,
                                    DocketCodeID = dc.DocketCodeID,
                                    DocketText = sDocketText,
                                    SourceTableID = item.ID,
                                    SourceTableName = item.TableName,
                                    CreateDate = DateTime.Now,
                                    ModifyDate = DateTime.Now,
                                    CCISSequenceNumber = caseObject.CaseDockets.Count() + 1
                                };
                            }
                            else
                            {
                                // When an existing docket is updated, its CreateDate, DocketCodeID
                                // and CCISSequenceNumber are kept, and only the text, source and
                                // modify date are replaced.
                                caseDocket.DocketIcon = 1;
                                caseDocket.SourceTableName = item.TableName;
                                caseDocket.SourceTableID = item.ID;
                                caseDocket.DocketText = sDocketText;
                                caseDocket.ModifyDate = DateTime.Now;
                            }

                            if (item.GetType() == typeof(cCaseProcessAction))
                            {
                                cProcessActionType action = _warrantRepository
                                    .GetProcessActionTypeByID(((cCaseProcessAction)item).ProcessActionTypeID.GetValueOrDefault());
                                // For process actions, web visibility follows the action type: 2
                                // when it is an active process, otherwise 0. A missing action
                                // type counts as not active.
                                if (action != null && action.ActiveProcess.GetValueOrDefault())
                                {
                                    caseDocket.HideFromWeb = 2;
                                }
                                else
                                {
                                    caseDocket.HideFromWeb = 0;
                                }
                            }

                            // DateTime.MinValue serves as the marker for no parsed date. Any value
                            // still equal to it afterwards falls back to DateTime.Now.
                            DateTime dtCaseDocketDate = DateTime.MinValue;
                            if (!string.IsNullOrWhiteSpace(dc.DocketDateDefault) && !string.IsNullOrEmpty(dc.DocketDateDefault))
                            {
                                using (FENRIZAParser parser = new FENRIZAParser(false, false))
                                {
                                    parser.OwnerObject = item;
                                    parser.Text = dc.DocketDateDefault;
                                    string sDocketDate = string.Empty;
                                    try
                                    {
                                        // bParseError is known to be false at this point, so a
                                        // failure here affects only the docket date, and the
                                        // docket is still saved with the current time.
                                        sDocketDate = parser.Run(ref bParseError, true);
                                    }
                                    catch (Exception)
                                    {
                                        bParseError = true;
                                    }
                                    if (sDocketDate.Length > 0 && !bParseError)
                                    {
                                        // When the rendered date text cannot be parsed, TryParse
                                        // leaves dtCaseDocketDate at DateTime.MinValue, which
                                        // selects the DateTime.Now fallback.
                                        DateTime.TryParse(sDocketDate, out dtCaseDocketDate);
                                    }
                                }
                            }
                            caseDocket.DocketDate = dtCaseDocketDate != DateTime.MinValue ?
                                dtCaseDocketDate : DateTime.Now;
                            // The user IDs are written only when the jail service user resolves to
                            // a positive party ID. Otherwise whatever values the docket already
                            // has are kept.
                            if (JailServiceUserPartyID > 0)
                            {
                                caseDocket.CreateByUserID = JailServiceUserPartyID;
                                caseDocket.ModifyByUserID = JailServiceUserPartyID;
                            }
                            // A CaseDocketID of 0 marks a docket that has not been stored yet, so
                            // it is added; a non-zero ID means an existing docket that is
                            // modified.
                            if (caseDocket.CaseDocketID == 0)
                            {
                                _caseDocketRepository.Add(caseDocket);
                                caseObject.CaseDockets.Add(caseDocket);
                            }
                            else
                            {
                                _caseDocketRepository.Modify(caseDocket);
                                caseObject.CaseDockets.Add(caseDocket);
                            }
                            // Each docket is committed on its own before the sequence step runs,
                            // so the docket is already saved when its ID and case are passed on to
                            // SetGetNextDocketSequenceForDate.
                            _autoFieldDocketRepository.UnitOfWork.CommitAndRefreshChanges();
                            this.SetDocketSequenceNumberForCaseDocket(caseDocket);
                        }
                    }
                }
            }
        }
        /// <summary>
        /// Asks the court case repository for the docket's sequence number within its case and
        /// docket date, then saves and commits it in a second commit. It does nothing when the
        /// docket has no CourtCase loaded, and a null DocketDate is passed as default(DateTime).
        /// </summary>
        private void SetDocketSequenceNumberForCaseDocket(cCaseDocket pCaseDocket)
        {
            if (pCaseDocket != null && pCaseDocket.CourtCase != null)
            {
                pCaseDocket.DocketSequenceNumber = _courtCaseRepository.SetGetNextDocketSequenceForDate(
                    pCaseDocket.CourtCase.CaseID, pCaseDocket.DocketDate.GetValueOrDefault(), pCaseDocket.CaseDocketID);
                this._caseDocketRepository.Modify(pCaseDocket);
                _caseDocketRepository.UnitOfWork.CommitAndRefreshChanges();
            }
        }
        /// <summary>
        /// Creates open case tasks for the item's recorded changes. The field matching is the same
        /// as in AutoDocket, but a task type is skipped while an open task of that type already
        /// exists for the same source row. Each new task is committed separately.
        /// </summary>
        public void AutoTask(Publisher item)
        {
            if (!GlobalClass.Instance.Initiated)
                GlobalClass.Instance.Init((IGlobalLookup)_lookupService, (IGlobalParty)_partyService, _casePartyRepository, (IGlobalSetting)_settingsRepository, (IGlobalHoliday)_holidayRepository, (IGlobalDocketCode)_courtDocketCodeRepository);

            if (item != null)
            {
                cCase caseObject = GetCaseForItem(item);
                List<string> props = GetPropertiesForItem(item);
                if (caseObject != null && props != null && props.Count() > 0)
                {
                    List<int> taskTypeIDsToAdd = new List<int>();
                    IQueryable<cAutoTaskField> taskFields = _autoTaskFieldRepository.ByTableName(item.TableName);
                    // Count() runs the query once, and the foreach below enumerates it a second
                    // time. A table with no configured task fields ends the method here.
                    if (taskFields != null && taskFields.Count() > 0)
                    {
                        foreach (cAutoTaskField autoTaskField in taskFields)
                        {
                            foreach (string prop in props)
                            {
                                // The same exact, comma-split name match as for docket fields, so
                                // spaces around the names prevent a match.
                                if (autoTaskField.FieldName.Split(",".ToCharArray()).Contains(prop))
                                {
                                    // Task types are collected once each, with a null TaskTypeID
                                    // taken as 0 for this duplicate check.
                                    if (!taskTypeIDsToAdd.Contains(autoTaskField.TaskTypeID.GetValueOrDefault()))
                                    {
                                        if (CheckConditionals(item, autoTaskField, caseObject))
                                        {
                                            //check if open task in case exists
                                            if (caseObject.CaseTasks.Where(x => x.TaskTypeID == autoTaskField.TaskTypeID.Value
                                                && x.SourceTableName == item.TableName && x.SourceTableID == item.ID
                                                && (!x.Complete.HasValue || x.Complete.Value == false)).FirstOrDefault() == null)
                                            {
                                                taskTypeIDsToAdd.Add(autoTaskField.TaskTypeID.GetValueOrDefault());
                                            }
                                        }
                                    }
                                }
                            }
                        }
                        // The shared GlobalClass is set on the item, and below on each task type,
                        // before the tasks are built.
                        SetGlobalClassForItem(item);
                        for (int iTaskCount = 0; iTaskCount < taskTypeIDsToAdd.Count(); iTaskCount++)
                        {
                            cTaskType tt = _taskTypeRepository.ItemById(taskTypeIDsToAdd[iTaskCount]);
                            SetGlobalClassForItem(tt);
                            // Unlike dockets, the user IDs are always written here. They are 0
                            // when the jail service user does not resolve.
                            cCaseTask caseTask = new cCaseTask
                            {
                                TaskTypeID = tt.TaskTypeID,
                                TaskType = tt.TaskTypeCode,
                                TaskDescription = tt.TaskTypeDescription,
                                Complete = false,
                                Waived = false,
                                SourceTableName = item.TableName,
                                SourceTableID = item.ID,
                                CreateByUserID = JailServiceUserPartyID,
                                ModifyByUserID = JailServiceUserPartyID
                            };
                            _caseTaskRepository.Add(caseTask);
                            caseObject.CaseTasks.Add(caseTask);
                            // The commit runs inside the loop, so every task added before a
                            // failure is already saved.
                            _caseTaskRepository.UnitOfWork.CommitAndRefreshChanges();
                        }
                    }
                }
            }
        }
        #endregion
        #region Clause Parsing
        /// <summary>
        /// Returns true when the field has no conditional text. Any exception thrown while
        /// evaluating the text makes the result false, so a broken condition suppresses the docket
        /// or task. One parser instance is shared by every part of the evaluation.
        /// </summary>
        private bool CheckConditionals(Publisher item, cAutoField field, cCase cCase)
        {
            bool bResult = true;
            try
            {
                if (field != null && !string.IsNullOrEmpty(field.ConditionalCompares))
                {
                    FENRIZAParser parser = new FENRIZAParser(false, false);
                    bResult = CompareClause(field.ConditionalCompares, item, cCase, parser);
                }
                else
                {
                    bResult = true;
                }
            }
            catch (Exception)
            {
                return false;
            }
            return bResult;
        }
        /// <summary>
        /// Evaluates the clauses strictly from left to right with no operator precedence: an OR
        /// joins as running OR clause, and any other conjunction joins as running AND clause. For
        /// example, with A false, B true and C true, the text A AND B OR C gives false, then false,
        /// then true, so the result is true, the same as (A AND B) OR C.
        /// </summary>
        private bool CompareClause(string pCompareClause, Publisher item, cCase cCase, FENRIZAParser pParser)
        {
            bool bResult = true;
            string[] paryClause = null;
            string[] paryConjunctions = null;

            // Splits the text into clauses and conjunctions. Conjunction index i holds the word
            // that comes before clause i, and index 0 is an empty string. Unbalanced square
            // brackets set bResult to false, which makes the whole condition false.
            DetermineClauses(pCompareClause, ref paryClause, ref paryConjunctions, ref bResult);

            if (!bResult)
            {
                return bResult;
            }

            for (int iClauseCount = 0; iClauseCount <= paryClause.GetUpperBound(0); ++iClauseCount)
            {
                if (!Compare(paryClause[iClauseCount], item, cCase, pParser))
                {

                    if (iClauseCount > 0)
                    {
                        // For a false clause after OR: if everything so far was already true, keep
                        // true and move on. Otherwise reset to true, which the line after this block
                        // then overwrites with false.
                        if (string.Compare(paryConjunctions[iClauseCount], "OR", true) == 0)
                        {
                            if (bResult)
                                continue;
                            else
                                bResult = true;
                        }
                        else
                        {
                            // For a false clause after AND: if the running result was already
                            // false, it stays false and evaluation moves on, because a later OR
                            // can still make it true.
                            if (!bResult)
                                continue;
                        }
                    }
                    bResult = false;
                }
                else
                {
                    if (iClauseCount > 0)
                    {
                        if (string.Compare(paryConjunctions[iClauseCount], "OR", true) == 0)
                        {
                            bResult = true;
                        }
                        else
                        {
                            // A true clause after AND cannot rescue a running result that is
                            // already false, so it stays false and evaluation moves on.
                            if (!bResult)
                                continue;
                        }
                    }
                    bResult = true;
                }
            }
            return bResult;
        }
        /// <summary>
        /// Evaluates one clause. Text containing "[" is handed back to CompareClause as a group.
        /// Otherwise the clause must be left|type|operator|right. Too few parts, or an unrecognized
        /// type name, reaches the final return and counts as true. A failure while parsing either
        /// side counts as false.
        /// </summary>
        private bool Compare(string pCompareString, Publisher pItem, cCase pCase, FENRIZAParser pParser)
        {
            bool bResult = true;
            bool bError = false;
            try
            {
                if (pCompareString.Contains("["))
                {
                    return CompareClause(pCompareString, pItem, pCase, pParser);
                }
                else
                {
                    try
                    {
                        // For example, "Amount|decimal|>|0" gives a left expression of Amount, the
                        // type decimal, the operator >, and a right side of 0. Text after a fifth
                        // pipe is ignored.
                        string[] aryParts = pCompareString.Split("|".ToArray());
                        string compareFieldLeft = aryParts[0];
                        string compareDataType = aryParts[1];
                        string compareFunction = aryParts[2];
                        string compareFieldRight = aryParts[3];
                        string sLeft = string.Empty;
                        string sRight = string.Empty;
                        try
                        {
                            // Each side is run through Parse, which evaluates {{...}} tokens
                            // against either the item or the case. A parse error or exception on
                            // either side makes the clause false.
                            sLeft = Parse(compareFieldLeft, pCase, pItem, ref bError, pParser);
                            if (bError)
                            {
                                return false;
                            }
                        }
                        catch (Exception)
                        {
                            return false;
                        }
                        try
                        {
                            sRight = Parse(compareFieldRight, pCase, pItem, ref bError, pParser);
                            if (bError)
                            {
                                return false;
                            }
                        }
                        catch
                        {
                            return false;
                        }

                        // The type name is matched without regard to case. The int16 alias is
                        // still parsed as a 32-bit int, and "boolean" is accepted but "bool" is
                        // not. If either side fails to parse as the named type, the clause is
                        // false; for example, int with the sides "12" and "abc" is false.
                        switch (compareDataType.ToLower())
                        {
                            case "int32":
                            case "integer":
                            case "int":
                            case "int16":
                                int iLeft = 0;
                                int iRight = 0;
                                if (!int.TryParse(sLeft, out iLeft) || !int.TryParse(sRight, out iRight))
                                {
                                    return false;
                                }
                                else
                                {
                                    return CompareFields(iLeft, iRight, compareFunction);
                                }
                            case "decimal":
                            case "dec":
                                decimal decLeft = 0;
                                decimal decRight = 0;
                                if (!decimal.TryParse(sLeft, out decLeft) || !decimal.TryParse(sRight, out decRight))
                                {
                                    return false;
                                }
                                else
                                {
                                    return CompareFields(decLeft, decRight, compareFunction);
                                }
                            case "date":
                            case "datetime":
                                DateTime dLeft = DateTime.MinValue;
                                DateTime dRight = DateTime.MinValue;
                                if (!DateTime.TryParse(sLeft, out dLeft) || !DateTime.TryParse(sRight, out dRight))
                                {
                                    return false;
                                }
                                else
                                {
                                    return CompareFields(dLeft, dRight, compareFunction);
                                }
                            case "boolean":
                                bool bLeft = false;
                                bool bRight = false;
                                if (!bool.TryParse(sLeft, out bLeft) || !bool.TryParse(sRight, out bRight))
                                {
                                    return false;
                                }
                                else
                                {
                                    return CompareFields(bLeft, bRight, compareFunction);
                                }
                            // Both sides are lower-cased before the comparison, which also ignores
                            // case.
                            case "string":
                                return CompareFields(sLeft.ToLower(), sRight.ToLower(), compareFunction);
                            default:
                                break;
                        }
                    }
                    catch (Exception)
                    { }
                }
            }
            catch (Exception)
            {
            }
            return bResult;
        }
        /// <summary>
        /// Works in two modes. If the text contains "[", only each balanced outermost [...] group
        /// becomes a clause, holding its inner text, and the text between groups becomes the
        /// conjunction. Otherwise the text is split on whole-word AND and OR, except inside {...}.
        /// For example, "S|string|=|open AND N|int|&gt;|0 OR F|boolean|=|true" gives three clauses
        /// and the conjunctions "", "AND" and "OR".
        /// </summary>
        private static void DetermineClauses(string pClause, ref string[] paryClause, ref string[] paryConjunctions, ref bool bReturn)
        {
            bool bIsParen = pClause.Contains("[");
            List<Snippet> snippets = new List<Snippet>();
            Snippet s = null;
            int iOpenBracketCount = 0;
            int iCloseBracketCount = 0;
            // In the mode without brackets, iOpenBracketIndex also serves as the start index of
            // the clause currently being collected.
            int iOpenBracketIndex = 0;
            bool bIsOpenBracketSet = false;
            // While inside single { } braces, AND and OR are not treated as joins, so a parser
            // expression such as {{X OR Y}} stays whole.
            bool bIsContainerSignal = false;

            int iEndOfClause = pClause.Length - 1;

            List<string> coll = new List<string>();
            coll.Add("");
            for (int iIndex = 0; iIndex <= pClause.Length - 1; iIndex++)
            {
                if (string.Compare(pClause.Substring(iIndex, 1), "[", true) == 0)
                {
                    iOpenBracketCount++;
                    if (!bIsOpenBracketSet)
                    {
                        bIsOpenBracketSet = true;
                        iOpenBracketIndex = iIndex;
                    }
                }
                if (string.Compare(pClause.Substring(iIndex, 1), "]", true) == 0)
                {
                    iCloseBracketCount++;
                    // The counters reset after each outermost group closes, so the nested brackets
                    // of one group do not affect the next group.
                    if (bIsOpenBracketSet && iCloseBracketCount == iOpenBracketCount)
                    {
                        bIsOpenBracketSet = false;
                        s = new Snippet();
                        s.StartIndex = iOpenBracketIndex;
                        s.EndIndex = iIndex;
                        s.Text = pClause.Substring(s.StartIndex + 1, s.EndIndex - s.StartIndex - 1);
                        snippets.Add(s);
                        iOpenBracketCount = 0;
                        iCloseBracketCount = 0;
                    }
                }
                if (string.Compare(pClause.Substring(iIndex, 1), "{", true) == 0)
                {
                    bIsContainerSignal = true;
                }
                if (string.Compare(pClause.Substring(iIndex, 1), "}", true) == 0)
                {
                    bIsContainerSignal = false;
                }
                if (!bIsParen && !bIsContainerSignal)
                {
                    // There must be room for three characters starting at iIndex before AND can be
                    // read.
                    if (iEndOfClause >= iIndex + 2)
                    {
                        if (string.Compare(pClause.Substring(iIndex, 3), "AND", true) == 0 && IsWhiteSpaceAt(pClause, iIndex - 1) && IsWhiteSpaceAt(pClause, iIndex + 3))
                        {
                            s = new Snippet();
                            s.StartIndex = iOpenBracketIndex;
                            // The clause ends just before the A of AND, and the next clause starts
                            // after the D, so the conjunction is recovered later from the gap
                            // between the two.
                            s.EndIndex = iIndex - 1;
                            s.Text = pClause.Substring(s.StartIndex, s.EndIndex - s.StartIndex + 1).Trim();
                            snippets.Add(s);
                            iOpenBracketIndex = iIndex + 3;
                        }
                    }
                    if (!bIsContainerSignal && iEndOfClause >= iIndex + 1)
                    {
                        // The match is case-insensitive and only a whole word counts, so letters O
                        // and R inside a word do not match.
                        if (string.Compare(pClause.Substring(iIndex, 2), "OR", true) == 0 && IsWhiteSpaceAt(pClause, iIndex - 1) && IsWhiteSpaceAt(pClause, iIndex + 2))
                        {
                            s = new Snippet();
                            s.StartIndex = iOpenBracketIndex;
                            s.EndIndex = iIndex - 1;
                            s.Text = pClause.Substring(s.StartIndex, s.EndIndex - s.StartIndex + 1).Trim();
                            snippets.Add(s);
                            iOpenBracketIndex = iIndex + 2;
                        }
                    }
                }
            }

            // Any group still open at the end, or a "]" that comes before any "[", leaves the
            // counters unequal and makes the whole condition false.
            if (iOpenBracketCount != iCloseBracketCount)
            {
                bReturn = false;
                return;
            }

            // After at least one AND or OR split, the text from the last join to the end becomes
            // the final clause.
            if (!bIsParen && snippets.Count > 0)
            {
                s = new Snippet();
                s.StartIndex = iOpenBracketIndex;
                s.EndIndex = pClause.Length - 1;
                s.Text = pClause.Substring(s.StartIndex).Trim();
                snippets.Add(s);
            }

            // When no split was made, the whole text becomes the single clause.
            if (snippets.Count == 0)
            {
                s = new Snippet();
                s.StartIndex = 0;
                s.EndIndex = pClause.Length - 1;
                s.Text = pClause;
                snippets.Add(s);
            }


            string sConj = string.Empty;
            if (snippets.Count > 1)
            {
                for (int iSnipCount = 0; iSnipCount <= snippets.Count - 2; iSnipCount++)
                {
                    // The conjunction is the text between one clause's end and the next clause's
                    // start, trimmed and upper-cased. For example, " and " becomes "AND".
                    sConj = pClause.Substring(snippets[iSnipCount].EndIndex + 1, snippets[iSnipCount + 1].StartIndex - snippets[iSnipCount].EndIndex - 1);
                    coll.Add(sConj.Trim().ToUpper());
                }
            }

            List<string> clauseColl = new List<string>();
            for (int iCount = 0; iCount <= snippets.Count - 1; iCount++)
            {
                clauseColl.Add(snippets[iCount].Text.Trim());
            }

            // The arrays are filled before the lists are cleared, so clearing the lists does not
            // empty the results.
            paryClause = clauseColl.ToArray();
            paryConjunctions = coll.ToArray();

            snippets.Clear();
            clauseColl.Clear();
            coll.Clear();
        }
        /// <summary>AND/OR join compares only with white space on both sides, as in the court business layer's conditions, so a value such as "OR" or "floor" stays whole.</summary>
        private static bool IsWhiteSpaceAt(string pText, int pIndex)
        {
            // An index outside the text counts as not white space, so an AND or OR at the very
            // start or end of the clause is never treated as a join.
            return pIndex >= 0 && pIndex < pText.Length && char.IsWhiteSpace(pText[pIndex]);
        }
        /// <summary>
        /// Evaluates each {{...}} token one at a time. A token containing "ParentCase." is
        /// evaluated against the case with that prefix removed, and any other token against the
        /// item. Its value is spliced in and Parse recurses; once no "}}" remains, the whole
        /// remaining text is parsed once more. For example, "{{ParentCase.CaseNumber}}" is
        /// evaluated as "{{CaseNumber}}" on the case.
        /// </summary>
        private string Parse(string pTextToParse, cCase pCase, object pItem, ref bool bError, FENRIZAParser pParser)
        {
            bError = false;
            int iOpenParenPosition = -1;
            int iClosedParenPosition = -1;
            string sRaw = string.Empty;
            string sParsed = string.Empty;
            for (int iCount = 0; iCount <= pTextToParse.Length - 2; iCount++)
            {
                if (string.Compare(pTextToParse.Substring(iCount, 2), "{{") == 0)
                {
                    // Only the most recent "{{" before the first "}}" is kept, so the token
                    // replaced first is the innermost one. A "}}" with no "{{" before it leaves -1
                    // here, and Substring throws, which Compare turns into false.
                    iOpenParenPosition = iCount;
                }
                if (string.Compare(pTextToParse.Substring(iCount, 2), "}}") == 0)
                {
                    iClosedParenPosition = iCount;
                    sRaw = pTextToParse.Substring(iOpenParenPosition, (iClosedParenPosition - iOpenParenPosition + 2));
                    if (sRaw.Contains("ParentCase."))
                    {
                        sParsed = ParsePhrase(sRaw.Replace("ParentCase.", ""), pCase, ref bError, pParser);
                    }
                    else
                    {
                        sParsed = ParsePhrase(sRaw, pItem, ref bError, pParser);
                    }
                    // On a parse error the partial result is returned at once, and bError tells
                    // the caller to treat the clause as false.
                    if (bError)
                    {
                        return sParsed;
                    }
                    pTextToParse = pTextToParse.Remove(iOpenParenPosition, (iClosedParenPosition - iOpenParenPosition + 2));
                    // A value is inserted back where its token began, and appended instead when
                    // the token ended the text.
                    if (pTextToParse.Length - 1 >= iOpenParenPosition)
                    {
                        pTextToParse = pTextToParse.Insert(iOpenParenPosition, sParsed);
                    }
                    else
                    {
                        pTextToParse += sParsed;
                    }
                    return Parse(pTextToParse, pCase, pItem, ref bError, pParser);
                }
            }
            if (pTextToParse.Contains("ParentCase."))
            {
                return ParsePhrase(pTextToParse.Replace("ParentCase.", ""), pCase, ref bError, pParser);
            }
            else
            {
                return ParsePhrase(pTextToParse, pItem, ref bError, pParser);
            }
        }
        /// <summary>
        /// Reuses the shared parser by resetting its text and owner object before each run, so one
        /// evaluation leaves nothing behind for the next.
        /// </summary>
        private string ParsePhrase(string pPhraseToParse, object pObjectToParse, ref bool bError, FENRIZAParser pParser)
        {
            bError = false;
            pParser.Text = pPhraseToParse;
            pParser.OwnerObject = pObjectToParse;
            return pParser.Run(ref bError, true);
        }
        /// <summary>
        /// Supports &lt;, &lt;=, &gt;, &gt;=, = and &lt;&gt;, matched exactly with no trimming. Any
        /// other operator text, such as "=&gt;" or " = ", returns false.
        /// </summary>
        private bool CompareFields(decimal dec1, decimal dec2, string CompareType)
        {
            switch (CompareType)
            {
                case "<":
                    if (dec1 < dec2)
                    {
                        return true;
                    }
                    break;
                case "<=":
                    if (dec1 <= dec2)
                    {
                        return true;
                    }
                    break;
                case ">":
                    if (dec1 > dec2)
                    {
                        return true;
                    }
                    break;
                case ">=":
                    if (dec1 >= dec2)
                    {
                        return true;
                    }
                    break;
                case "=":
                    if (dec1 == dec2)
                    {
                        return true;
                    }
                    break;
                case "<>":
                    if (dec1 != dec2)
                    {
                        return true;
                    }
                    break;
                default:
                    return false;
            }
            return false;
        }
        /// <summary>
        /// Uses the same operator set and rules as the decimal overload, applied to parsed 32-bit
        /// integers.
        /// </summary>
        private bool CompareFields(int int1, int int2, string CompareType)
        {
            switch (CompareType)
            {
                case "<":
                    if (int1 < int2)
                    {
                        return true;
                    }
                    break;
                case "<=":
                    if (int1 <= int2)
                    {
                        return true;
                    }
                    break;
                case ">":
                    if (int1 > int2)
                    {
                        return true;
                    }
                    break;
                case ">=":
                    if (int1 >= int2)
                    {
                        return true;
                    }
                    break;
                case "=":
                    if (int1 == int2)
                    {
                        return true;
                    }
                    break;
                case "<>":
                    if (int1 != int2)
                    {
                        return true;
                    }
                    break;
                default:
                    return false;
            }
            return false;
        }
        /// <summary>
        /// Uses the same operator set as the decimal overload, comparing the full date and time
        /// values.
        /// </summary>
        private bool CompareFields(DateTime date1, DateTime date2, string CompareType)
        {
            switch (CompareType)
            {
                case "<":
                    if (date1 < date2)
                    {
                        return true;
                    }
                    break;
                case "<=":
                    if (date1 <= date2)
                    {
                        return true;
                    }
                    break;
                case ">":
                    if (date1 > date2)
                    {
                        return true;
                    }
                    break;
                case ">=":
                    if (date1 >= date2)
                    {
                        return true;
                    }
                    break;
                case "=":
                    if (date1 == date2)
                    {
                        return true;
                    }
                    break;
                case "<>":
                    if (date1 != date2)
                    {
                        return true;
                    }
                    break;
                default:
                    return false;
            }
            return false;
        }
        /// <summary>
        /// Only = and &lt;&gt; are meaningful for booleans. The ordering operators fall to the
        /// default case and return false.
        /// </summary>
        private bool CompareFields(bool bool1, bool bool2, string CompareType)
        {
            switch (CompareType)
            {
                case "=":
                    if (bool1 == bool2)
                    {
                        return true;
                    }
                    break;
                case "<>":
                    if (bool1 != bool2)
                    {
                        return true;
                    }
                    break;
                default:
                    return false;
            }
            return false;
        }
        /// <summary>
        /// Every comparison ignores case, so "OPEN" = "open" is true. Unknown operators return
        /// false, as in the other overloads.
        /// </summary>
        private bool CompareFields(string string1, string string2, string CompareType)
        {
            switch (CompareType)
            {
                case "<":
                    if (string.Compare(string1, string2, true) < 0)
                    {
                        return true;
                    }
                    break;
                case "<=":
                    if (string.Compare(string1, string2, true) <= 0)
                    {
                        return true;
                    }
                    break;
                case ">":
                    if (string.Compare(string1, string2, true) > 0)
                    {
                        return true;
                    }
                    break;
                case ">=":
                    if (string.Compare(string1, string2, true) >= 0)
                    {
                        return true;
                    }
                    break;
                case "=":
                    if (string.Compare(string1, string2, true) == 0)
                    {
                        return true;
                    }
                    break;
                case "<>":
                    if (string.Compare(string1, string2, true) != 0)
                    {
                        return true;
                    }
                    break;
                default:
                    return false;
            }
            return false;
        }
        #endregion

        /// <summary>
        /// Pairs one subscribed publisher with the unit of work it was subscribed with and its list
        /// of changed property names. The list is created empty here and is exposed both as the
        /// public field and as the PropertiesChanged property, which refer to the same list.
        /// </summary>
        class ObjectPublisher
        {
            public List<string> _propertiesChanged;
            public ObjectPublisher(Publisher pub, IUnitOfWork unitOfWork)
            {
                _propertiesChanged = new List<string>();
                Publisher = pub;
                UnitOfWork = unitOfWork;
            }
            public Publisher Publisher { get; set; }
            public IUnitOfWork UnitOfWork { get; set; }
            public List<string> PropertiesChanged { get { return _propertiesChanged; } }
        }
    }
}

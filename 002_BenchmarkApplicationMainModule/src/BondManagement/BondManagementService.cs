/*
 * Imports bonds received from the jail web service into court cases and reads stored case bonds
 * back out as bond entities. AddBond finds or creates the defendant and depositor parties and
 * records any new name or address for them. It then locates the court case from the bond's case
 * id, or from its booking number and charge reference number, creates one case bond per bond
 * charge, and files the first attached document to the case docket. GetBondsByBondNumber works the
 * other way, rebuilding bond entities from stored case bonds plus party, case and charge lookups.
 * Every step logs through the private log helper, which stamps service log entries with the jail
 * service user's party id; that id is resolved lazily and cached in instance fields.
 */
#nullable disable

using Benchmark.Application.Logging;
using Benchmark.Domain.MainModule.BondStatuses;
using Benchmark.Domain.MainModule.BondTypes;
using Benchmark.Domain.MainModule.CaseBonds;
using Benchmark.Domain.MainModule.CourtCases;
using Benchmark.Domain.MainModule.CourtDocketCodes;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Parties;
using Benchmark.Domain.MainModule.Services;
using Benchmark.Domain.MainModule.Settings;

using FENRIZA.Domain.Core;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;


namespace Benchmark.Application.MainModule.BondManagement
{
    /// <summary>
    /// Apart from the two lazily cached jail service user values, the class keeps no state between
    /// calls; all data comes from the injected repositories and services.
    /// </summary>
    public class BondManagementService : IBondManagementService
    {
        #region Fields and Properties

        private ILogService _logService;
        /// <summary>
        /// Zero means the party id has not been resolved yet; JailServiceUserPartyID fills it on
        /// the first lookup that finds a party with a positive id.
        /// </summary>
        private int _JailServiceUserPartyID = default(int);
        /// <summary>
        /// Empty means the login has not been read yet; when the setting is missing the field
        /// becomes null and the getter reads the setting again on the next access.
        /// </summary>
        private string _JailServiceUserLogin = string.Empty;

        private ICourtCaseRepository _courtCaseRepository;
        private ISettingsRepository _settingsRepository;
        private IServiceRepository _serviceRepository;
        private PartyManagement.IPartyManagementService _partyManagementService;
        private CourtCaseManagement.ICourtCaseManagementService _caseManagementService;
        private ICaseBondRepository _caseBondRepository;
        private IBondTypeRepository _bondTypeRepository;
        private LookupManagement.ILookupManagementService _lookupManagementService;
        private IPartyRepository _partyRepository;
        private IPartyAddressRepository _partyAddressRepository;
        private IPartyNameRepository _partyNameRepository;
        private IBondStatusRepository _bondStatusRepository;
        private ICourtDocketCodeRepository _courtDocketCodeRepository;
        private ServicesManagement.IServiceManagementService _serviceManagementService;


        /// <summary>
        /// Reads the login from the "Jail Web Service" / "UserLogin" service setting on first use
        /// and caches it, so later calls skip the repository unless the cached value is null or
        /// empty.
        /// </summary>
        public string JailServiceUserLogin
        {
            get
            {
                if (string.IsNullOrEmpty(_JailServiceUserLogin))
                {
                    cServiceSetting setting = _serviceRepository.GetServiceSetting("Jail Web Service", "UserLogin");
                    // A missing setting leaves the field null rather than throwing, which makes
                    // JailServiceUserPartyID skip its lookup and return 0.
                    _JailServiceUserLogin = setting?.SettingValue;
                    return _JailServiceUserLogin;
                }
                else
                {
                    return _JailServiceUserLogin;
                }
            }
        }

        /// <summary>
        /// Resolves the party id for the jail service login and caches it; log, and every new case
        /// bond, read this value for the user id fields.
        /// </summary>
        public int JailServiceUserPartyID
        {
            get
            {
                // The JailServiceUserLogin property call in this condition is what loads
                // _JailServiceUserLogin, so the field read on the next line depends on this
                // evaluation order.
                if (_JailServiceUserPartyID <= 0 && !string.IsNullOrEmpty(JailServiceUserLogin))
                {
                    var p = _partyManagementService.GetByUserLogin(_JailServiceUserLogin);
                    // When no party is found, or its id is not positive, the field stays 0 and the
                    // lookup repeats on the next access; callers then record user id 0.
                    if (p != null && p.PartyID > 0)
                    {
                        _JailServiceUserPartyID = p.PartyID;
                    }
                }
                return _JailServiceUserPartyID;
            }
        }

        #endregion Fields and Properties

        #region Constructor

        /// <summary>
        /// Every dependency is required: a null argument throws ArgumentNullException naming the
        /// parameter, so the rest of the class never checks these fields for null.
        /// </summary>
        public BondManagementService(
            ILogService logService,
            ICourtCaseRepository courtCaseRepository,
            ISettingsRepository settingsRepository,
            IServiceRepository serviceRepository,
            PartyManagement.IPartyManagementService partyManagementService,
            CourtCaseManagement.ICourtCaseManagementService caseManagementService,
            ICaseBondRepository caseBondRepository,
            IBondTypeRepository bondTypeRepository,
            LookupManagement.ILookupManagementService lookupManagementService,
            IPartyRepository partyRepository,
            IPartyAddressRepository partyAddressRepository,
            IPartyNameRepository partyNameRepository,
            IBondStatusRepository bondStatusRepository,
            ICourtDocketCodeRepository courtDocketCodeRepository,
            ServicesManagement.IServiceManagementService serviceManagementService
        )
        {
            _logService = logService ?? throw new ArgumentNullException(nameof(logService));
            _courtCaseRepository = courtCaseRepository ?? throw new ArgumentNullException(nameof(courtCaseRepository));
            _settingsRepository = settingsRepository ?? throw new ArgumentNullException(nameof(settingsRepository));
            _serviceRepository = serviceRepository ?? throw new ArgumentNullException(nameof(serviceRepository));
            _partyManagementService = partyManagementService ?? throw new ArgumentNullException(nameof(partyManagementService));
            _caseManagementService = caseManagementService ?? throw new ArgumentNullException(nameof(caseManagementService));
            _caseBondRepository = caseBondRepository ?? throw new ArgumentNullException(nameof(caseBondRepository));
            _bondTypeRepository = bondTypeRepository ?? throw new ArgumentNullException(nameof(bondTypeRepository));
            _lookupManagementService = lookupManagementService ?? throw new ArgumentNullException(nameof(lookupManagementService));
            _partyRepository = partyRepository ?? throw new ArgumentNullException(nameof(partyRepository));
            _partyAddressRepository = partyAddressRepository ?? throw new ArgumentNullException(nameof(partyAddressRepository));
            _partyNameRepository = partyNameRepository ?? throw new ArgumentNullException(nameof(partyNameRepository));
            _bondStatusRepository = bondStatusRepository ?? throw new ArgumentNullException(nameof(bondStatusRepository));
            _courtDocketCodeRepository = courtDocketCodeRepository ?? throw new ArgumentNullException(nameof(courtDocketCodeRepository));
            _serviceManagementService = serviceManagementService ?? throw new ArgumentNullException(nameof(serviceManagementService));
        }

        #endregion Constructor

        #region Helper methods

        /// <summary>
        /// Shorthand for an INFO entry with no exception; nearly all progress messages in this
        /// class go through here with an action name and a parameter string.
        /// </summary>
        private void log(string message, string svcAction = null, string actionParameters = null)
        {
            log(EntryType.INFO, message, null, svcAction, actionParameters);
        }

        /// <summary>
        /// Writes to the application logger at the matching level first, unconditionally; then,
        /// depending on the "LoggingType" service setting, also writes a service log entry through
        /// _serviceManagementService.
        /// </summary>
        private void log(EntryType t, string message, Exception ex = null, string svcAction = null, string actionParameters = null)
        {
            // Unknown entry types fall through to Info, so the logger always receives the message
            // whatever t is.
            switch (t)
            {
                case EntryType.DEBUG:
                    _logService.Logger().Debug(message);
                    break;

                case EntryType.ERROR:
                    if (ex != null)
                    {
                        _logService.Logger().Error(message, ex);
                    }
                    else
                    {
                        _logService.Logger().Error(message);
                    }
                    break;

                case EntryType.FATAL:
                    if (ex != null)
                    {
                        _logService.Logger().Fatal(message, ex);
                    }
                    else
                    {
                        _logService.Logger().Fatal(message);
                    }
                    break;

                case EntryType.INFO:
                    _logService.Logger().Info(message);
                    break;

                case EntryType.WARNING:
                    _logService.Logger().Warn(message);
                    break;

                default:
                    _logService.Logger().Info(message);
                    break;
            }

            //check if logging should happen
            var log = false;
            // The setting is read on every log call, so a change to it takes effect without
            // recreating the service.
            var svcLogging = _serviceRepository.GetServiceSetting("Jail Web Service", "LoggingType");
            var logType = svcLogging?.SettingValue;
            // An empty or missing setting, or "all" in any letter case, turns service logging on
            // for every entry type, DEBUG and WARNING included.
            if (string.IsNullOrEmpty(logType) || (!string.IsNullOrEmpty(logType) && string.Compare(logType, "all", true) == 0))
            {
                log = true;
            }
            // With the setting "error", only ERROR entries reach the service log; for example, a
            // FATAL entry is skipped. Any other setting value turns service logging off while the
            // logger still receives everything.
            if (!log && t == EntryType.ERROR && string.Compare(logType, "error", true) == 0)
            {
                log = true;
            }

            // Building the service log entry reads JailServiceUserPartyID, so the first logged
            // entry can trigger the setting and party lookups described above.
            if (log)
            {
                //log to service log in CIS
                var svcLog = cServiceLog.NewJailServiceLog(string.Empty, JailServiceUserPartyID, string.Empty);
                // Appends a suffix to whatever service name NewJailServiceLog set, rather than
                // replacing it.
                svcLog.ServiceName = svcLog.ServiceName + " - Court Case Management Service";
                svcLog.Info = message;
                if (!string.IsNullOrEmpty(actionParameters))
                {
                    svcLog.ActionParameters = actionParameters;
                }
                if (!string.IsNullOrEmpty(svcAction))
                {
                    svcLog.ServiceAction = svcAction;
                }
                // Exception text is stored only for ERROR entries; a FATAL entry with an exception
                // goes to the logger with the exception but to the service log without it.
                if (t == EntryType.ERROR && ex != null)
                {
                    svcLog.ErrorInfo = ex.ToString();
                }
                _serviceManagementService.AddLogEntry(svcLog);
            }
        }

        #endregion Helper methods

        #region BondManagementService methods

        /// <summary>
        /// Resolves the court case for a bond. The bond's CaseID wins when positive; otherwise the
        /// booking number and a charge reference number are looked up. Returns null when neither
        /// route yields a positive case id or the case lookup finds nothing. Throws only when bond
        /// is null.
        /// </summary>
        public cCase GetCaseForBond(SydeRen.BondEntity bond, SydeRen.ChargeDTO bondCharge)
        {
            cCase courtCase = null;

            if (bond == null)
            {
                throw new ArgumentNullException(nameof(bond));
            }

            int courtCaseId = bond.CaseID;
            string chargeReferenceNumber = null;

            if (bondCharge != null)
            {
                chargeReferenceNumber = bondCharge.RefNumber;
            }
            else
            {
                // Without an explicit charge, the first charge's RefNumber is used; a null or
                // empty Charges list leaves it null, and the lookup still runs with a null
                // reference number.
                chargeReferenceNumber = bond.Charges?.FirstOrDefault()?.RefNumber;
            }

            // The booking-number fallback runs only when the bond carries no positive case id and
            // has a non-blank booking number; otherwise courtCaseId stays as given.
            if (courtCaseId <= 0 && !string.IsNullOrWhiteSpace(bond.BookingNumber))
            {
                courtCaseId = _caseManagementService.GetCaseIDForBookingNumberAndChargeRefNumber(bond.BookingNumber, chargeReferenceNumber);
            }
            
            if (courtCaseId > 0)
            {
                courtCase = _caseManagementService.GetCaseByCaseID(courtCaseId);
            }

            return courtCase;
        }

        /// <summary>
        /// Returns null when the "DefaultBondStatus" service setting is missing or blank, or when
        /// no bond status matches its value; ProcessBondCharges then leaves BondStatus unset.
        /// </summary>
        private cBondStatus GetDefaultBondStatus()
        {
            cBondStatus bondStatus = null;

            var bondStatusSetting = _serviceRepository.GetServiceSetting("Jail Web Service", "DefaultBondStatus");
            if (bondStatusSetting != null && !string.IsNullOrWhiteSpace(bondStatusSetting.SettingValue))
            {
                bondStatus = _bondStatusRepository.ItemByBondStatus(bondStatusSetting.SettingValue);
            }

            return bondStatus;
        }

        /// <summary>
        /// Imports one bond. Returns false, after logging the exception, when any step throws;
        /// returns true otherwise, including when the bond has no charges or no matching case and
        /// so no case bond is written. Party names and addresses commit before the case lookup, so
        /// they are saved even when no case is found.
        /// </summary>
        public bool AddBond(SydeRen.BondEntity bond)
        {
            if (bond == null)
            {
                throw new ArgumentNullException(nameof(bond));
            }

            var result = false;

            try
            {
                log("", "AddBond", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}");

                // The defendant must be resolved first because GetDepositorPartyForBond reuses it
                // when the bond names no depositor.
                var defendantParty = GetDefendantPartyForBond(bond);
                var depositorParty = GetDepositorPartyForBond(bond, defendantParty);

                // Both helpers check for an existing record before inserting and commit their own
                // unit of work immediately.
                CheckToAddPartyAddress(defendantParty, bond.Address, bond.City, bond.State, bond.ZIP);
                CheckToAddPartyName(defendantParty, bond.LastName, bond.FirstName, bond.MiddleName, bond.Suffix);

                // When the depositor is the defendant party, the depositor fields are skipped so
                // the same party is not checked twice with different (possibly empty) values.
                if (defendantParty.PartyID != depositorParty.PartyID)
                {
                    CheckToAddPartyAddress(depositorParty, bond.DepositorAddress, bond.DepositorCity, bond.DepositorState, bond.DepositorZip);
                    CheckToAddPartyName(depositorParty, bond.DepositorLastName, bond.DepositorFirstName, bond.DepositorMiddleName, bond.DepositorSuffix);
                }

                // Either lookup may return null; ProcessBondCharges then stores a null BondTypeID
                // and no status, and SaveBondImagesToDocket skips the bond-type docket code
                // fallback.
                var bondType = GetBondTypeForCode(bond.BondType);
                var defaultBondStatus = GetDefaultBondStatus();

                // The case is found from the first charge only; every charge in the list is then
                // filed against that one case.
                if (bond.Charges?.Count > 0)
                {
                    var courtCase = GetCaseForBond(bond, bond.Charges[0]);
                    if (courtCase != null)
                    {
                        ProcessBondCharges(bond, courtCase, bondType, defaultBondStatus, defendantParty, depositorParty);

                        // Runs after the case bonds are created and uses the same case id; only
                        // the first document is filed.
                        SaveBondImagesToDocket(bond, bondType, courtCase.CaseID);
                    }
                }

                result = true;
            }
            catch (Exception ex)
            {
                // Exceptions from any step, including the ArgumentNullException thrown by party
                // helpers, end here; work committed by earlier steps is not undone by this method.
                log(EntryType.ERROR, "", ex, "AddBond");
                result = false;
            }

            return result;
        }

        /// <summary>
        /// Uses the repository's id lookup as an existence test: any positive case bond id for the
        /// four-part key counts as a duplicate.
        /// </summary>
        private bool BondExistsForCaseCharge(int caseId, int caseChargeId, string bookingNumber, string bondNumber)
        {
            return _caseBondRepository.GetCaseBondIdByCaseIdCaseChargeIdBookingNumberBondNumber(caseId, caseChargeId, bookingNumber, bondNumber) > 0;
        }

        /// <summary>
        /// Creates and commits one case bond per bond charge, matching each charge to a case charge
        /// and skipping any that already has a bond with the same booking and bond number.
        /// </summary>
        private void ProcessBondCharges(SydeRen.BondEntity bond, cCase courtCase, cBondType bondType, cBondStatus defaultBondStatus, cParty defendantParty, cParty depositorParty)
        {
            log("", "Process Bond Charges", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}");

            // Built once for the whole loop; see GetFormattedNameFromFields for the "LAST SUFFIX,
            // FIRST MIDDLE" shape.
            var defendantName = GetFormattedNameFromFields(bond.LastName, bond.Suffix, bond.FirstName, bond.MiddleName);

            string depositorName = "";
            // Reuses the defendant's formatted name when both roles are one party, matching how
            // AddBond skips the depositor name and address checks in that case.
            if (defendantParty.PartyID == depositorParty.PartyID)
            {
                depositorName = defendantName;
            }
            else
            {
                depositorName = GetFormattedNameFromFields(bond.DepositorLastName, bond.DepositorSuffix, bond.DepositorFirstName, bond.DepositorMiddleName);
            }

            foreach (var charge in bond.Charges)
            {
                int caseChargeId = 0;

                cCaseCharge courtCaseCharge = null;
                // Matches by reference number, ignoring case under the current culture; a blank
                // RefNumber skips straight to the fallback below.
                if (!string.IsNullOrWhiteSpace(charge.RefNumber))
                {
                    log("", "Checking for charge by RefNumber...", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}, RefNumber: {charge.RefNumber}");
                    courtCaseCharge = GetChargeFromCaseByChargeRefNumber(courtCase, charge.RefNumber);
                }

                // Falls back to the case's first charge, so several unmatched bond charges all map
                // to the same case charge; after the first one is committed, the rest are caught
                // by the duplicate check and skipped.
                if (courtCaseCharge == null)
                {
                    courtCaseCharge = courtCase.CaseCharges.FirstOrDefault();
                }

                // A case with no charges leaves caseChargeId at 0, and the bond is still created
                // and checked for duplicates with charge id 0.
                if (courtCaseCharge != null)
                {
                    caseChargeId = courtCaseCharge.CaseChargeID;
                }

                // check for dupicate bond
                if (BondExistsForCaseCharge(courtCase.CaseID, caseChargeId, bond.BookingNumber, bond.BondNumber))
                {
                    // Re-sending the same bond is therefore idempotent per charge: existing case
                    // bonds are left as they are, not updated.
                    log("", "Existing case bond found. Case bond creation aborted.", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}, RefNumber: {charge.RefNumber}");
                    continue;
                }

                //Save new case bond
                log("", "Creating new case bond...", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}, RefNumber: {charge.RefNumber}");

                // All amount-tracking fields start at zero and only BondAmount takes the charge's
                // amount; creator and modifier are the jail service user, and both timestamps use
                // local time.
                var caseBondRecord = new cCaseBond()
                {
                    CreateByUserID = JailServiceUserPartyID,
                    ModifyByUserID = JailServiceUserPartyID,
                    CreateDate = DateTime.Now,
                    ModifyDate = DateTime.Now,
                    CaseID = courtCase.CaseID,
                    CaseChargeID = caseChargeId,
                    BondNumber = bond.BondNumber,
                    BondTypeID = bondType?.BondTypeID,
                    DateIssued = bond.ReleaseDate,
                    BondAmount = charge.BondAmount,
                    Comment = charge.OffenseDescription,
                    BookingNumber = bond.BookingNumber,
                    BondAmountAvailable = decimal.Zero,
                    BondAmountPaid = decimal.Zero,
                    BondAmountReleased = decimal.Zero,
                    BondAmountMotioned = decimal.Zero,
                    BondAmountRealized = decimal.Zero,
                    CaseProcessActionID = 0
                };

                // A null default status leaves BondStatus at whatever cCaseBond initialises it to.
                if (defaultBondStatus != null)
                {
                    caseBondRecord.BondStatus = defaultBondStatus.BondStatus;
                }

                caseBondRecord.DefendantPartyID = defendantParty.PartyID;
                caseBondRecord.DefendantName = defendantName;
                caseBondRecord.DefendantAddress1 = bond.Address;
                caseBondRecord.DefendantCity = bond.City;
                caseBondRecord.DefendantState = bond.State;
                caseBondRecord.DefendantZip = bond.ZIP;

                caseBondRecord.DepositorPartyID = depositorParty.PartyID;
                caseBondRecord.DepositorName = depositorName;
                // When defendant and depositor are one party, the depositor copy uses the
                // defendant's address fields, because the bond's depositor fields are expected to
                // be empty in that case.
                if (caseBondRecord.DefendantPartyID == caseBondRecord.DepositorPartyID)
                {
                    caseBondRecord.DepositorAddress1 = bond.Address;
                    caseBondRecord.DepositorCity = bond.City;
                    caseBondRecord.DepositorState = bond.State;
                    caseBondRecord.DepositorZip = bond.ZIP;
                }
                else
                {
                    caseBondRecord.DepositorAddress1 = bond.DepositorAddress;
                    caseBondRecord.DepositorCity = bond.DepositorCity;
                    caseBondRecord.DepositorState = bond.DepositorState;
                    caseBondRecord.DepositorZip = bond.DepositorZip;
                }

                // A ReleaseDate of DateTime.MinValue, the default for an unset date, is replaced
                // with the current local time.
                if (caseBondRecord.DateIssued == DateTime.MinValue)
                {
                    caseBondRecord.DateIssued = DateTime.Now;
                }

                // The record is added to the case's collection and to the repository, then
                // committed per charge, so each charge's bond is saved before the next duplicate
                // check runs.
                courtCase.CaseBonds.Add(caseBondRecord);
                _caseBondRepository.Add(caseBondRecord);
                _caseBondRepository.UnitOfWork.CommitAndRefreshChanges();
            }
        }

        /// <summary>
        /// Files the bond's first document to the case docket under a docket code chosen in this
        /// order: the document's own code if it matches a docket code record, then the bond type's
        /// post docket code record, then the "DefaultBondDocketCode" setting.
        /// </summary>
        private void SaveBondImagesToDocket(SydeRen.BondEntity bond, cBondType bondType, int caseId)
        {
            var defaultBondDocketCode = _serviceRepository.GetServiceSetting("Jail Web Service", "DefaultBondDocketCode");

            // With no documents, nothing happens and the setting read above goes unused.
            if (bond.Documents?.Count > 0)
            {
                log("", "Saving bond images to case...", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}, CaseID: {caseId}");

                cDocketCode courtDocketCode = null;

                // Only Documents[0] is used; any further documents are ignored.
                var docketCode = bond.Documents[0].DocketCode;
                var extension = bond.Documents[0].Extension;
                var imageData = bond.Documents[0].Photo;

                // A document without image data is skipped entirely, whatever its docket code.
                if (imageData != null)
                {
                    if (!string.IsNullOrWhiteSpace(docketCode))
                    {
                        courtDocketCode = _courtDocketCodeRepository.GetCourtDocketCodeByCode(docketCode);
                    }

                    // The default setting is consulted only when the bond type has a positive
                    // PostDocketCodeID whose record is not found; with no bond type or no post
                    // docket code id, docketCode keeps the document's own text.
                    if (courtDocketCode == null)
                    {
                        if (bondType != null && bondType.PostDocketCodeID > 0)
                        {
                            courtDocketCode = _courtDocketCodeRepository.ItemById(bondType.PostDocketCodeID ?? 0);
                            if (courtDocketCode == null)
                            {
                                if (!string.IsNullOrWhiteSpace(defaultBondDocketCode?.SettingValue))
                                {
                                    docketCode = defaultBondDocketCode.SettingValue;
                                }
                            }
                            else
                            {
                                // Uses the code text from the resolved record, so the docket entry
                                // carries the stored code rather than the incoming spelling.
                                docketCode = courtDocketCode.DocketCode;
                            }
                        }
                    }
                    else
                    {
                        docketCode = courtDocketCode.DocketCode;
                    }

                    // A blank final code means no docket entry is added, and nothing is logged for
                    // that case.
                    if (!string.IsNullOrWhiteSpace(docketCode))
                    {
                        _caseManagementService.AddCaseDocket(caseId, docketCode, imageData, extension);
                    }
                }
            }
        }

        /// <summary>
        /// Adds a name record to the party unless an identical one already exists; throws
        /// ArgumentNullException for a null party.
        /// </summary>
        private void CheckToAddPartyName(cParty party, string lastOrBusinessName, string firstName, string middleName, string suffix)
        {
            if (party == null)
            {
                throw new ArgumentNullException(nameof(party));
            }

            // First, middle and suffix are normalised from null to empty so the existence check
            // and ToUpper below see strings; the last or business name is passed through
            // unchanged.
            firstName = firstName ?? string.Empty;
            middleName = middleName ?? string.Empty;
            suffix = suffix ?? string.Empty;

            log("", "Checking to save new party name...", $"PartyID: {party.PartyID}, LastName: {lastOrBusinessName}, FirstName: {firstName}, MiddleName: {middleName}, Suffix:{suffix}");

            // The existence check receives the values as given, while the new record stores them
            // upper-cased; for example, "Doe"/"John" is checked as typed but saved as
            // "DOE"/"JOHN".
            if (_partyNameRepository.PartyNameExists(party.PartyID, lastOrBusinessName, firstName, middleName, suffix))
            {
                log("", "Party name already exists.", $"PartyID: {party.PartyID}, LastName: {lastOrBusinessName}, FirstName: {firstName}, MiddleName: {middleName}, Suffix:{suffix}");
                return;
            }

            log("", "Creating party name record...", $"PartyID: {party.PartyID}, LastName: {lastOrBusinessName}, FirstName: {firstName}, MiddleName: {middleName}, Suffix:{suffix}");

            var addrRecord = new cPartyName()
            {
                LastOrBusinessName = lastOrBusinessName.ToUpper(),
                FirstName = firstName.ToUpper(),
                MiddleName = middleName.ToUpper(),
                SuffixName = suffix.ToUpper()
            };
            // The record is added to the party's Names collection and to the repository, then
            // committed at once.
            party.Names.Add(addrRecord);
            _partyNameRepository.Add(addrRecord);
            _partyNameRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        /// <summary>
        /// Adds an active address record to the party unless one with the same address, city, state
        /// and zip (and empty second line) already exists; throws ArgumentNullException for a null
        /// party.
        /// </summary>
        private void CheckToAddPartyAddress(cParty party, string address1, string city, string state, string zip)
        {
            if (party == null)
            {
                throw new ArgumentNullException(nameof(party));
            }

            log("", "Checking to save new party address...", $"PartyID: {party.PartyID}, Address: {address1}, City: {city}, State: {state}, Zip:{zip}");

            // The empty second argument matches the Address2 value written below, so a record
            // created here is found again by the same check on the next import.
            if (_partyAddressRepository.PartyAddressExists(party.PartyID, address1, "", city, state, zip))
            {
                log("", "Party address already exists.", $"PartyID: {party.PartyID}, Address: {address1}, City: {city}, State: {state}, Zip:{zip}");
                return;
            }

            log("", "Creating party address record...", $"PartyID: {party.PartyID}, Address: {address1}, City: {city}, State: {state}, Zip:{zip}");

            // Values are stored as given, without the upper-casing used for names, and AddressType
            // is left empty.
            var addrRecord = new cPartyAddress()
            {
                Address1 = address1,
                Address2 = "",
                City = city,
                State = state,
                Zip = zip,
                AddressType = "",
                Active = true
            };
            party.Addresses.Add(addrRecord);
            _partyAddressRepository.Add(addrRecord);
            _partyAddressRepository.UnitOfWork.CommitAndRefreshChanges();
        }

        /// <summary>
        /// Returns whatever the repository returns for the code, including null when no bond type
        /// matches; no validation of the code happens here.
        /// </summary>
        private cBondType GetBondTypeForCode(string bondTypeCode)
        {
            return _bondTypeRepository.ItemByBondTypeCode(bondTypeCode);
        }

        /// <summary>
        /// Formats a name as "LAST SUFFIX, FIRST MIDDLE", dropping a blank suffix or middle name:
        /// ("DOE","JR","JOHN","A") gives "DOE JR, JOHN A", and ("DOE",null,"JOHN",null) gives "DOE,
        /// JOHN". The comma is always written, even when the first name is empty.
        /// </summary>
        private string GetFormattedNameFromFields(string lastName, string suffix, string firstName, string middleName)
        {
            var defendantName = new StringBuilder(lastName);
            if (!string.IsNullOrWhiteSpace(suffix))
            {
                defendantName.Append(" " + suffix);
            }
            defendantName.Append(", " + firstName);
            if (!string.IsNullOrWhiteSpace(middleName))
            {
                defendantName.Append(" " + middleName);
            }
            return defendantName.ToString();
        }

        /// <summary>
        /// Returns the first case charge whose RefNumber equals refNumber, ignoring case under the
        /// current culture, or null when the case is null or nothing matches.
        /// </summary>
        private cCaseCharge GetChargeFromCaseByChargeRefNumber(cCase courtCase, string refNumber)
        {
            cCaseCharge courtCaseCharge = null;

            if (courtCase != null)
            {
                courtCaseCharge = courtCase.CaseCharges.FirstOrDefault(x => string.Equals(x.RefNumber, refNumber, StringComparison.CurrentCultureIgnoreCase));
            }

            return courtCaseCharge;
        }

        /// <summary>
        /// Looks up the defendant by name plus offender id, SSN, driver's licence, race, DOB, sex
        /// and middle name, and creates a party from the bond's defendant fields when no match
        /// comes back.
        /// </summary>
        private cParty GetDefendantPartyForBond(SydeRen.BondEntity bond)
        {
            log("", "Retrieving defendant party...", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}");

            var defendantParty = _partyManagementService.FindPartyMatch(
                bond.LastName, bond.FirstName, string.Empty, string.Empty, string.Empty,
                string.Empty, bond.OffenderID, bond.DefendantSSN, bond.DefendantDLNumber, bond.Race,
                bond.DOB, bond.Sex, bond.MiddleName);

            // The newly created party's fields come straight from the bond, so the following
            // CheckToAddPartyAddress and CheckToAddPartyName calls in AddBond may find the address
            // and name already present.
            if (defendantParty == null)
            {
                log("", "Defendant party not found. Creating party record...", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}");

                defendantParty = _partyManagementService.CreateParty(
                    bond.LastName, bond.FirstName, bond.MiddleName, bond.Suffix,
                    bond.Address, string.Empty, bond.City, bond.State, bond.ZIP, bond.Phone, string.Empty,
                    bond.DefendantSSN, bond.DefendantDLNumber, bond.Height, bond.Weight, bond.Sex, bond.Race, bond.Hair, bond.Eyes,
                    bond.DOB.ToString(), string.Empty, string.Empty, string.Empty, bond.OffenderID);
            }

            return defendantParty;
        }

        /// <summary>
        /// Resolves the depositor. A blank depositor last name means no depositor was sent, and the
        /// defendant party object itself is returned, which AddBond and ProcessBondCharges detect
        /// by comparing PartyIDs.
        /// </summary>
        private cParty GetDepositorPartyForBond(SydeRen.BondEntity bond, cParty defendantParty)
        {
            cParty depositorParty = null;

            if (!string.IsNullOrWhiteSpace(bond.DepositorLastName))
            {
                log("", "Retrieving depositor party...", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}");

                // With a first name, the match uses first, last and middle names plus SSN, licence
                // and DOB.
                if (!string.IsNullOrWhiteSpace(bond.DepositorFirstName))
                {
                    depositorParty = _partyManagementService.FindPartyMatch(
                        bond.DepositorLastName, bond.DepositorFirstName, string.Empty, string.Empty, string.Empty,
                        string.Empty, string.Empty, bond.DepositorSSN, bond.DepositorDLNumber, string.Empty,
                        bond.DepositorDOB, string.Empty, bond.DepositorMiddleName);
                }
                else
                {
                    // Without a first name, the last name is passed in the third argument slot,
                    // with first and middle names blank.
                    depositorParty = _partyManagementService.FindPartyMatch(
                        string.Empty, string.Empty, bond.DepositorLastName, string.Empty, string.Empty,
                        string.Empty, string.Empty, bond.DepositorSSN, bond.DepositorDLNumber, string.Empty,
                        bond.DepositorDOB, string.Empty, string.Empty);
                }

                if (depositorParty == null)
                {
                    log("", "Depositor party not found. Creating party record...", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}");

                    // Created only when neither match call finds a party; fields the bond does not
                    // carry for depositors are passed as empty strings.
                    depositorParty = _partyManagementService.CreateParty(
                            bond.DepositorLastName, bond.DepositorFirstName, bond.DepositorMiddleName,
                            bond.DepositorSuffix, bond.DepositorAddress, string.Empty, bond.DepositorCity,
                            bond.DepositorState, bond.DepositorZip, string.Empty, string.Empty, bond.DepositorSSN,
                            bond.DepositorDLNumber, string.Empty, string.Empty, string.Empty, string.Empty, string.Empty,
                            string.Empty, bond.DepositorDOB.ToString());
                }
            }
            else
            {
                log("", "No depositor included. Referencing defendant and deposior as the same party.", $"BondNumber: {bond.BondNumber}, BookingNumber: {bond.BookingNumber}");

                depositorParty = defendantParty;
            }

            return depositorParty;
        }

        /// <summary>
        /// Rebuilds a bond entity from a stored case bond: the bond fields are copied directly, and
        /// the bond type, case, charge, defendant and depositor are filled by separate lookups. A
        /// null BondAmount becomes zero.
        /// </summary>
        private SydeRen.BondEntity GetBondEntityFromCaseBond(cCaseBond caseBond)
        {
            if (caseBond == null)
            {
                throw new ArgumentNullException(nameof(caseBond));
            }

            var bondEntity = new SydeRen.BondEntity
            {
                BondNumber = caseBond.BondNumber,
                TotalBond = caseBond.BondAmount ?? decimal.Zero,
                BondStatus = caseBond.BondStatus
            };

            // A null BondTypeID is passed as 0, which leaves BondType unset.
            SetBondEntityBondTypeByBondTypeId(bondEntity, caseBond.BondTypeID ?? 0);
            SetBondEntityCaseDetails(bondEntity, caseBond);
            SetBondEntityDefendantFields(bondEntity, caseBond);
            SetBondEntityDepositorFields(bondEntity, caseBond);

            return bondEntity;
        }

        /// <summary>
        /// Sets BondType to the code of the matching record; a missing record leaves it null, and a
        /// non-positive id leaves the entity unchanged.
        /// </summary>
        private void SetBondEntityBondTypeByBondTypeId(SydeRen.BondEntity bondEntity, int bondTypeId)
        {
            if (bondTypeId > 0)
            {
                bondEntity.BondType = _bondTypeRepository.ItemById(bondTypeId)?.BondTypeCode;
            }
        }

        /// <summary>
        /// Copies the case id and number and adds at most one charge, the case bond's own charge;
        /// nothing is set when the case id is missing or non-positive, or when the case is not
        /// found.
        /// </summary>
        private void SetBondEntityCaseDetails(SydeRen.BondEntity bondEntity, cCaseBond caseBond)
        {
            if (caseBond.CaseID.GetValueOrDefault() > 0)
            {
                var courtCase = _caseManagementService.GetCaseByCaseID(caseBond.CaseID.Value);
                if (courtCase != null)
                {
                    bondEntity.CaseID = courtCase.CaseID;
                    bondEntity.CaseNumber = courtCase.CaseNumber;

                    // A missing or zero CaseChargeID, or a failed charge lookup, leaves Charges
                    // without an entry for this bond.
                    if (caseBond.CaseChargeID.GetValueOrDefault() > 0)
                    {
                        var courtCaseCharge = _caseManagementService.CaseChargeDetails(caseBond.CaseChargeID.Value);
                        if (courtCaseCharge != null)
                        {
                            bondEntity.Charges.Add(GetChargeDTOForCaseCharge(courtCaseCharge, courtCase));
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Fills defendant identity and description from the party record and the name from its
        /// first name record. The address always comes from the case bond's own snapshot, even when
        /// the party lookup returns null, as long as the party id is positive.
        /// </summary>
        private void SetBondEntityDefendantFields(SydeRen.BondEntity bondEntity, cCaseBond caseBond)
        {
            if (caseBond.DefendantPartyID.GetValueOrDefault() > 0)
            {
                var defendant = _partyManagementService.GetByID(caseBond.DefendantPartyID);
                if (defendant != null)
                {
                    // DOB is copied only when the party has one; otherwise the entity keeps its
                    // default.
                    if (defendant.DOB != null)
                    {
                        bondEntity.DOB = defendant.DOB.Value;
                    }
                    bondEntity.DefendantDLNumber = defendant.DriversLicenseNumber;
                    bondEntity.DefendantSSN = defendant.SSN;
                    bondEntity.OffenderID = defendant.InmateID;
                    bondEntity.Eyes = defendant.EyeColor;
                    bondEntity.Hair = defendant.HairColor;
                    bondEntity.Height = defendant.Height;
                    bondEntity.Race = defendant.Race;
                    bondEntity.Sex = defendant.Gender;
                    bondEntity.Weight = defendant.Weight;
                    bondEntity.Phone = defendant.PrimaryPhone?.PhoneNumber;

                    // Only the first name record is used; a party with several names reports
                    // whichever the collection yields first.
                    var name = defendant.Names.FirstOrDefault();
                    if (name != null)
                    {
                        bondEntity.FirstName = name.FirstName;
                        bondEntity.MiddleName = name.MiddleName;
                        bondEntity.LastName = name.LastOrBusinessName;
                        bondEntity.Suffix = name.SuffixName;
                    }
                }
                // Joining with a space and then trimming handles a missing line: "12 MAIN" with a
                // null second line becomes "12 MAIN", and two null lines become an empty string.
                bondEntity.Address = caseBond.DefendantAddress1 + " " + caseBond.DefendantAddress2;
                bondEntity.Address = bondEntity.Address.Trim();
                bondEntity.City = caseBond.DefendantCity;
                bondEntity.State = caseBond.DefendantState;
                bondEntity.ZIP = caseBond.DefendantZip;
            }
        }

        /// <summary>
        /// Same pattern as SetBondEntityDefendantFields for the depositor, but fewer party fields
        /// are copied: DOB, licence, SSN and the first name record.
        /// </summary>
        private void SetBondEntityDepositorFields(SydeRen.BondEntity bondEntity, cCaseBond caseBond)
        {
            if (caseBond.DepositorPartyID.GetValueOrDefault() > 0)
            {
                var depositor = _partyManagementService.GetByID(caseBond.DepositorPartyID);
                if (depositor != null)
                {
                    if (depositor.DOB != null)
                    {
                        bondEntity.DepositorDOB = depositor.DOB.Value;
                    }
                    bondEntity.DepositorDLNumber = depositor.DriversLicenseNumber;
                    bondEntity.DepositorSSN = depositor.SSN;

                    var name = depositor.Names.FirstOrDefault();
                    if (name != null)
                    {
                        bondEntity.DepositorFirstName = name.FirstName;
                        bondEntity.DepositorMiddleName = name.MiddleName;
                        bondEntity.DepositorLastName = name.LastOrBusinessName;
                        bondEntity.DepositorSuffix = name.SuffixName;
                    }
                }
                
                // Same join-and-trim as the defendant address, so a missing second line leaves no
                // trailing space.
                bondEntity.DepositorAddress = caseBond.DepositorAddress1 + " " + caseBond.DepositorAddress2;
                bondEntity.DepositorAddress = bondEntity.DepositorAddress.Trim();
                bondEntity.DepositorCity = caseBond.DepositorCity;
                bondEntity.DepositorState = caseBond.DepositorState;
                bondEntity.DepositorZip = caseBond.DepositorZip;
            }
        }

        /// <summary>
        /// Builds the charge DTO returned with a bond; both arguments are required and a null one
        /// throws ArgumentNullException.
        /// </summary>
        private SydeRen.ChargeDTO GetChargeDTOForCaseCharge(cCaseCharge caseCharge, cCase courtCase)
        {
            if (caseCharge == null)
            {
                throw new ArgumentNullException(nameof(caseCharge));
            }

            if (courtCase == null)
            {
                throw new ArgumentNullException(nameof(courtCase));
            }

            // A positive amended amount overrides the set amount: amended 500 with set 250 gives
            // 500; amended null or 0 with set 250 gives 250; both missing gives 0.
            decimal bondAmount = caseCharge.AmendedBondAmount.GetValueOrDefault() > decimal.Zero ? caseCharge.AmendedBondAmount.Value : caseCharge.SetBondAmount.GetValueOrDefault();

            return new SydeRen.ChargeDTO()
            {
                CaseChargeID = caseCharge.CaseChargeID,
                CaseID = caseCharge.CaseID.Value,
                CaseNumber = courtCase.CaseNumber,
                ChargeCode = caseCharge.CurrentPhaseStatute.ChargeCode,
                ChargeCount = caseCharge.ChargeCount,
                ChargeImportID = 0,
                OffenseDescription = caseCharge.CurrentPhaseStatute.StatuteShortDescription,
                RefNumber = caseCharge.RefNumber,
                BondAmount = bondAmount,
                OBTS = caseCharge.OBTSNumber,
                AgencyCaseNumber = caseCharge.ArrestingCaseNumber
            };
        }

        /// <summary>
        /// Returns one bond entity per stored case bond with this number, which can be several when
        /// a bond covers several charges or cases. A blank or whitespace number throws
        /// ArgumentNullException.
        /// </summary>
        public SydeRen.BondEntities GetBondsByBondNumber(string bondNumber)
        {
            if (string.IsNullOrWhiteSpace(bondNumber))
            {
                throw new ArgumentNullException(nameof(bondNumber));
            }

            var bonds = new SydeRen.BondEntities();

            // A null or empty repository result gives an empty container rather than null.
            var caseBonds = _caseBondRepository.GetCaseBondsByBondNumber(bondNumber);
            if (caseBonds != null && caseBonds.Count > 0)
            {
                foreach (var caseBond in caseBonds)
                {
                    bonds.Bonds.Add(GetBondEntityFromCaseBond(caseBond));
                }
            }

            return bonds;
        }

        #endregion BondManagementService methods
    }
}

/*
 * Finds, creates and updates party records (individuals, officers, agencies and judges) through
 * the party, lookup, settings and attribute repositories, and most writes end with
 * CommitAndRefreshChanges on the party repository's unit of work. Incoming person data flows
 * either into CreateParty for a new record or into UpdatePartyInformation, which merges changed
 * fields, records mapped fields as party attribute rows, adds missing addresses and phones, and
 * then commits once through UpdateParty. FindPartyMatch picks the best stored match by score and
 * may attach a new name to it. The jail service user's login and party ID are read lazily from
 * settings, cached on the instance, and stamped as creator and modifier on new names, phones,
 * addresses and attributes. Every log call writes both to the logger and to the service log, and
 * the class also handles login checks, recent-case XML and mugshot storage.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.IO;
using System.Xml;
using System.Xml.Serialization;

using Benchmark.Application.Logging;
using Benchmark.Domain.MainModule.Entities;
using Benchmark.Domain.MainModule.Services;
using Benchmark.Domain.MainModule.Parties;
using Benchmark.Domain.MainModule.Settings;
using Benchmark.Domain.MainModule.Documents;
using Benchmark.Domain.MainModule.Lookups;
using Benchmark.Application.MainModule.ImageManagement;
using Benchmark.Application.MainModule.ServicesManagement;

using FENRIZA.Domain.Core;
using FENRIZA.Domain.Core.Specification;
using FENRIZA.Shared.Utilities;
using FENRIZA.Utilities.eFile;
using FastMember;

using Newtonsoft.Json;

namespace Benchmark.Application.MainModule.PartyManagement
{
    /// <summary>
    /// Implements both the party management and global party interfaces over injected repositories;
    /// its only mutable state is the cached jail service user login and party ID shared by all
    /// methods that build child records.
    /// </summary>
    public class PartyManagementService : IPartyManagementService, IGlobalParty
    {
        /// <summary>
        /// Supplies all party reads and writes; its UnitOfWork is the commit point used by
        /// AddParty, UpdateParty, CreateParty, CreateAgencyParty, GetNameId and the login and
        /// mugshot methods.
        /// </summary>
        private IPartyRepository _partyRepository;
        private ISettingsRepository _settingsRepository;
        private ILogService LogService;
        private IImageManagementService _imageManagementService;
        private IDocumentRepository _documentRepository;
        private IServiceManagementService _serviceManagementService;
        private ILookupRepository _lookupRepository;
        private IServiceRepository _serviceRepository;
        private IPartyAttributeRepository _partyAttributeRepository;

        /// <summary>
        /// Cached party ID of the jail service user; a value of zero or less means it is not
        /// resolved yet, so the lookup is retried on each read until a party is found.
        /// </summary>
        private int _JailServiceUserPartyID;
        /// <summary>
        /// Read from the "Jail Web Service" / "UserLogin" service setting on first use and cached
        /// in _JailServiceUserLogin.
        /// </summary>
        public string JailServiceUserLogin
        {
            get 
            {
                // Only a non-empty cached value short-circuits, so a missing or empty setting is
                // looked up again on every read.
                if (string.IsNullOrEmpty(_JailServiceUserLogin))
                {
                    var serviceSetting = _serviceRepository.GetServiceSetting("Jail Web Service", "UserLogin");
                    _JailServiceUserLogin = serviceSetting?.SettingValue;
                    return _JailServiceUserLogin;
                }
                else
                    return _JailServiceUserLogin;
            }
        }

        // Don't really like layers of data retrieval but for now it'll work.
        public int JailServiceUserPartyID
        {
            // Resolves the party behind the jail service login once and caches its ID; if no login
            // is configured or no party has it, 0 is returned, and that 0 becomes CreateByUserID
            // and ModifyByUserID on new child records.
            get
            {
                // Reading the JailServiceUserLogin property here is what fills
                // _JailServiceUserLogin, so the field read on the next line is already populated;
                // the order of these two steps matters.
                if (_JailServiceUserPartyID <= 0 
                    && !string.IsNullOrEmpty(JailServiceUserLogin))
                {
                    cParty p = GetByUserLogin(_JailServiceUserLogin);
                    // A party with a non-positive ID is ignored, so the cache stays unresolved and
                    // a later read tries again.
                    if (p != null && p.PartyID > 0)
                        _JailServiceUserPartyID = p.PartyID;
                }
                return _JailServiceUserPartyID;
            }
        }

        /// <summary>
        /// Starts empty so the first read of JailServiceUserLogin triggers the settings lookup.
        /// </summary>
        string _JailServiceUserLogin = String.Empty;

        /// <summary>
        /// Requires all nine dependencies; each null argument throws ArgumentNullException naming
        /// that parameter, and none of the repository fields is assigned until every check has
        /// passed.
        /// </summary>
        public PartyManagementService(ILogService logService, IPartyRepository partyRepository, 
                                      ISettingsRepository settingsRepository, IImageManagementService imageManagementService,
                                      IDocumentRepository documentRepository, IServiceManagementService serviceManagementService,
                                      ILookupRepository lookupRepository, IServiceRepository serviceRepository, IPartyAttributeRepository partyAttributeRepository)
        {
            if (logService == null)
                throw new ArgumentNullException("logService");
            LogService = logService;

            if (partyRepository == null)
                throw new ArgumentNullException("partyRepository");
            if (settingsRepository == null)
                throw new ArgumentNullException("settingsRepository");
            if (documentRepository == null)
                throw new ArgumentNullException("documentRepository");
            if (imageManagementService == null)
                throw new ArgumentNullException("imageManagementService");
            if (serviceManagementService == null)
                throw new ArgumentNullException("serviceManagementService");
            if (lookupRepository == null)
                throw new ArgumentNullException("lookupRepository");
            if (serviceRepository == null)
                throw new ArgumentNullException("serviceRepository");
            if (partyAttributeRepository == null)
                throw new ArgumentNullException("partyAttributeRepository");

            _partyRepository = partyRepository;
            _settingsRepository = settingsRepository;
            _documentRepository = documentRepository;
            _imageManagementService = imageManagementService;
            _serviceManagementService = serviceManagementService;
            _lookupRepository = lookupRepository;
            _serviceRepository = serviceRepository;
            _partyAttributeRepository = partyAttributeRepository;
        }
        
        /// <summary>
        /// Shorthand that logs the message at INFO level with no exception.
        /// </summary>
        void log(string message)
        {
            log(EntryType.INFO, message, null);
        }

        /// <summary>
        /// Maps the entry type to the matching logger level; the exception is passed on only for
        /// ERROR and FATAL, and any unlisted type falls back to Info.
        /// </summary>
        void log(EntryType t, string message, Exception ex = null)
        {
            switch (t)
            {
                case EntryType.DEBUG:
                        LogService.Logger().Debug(message);
                    break;
                case EntryType.ERROR:
                    if (ex != null)
                        LogService.Logger().Error(message, ex);
                    else
                        LogService.Logger().Error(message);
                    break;
                case EntryType.FATAL:
                    if (ex != null)
                        LogService.Logger().Fatal(message, ex);
                    else
                        LogService.Logger().Fatal(message);
                    break;
                case EntryType.INFO:
                    LogService.Logger().Info(message);
                    break;
                case EntryType.WARNING:
                    LogService.Logger().Warn(message);
                    break;
                default:
                    LogService.Logger().Info(message);
                    break;
            }

            // Whatever the level, each call also writes a service log entry carrying the message,
            // so DEBUG and WARNING text is stored there as well; the entry's service name gets " -
            // Party Management Service" appended to whatever NewJailServiceLog set.
            cServiceLog serviceLog = cServiceLog.NewJailServiceLog("", 0, String.Empty);
            serviceLog.ServiceName += " - Party Management Service";
            serviceLog.Info = message;
            _serviceManagementService.AddLogEntry(serviceLog);
        }

        /// <summary>
        /// Returns the highest-scoring candidate from the repository's match query, or null when
        /// none scores; when the matched party lacks the supplied name, a new name is added and
        /// committed before returning.
        /// </summary>
        public cParty FindPartyMatch(string lastName, string firstName, string businessName, string fdleNumber, string docNumber,string fbiNumber, string inmateID, string ssn, string driverLicenseNumber, string race, Nullable<DateTime> dateOfBirth, string gender, string middleName)
        {
            // A non-positive setting falls back to a minimum score of 12 below; a missing row throws.
            int minMatchScore = _settingsRepository.AsInt(new SettingsSpecification("API.PartyMatch", "MinimumPartyMatchScore"));

            // Logged before the fallback below, so this line shows the raw setting value, such as
            // 0 or a negative number.
            log(string.Format("Matching Score Setting [API.PartyMatch].[MinimumPartyMatchScore] SET TO: {0}" , minMatchScore.ToString()));

            if (minMatchScore <= 0)
            {
                // Hard set to 12 again.
                minMatchScore = 12;

                log(string.Format("Matching Score RESETTING to 12"));

            }

            // JSON me the parameters of the match
            var paramsJson = JsonConvert.SerializeObject(new
            { 
                lastName, 
                firstName, 
                businessName, 
                fdleNumber,  
                docNumber, 
                fbiNumber, 
                inmateID,  
                ssn = string.IsNullOrEmpty(ssn) ? ssn : "***", 
                driverLicenseNumber,
                race, 
                dateOfBirth,  
                gender, 
                middleName, 
                minMatchScore
            }, Newtonsoft.Json.Formatting.Indented);

            // The logged JSON replaces any non-empty ssn with "***" while null or empty passes
            // through unchanged, and it shows minMatchScore after the fallback to 12.
            log("PartyMatch Parameters: " + paramsJson);

            // The repository receives the real ssn and the final minimum score; each returned
            // party carries its MatchScore.
            IQueryable<cParty> parties = _partyRepository.FindPartyMatch(lastName, firstName, businessName, fdleNumber, docNumber,
                                                                        fbiNumber, inmateID, ssn, driverLicenseNumber, race, dateOfBirth,
                                                                        gender, middleName, minMatchScore);    
            cParty party = null;

            // Count runs the query; the FirstOrDefault and LastOrDefault calls below query the
            // same IQueryable again.
            var numParties = parties.Count();

            log(string.Format("Jail_PartyMatch Stored Procedure Found: {0} Matches", numParties));

            if (numParties > 0)
            {
                if (numParties == 1)
                {
                    // There is 1 match found.
                    party = parties.FirstOrDefault();
                    
                    log(string.Format("1 Party Found with a SCORE: {0}" , party.MatchScore));
                }
                else
                {
                    // there are multiple matches found, return the highest one.
                    parties = parties.OrderByDescending(x => x.MatchScore);
                    // After the descending sort the last element holds the lowest score; for
                    // candidate scores 20, 15 and 13, the party scoring 20 is returned and 13 is
                    // logged as the lowest.
                    var lastone = parties.LastOrDefault();
                    party = parties.FirstOrDefault();
                    log(string.Format("Multiple matches found. Using match with highest SCORE: {0} (lowest score: {1})", party.MatchScore, lastone.MatchScore ));
                }

                //Check if the Name Exists
                if (!_partyRepository.NameExists(party.PartyID, lastName, firstName, "", businessName))
                {
                    // Reached only when NameExists reports that the party has no name matching
                    // these values with an empty middle name; a non-blank businessName takes
                    // precedence, otherwise the individual's last and first names are added.
                    if (!string.IsNullOrWhiteSpace(businessName))
                    {
                        //Add Party Name
                        var name = new cPartyName
                        {
                            CreateByUserID = JailServiceUserPartyID,
                            ModifyByUserID = JailServiceUserPartyID,
                            LastOrBusinessName = businessName,
                            PartyNameType = (short)(party.Names.Count() > 0 ? 1 : 0)
                        };
                        // PartyNameType is 0 when the party has no names yet and 1 otherwise; a
                        // party with two names already gets a new name of type 1.
                        log("Adding NEW Business Name to Party as " + name.PartyNameType.ToString());
                        party.Names.Add(name);
                    }
                    else
                    {
                        //Mostly likely this was an Individual being matched on a Business, now update to include individual's name
                        var name = new cPartyName
                        {
                            CreateByUserID = JailServiceUserPartyID,
                            ModifyByUserID = JailServiceUserPartyID,
                            LastOrBusinessName = lastName,
                            FirstName = firstName,
                            PartyNameType = (short)(party.Names.Count() > 0 ? 1 : 0)
                        };
                        log("Adding NEW Individual Name to Party as " + name.PartyNameType.ToString());
                        party.Names.Add(name);
                    }

                    // We need to add if none exists, to have proper standard data set.
                    UpdateParty(party);
                }
                
            }
            //Free Memory
            parties = null;
            
            // Null when the query found nothing; when a name was added, it has already been
            // committed through UpdateParty.
            return party;
        }

        /// <summary>
        /// Adds the party to the repository and commits at once; a null party throws
        /// ArgumentNullException before anything is written.
        /// </summary>
        public void AddParty(cParty party)
        {
            if (party == null)
                throw new ArgumentNullException("party");

            IUnitOfWork uow = _partyRepository.UnitOfWork;

            _partyRepository.Add(party);

            uow.CommitAndRefreshChanges();
        }

        /// <summary>
        /// Marks the party modified, commits through the unit of work, and then reads it back by
        /// ID; a party whose PartyID is not positive makes that reload throw ArgumentException
        /// after the commit.
        /// </summary>
        public void UpdateParty(cParty party)
        {
            if (party == null)
                throw new ArgumentNullException("party");

            IUnitOfWork uow = _partyRepository.UnitOfWork;

            _partyRepository.Modify(party);
            uow.CommitAndRefreshChanges();

            party = GetPartyByPartyId(party.PartyID);
        }

        public void AddPartyName()
        {
        }

        // Formats an issuing judge name into a party code (first initial plus up to four letters of the last part).
        public string IssuingJudgePartyCodeFormat(string IssuingJudge)
        {
            // Null, empty or whitespace input is returned unchanged.
            string partyCodeFormatted = IssuingJudge;

            if (!string.IsNullOrWhiteSpace(IssuingJudge))
            {
                // Empty parts from leading, trailing or repeated spaces are dropped.
                string[] parts = IssuingJudge.ToLower().Split(new[] { ' ' }, StringSplitOptions.RemoveEmptyEntries);
                // For "John Smith", the lowercase parts are "john" and "smith"; the last part has
                // more than 3 letters, so the result is "j" plus "smit", giving "jsmit". A single
                // word such as "Roberts" gives "r" plus "robe".
                if (parts.Length > 0 && parts[parts.Length - 1].Length > 3)
                {
                    partyCodeFormatted = string.Format("{0}{1}", parts[0].Substring(0, 1), parts[parts.Length - 1].Substring(0, 4));
                }
                else
                {
                    // A last part of 3 letters or fewer is kept whole: "Al Li" becomes "a" plus
                    // "li", giving "ali".
                    partyCodeFormatted = string.Format("{0}{1}", parts[0].Substring(0, 1), parts[parts.Length - 1]);
                }
            }

            return partyCodeFormatted;
        }

        /// <summary>
        /// Lookup for a judge party record as based on the judge's code from vendor as parsed from file.
        /// </summary>
        /// <param name="judgeCode">Judge code from vendor to translate to Judge code in system.</param>
        /// <returns>cParty</returns>
        public cParty GetJudgeByCode(string judgeCode)
        {
            // Blank input throws rather than returning null, unlike GetOfficerByBadgeNumber.
            if (string.IsNullOrWhiteSpace(judgeCode))
            {
                throw new ArgumentNullException("judgeCode");
            }

            // The formatted code is uppercased and trimmed, so "John Smith" is looked up as
            // "JSMIT"; for non-blank input the result is never blank, so GetPartyByPartyCode below
            // does not throw.
            string partyCode = IssuingJudgePartyCodeFormat(judgeCode).ToUpper().Trim();
            log("Checking for Judge by JailJudgeCodeMap Lookup config. - vendor value: " + partyCode);

            // Loads the whole "JailJudgeCodeMap" lookup group into memory so both searches below
            // run against one list.
            var _lookups = _lookupRepository.ByGroup("JailJudgeCodeMap").ToList();

            // Active lookups are matched on their trimmed Code first and, only if none matches, on
            // their trimmed Description; both comparisons ignore case.
            var lookup = _lookups.FirstOrDefault(x => x.Active == true && string.Equals(x.Code?.Trim(), partyCode, StringComparison.CurrentCultureIgnoreCase));
            if (lookup == null)
            {
                lookup = _lookups.FirstOrDefault(x => x.Active == true && string.Equals(x.Description?.Trim(), partyCode, StringComparison.CurrentCultureIgnoreCase));
            }

            if(lookup != null)
            {
                log("Lookup found - Code: " + lookup.Code + ", LookupKey: " + lookup.LookupKey);
                // A non-blank LookupKey replaces the vendor-derived code as the party code to
                // search; a matched lookup with a blank key leaves the vendor code in use.
                if (!string.IsNullOrWhiteSpace(lookup.LookupKey))
                {
                    partyCode = lookup.LookupKey.ToUpper().Trim();
                    log("Using LookupKey of " + partyCode + " to locate Judge by PartyCode.");
                }
                else
                {
                    log("Lookup found, empty LookupKey detected. Using vendor value of " + partyCode + " to locate Judge by PartyCode.");
                }
            }

            // Of all parties with this code, only an active one whose primary type is "JDG"
            // counts; the method returns null when there is none.
            var judge = GetPartyByPartyCode(partyCode).FirstOrDefault(x => x.Active == true && x.PrimaryPartyType == "JDG");
            if (judge != null)
            {
                log(string.Format("Judge party found - PartyID: {0}, PartyCode: {1}", judge.PartyID, judge.PartyCode));
            }
            else
            {
                log("Judge party not found for PartyCode: " + partyCode);
            }

            return judge;
        }

        /// <summary>
        /// Blank codes throw ArgumentNullException; otherwise the repository query is returned
        /// unexecuted, so callers decide how many rows to read.
        /// </summary>
        public IQueryable<cParty> GetPartyByPartyCode(string partyCode)
        {
            if (string.IsNullOrEmpty(partyCode) || string.IsNullOrWhiteSpace(partyCode))
                throw new ArgumentNullException("partyCode");

            PartyCodeSpecification specPartyCode = new PartyCodeSpecification(partyCode);

            return (_partyRepository.ItemByPartyCode(specPartyCode));
        }
        
        /// <summary>
        /// IDs of zero or less throw ArgumentException instead of reaching the repository.
        /// </summary>
        public cParty GetPartyByPartyId(int partyId)
        {
            if (partyId <= 0)
                throw new ArgumentException("partyId");

            return _partyRepository.ItemById(partyId);
        }

        /// <summary>
        /// Blank badge numbers return null rather than throwing, which lets AddParty try a second
        /// badge value without a guard.
        /// </summary>
        public cParty GetOfficerByBadgeNumber(string badgeNumber)
        {
            if (string.IsNullOrEmpty(badgeNumber) || string.IsNullOrWhiteSpace(badgeNumber))
                return null;

            OfficerByBadgeSpecification specBadge = new OfficerByBadgeSpecification(badgeNumber);

            return _partyRepository.OfficerByBadgeId(specBadge);
        }

        /// <summary>
        /// Creates an active "AGCY" party with the given code and, when agencyName is not blank, a
        /// trimmed primary name of type 0.
        /// </summary>
        public cParty CreateAgencyParty(string agencyCode, string agencyName)
        {
            cParty p = null;

            IUnitOfWork uow = _partyRepository.UnitOfWork;

            p = new cParty { Active = true };
            p.PartyCode = agencyCode;
            p.PrimaryPartyType = "AGCY";

            _partyRepository.Add(p);
            // The first commit saves the party before the name is attached; the second commit
            // below saves the name, so an empty agencyName still leaves a saved agency without a
            // name.
            uow.CommitAndRefreshChanges();

            if (!string.IsNullOrEmpty(agencyName) && !string.IsNullOrWhiteSpace(agencyName))
            {
                cPartyName n = new cPartyName
                {
                    CreateByUserID = JailServiceUserPartyID,
                    ModifyByUserID = JailServiceUserPartyID,
                    LastOrBusinessName = agencyName.Trim(),
                    PartyNameType = 0
                };
                p.Names.Add(n);
            }

            uow.CommitAndRefreshChanges();

            return p;
        }

        /// <summary>
        /// Builds an active party from raw strings, copying only non-blank values; most text is
        /// uppercased, while SSN, height, weight, phone number and type, zip and country are stored
        /// as given. Party, phone, name and address are committed together at the end.
        /// </summary>
        public cParty CreateParty(string lastOrBusinessName, string firstName, string middleName, string suffixName,
                                  string address1, string address2, string city, string state, string zipCode,
                                  string phoneNumber, string emailAddress, string taxIdentificationNumber, string driversLicenseNumber, string height,
                                  string weight, string gender, string race, string hairColor, string eyeColor, string dateOfBirth,
                                  string fdleNumber = "", string docNumber = "", string fbiNumber = "", string inmate = "", string badgeNumber = "", string languageCode = "",
                                  string dlState = "", string dlYear = "", string ethnicity = "", string dlClass = "", string phoneType = "", string country = "")
        {
            IUnitOfWork uow = _partyRepository.UnitOfWork;

            cParty p = new cParty { Active = true };

            if (!string.IsNullOrWhiteSpace(emailAddress)) { p.EMailAddress = emailAddress.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(taxIdentificationNumber)) { p.SSN = taxIdentificationNumber; }
            if (!string.IsNullOrWhiteSpace(driversLicenseNumber)) { p.DriversLicenseNumber = driversLicenseNumber.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(dlState)) { p.DriversLicenseState = dlState.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(dlClass)) { p.DriversLicenseClass = dlClass.ToUpper(); }
            // A year that does not parse still assigns 0, because TryParse's result is ignored:
            // "abc" stores 0, while a blank value leaves the property untouched.
            if (!string.IsNullOrWhiteSpace(dlYear))
            {
                int year;
                int.TryParse(dlYear, out year);
                p.DriversLicenseExpirationYear = year;
            }
            if (!string.IsNullOrWhiteSpace(height)) { p.Height = height; }
            if (!string.IsNullOrWhiteSpace(weight)) { p.Weight = weight; }
            if (!string.IsNullOrWhiteSpace(gender)) { p.Gender = gender.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(race)) { p.Race = race.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(ethnicity)) { p.Ethnicity = ethnicity.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(hairColor)) { p.HairColor = hairColor.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(eyeColor)) { p.EyeColor = eyeColor.ToUpper(); }
            // The date is parsed with the current culture; text that does not parse leaves DOB
            // unset instead of failing.
            if (!string.IsNullOrWhiteSpace(dateOfBirth))
            {
                DateTime _dob;
                if (DateTime.TryParse(dateOfBirth, out _dob))
                {
                    p.DOB = _dob;
                }
            }
            if (!string.IsNullOrWhiteSpace(fdleNumber)) { p.StateIDNumber = fdleNumber.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(docNumber)) { p.DOCNumber = docNumber.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(fbiNumber)) { p.FBINumber = fbiNumber.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(inmate)) { p.InmateID = inmate.ToUpper(); }
            if (!string.IsNullOrWhiteSpace(badgeNumber)) { p.BadgeNumber = badgeNumber.ToUpper(); }

            // Name is always set to an empty string; the readable name lives in the Names
            // collection.
            p.Name = "";
                
            if (!string.IsNullOrWhiteSpace(languageCode)) { p.NeedsInterpreterLanguage = languageCode.ToUpper(); }

            //Phones
            if (!string.IsNullOrWhiteSpace(phoneNumber))
            {
                // The phone number is stored exactly as given, and PhoneType may be the empty
                // default.
                cPartyPhone phone = new cPartyPhone { CreateByUserID = JailServiceUserPartyID, ModifyByUserID = JailServiceUserPartyID, PhoneNumber = phoneNumber, PhoneType = phoneType };
                p.Phones.Add(phone);
            }
            

            //Name
            if (!string.IsNullOrWhiteSpace(lastOrBusinessName))
            {
                // A name is added only when lastOrBusinessName is not blank, so first, middle and
                // suffix names are dropped without it; the name built here is primary, type 0.
                cPartyName name = new cPartyName
                {
                    CreateByUserID = JailServiceUserPartyID,
                    ModifyByUserID = JailServiceUserPartyID,
                    LastOrBusinessName = lastOrBusinessName.Trim().ToUpper(),
                    PartyNameType = 0,
                };

                if (!string.IsNullOrWhiteSpace(firstName))
                    name.FirstName = firstName.Trim().ToUpper();
                if (!string.IsNullOrWhiteSpace(middleName))
                    name.MiddleName = middleName.Trim().ToUpper();
                if (!string.IsNullOrWhiteSpace(suffixName))
                    name.SuffixName = suffixName.Trim().ToUpper();

                p.Names.Add(name);
            }

            //Address
            if (!string.IsNullOrWhiteSpace(address1))
            {
                // An address is added only when address1 is not blank; address2, city and state
                // may be null and are uppercased only when present, and the type is fixed as
                // "MAILING".
                cPartyAddress address = new cPartyAddress
                {
                    CreateByUserID = JailServiceUserPartyID,
                    ModifyByUserID = JailServiceUserPartyID,
                    Address1 = address1.ToUpper(),
                    Address2 = address2?.ToUpper(),
                    City = city?.ToUpper(),
                    State = state?.ToUpper(),
                    Zip = zipCode,
                    Country = country,
                    AddressType = "MAILING"
                };

                address.Active = true;

                p.Addresses.Add(address);
            }

            // One commit saves the party together with the phone, name and address attached above.
            _partyRepository.Add(p);

            uow.CommitAndRefreshChanges();

            return p;

        }

        /// <summary>
        /// Returns the ID of the party's name that matches last, first and middle name, ignoring
        /// case; when none matches, it creates and commits a new name and returns that ID.
        /// </summary>
        public int GetNameId(cParty party, string lastName, string firstName, string middleName)
        {
            int? nameId = null;

            IQueryable<cPartyName> names = _partyRepository.NamesForParty(new NamesForPartySpecification(party.PartyID));
            // string.Equals treats two nulls as equal but null and "" as different, so a stored
            // null middle name does not match an empty middleName argument.
            foreach (cPartyName name in names)
            {
                if (string.Equals(lastName, name.LastOrBusinessName, StringComparison.CurrentCultureIgnoreCase) &&
                    string.Equals(firstName, name.FirstName, StringComparison.CurrentCultureIgnoreCase) &&
                    string.Equals(middleName, name.MiddleName, StringComparison.CurrentCultureIgnoreCase))
                {
                    // Matching names whose PartyID is null are skipped, and the search goes on.
                    if (name.PartyID != null)
                    {
                        nameId = name.PartyNameID;
                        break;
                    }
                }
            }

            if (nameId == null)
            {
                IUnitOfWork uow = _partyRepository.UnitOfWork;

                cPartyName name = new cPartyName { CreateByUserID = JailServiceUserPartyID, ModifyByUserID = JailServiceUserPartyID, PartyID = party.PartyID, LastOrBusinessName = lastName, FirstName = firstName, MiddleName = middleName };
                // Count queries the names again; a party that already has names gets the new one
                // as type 1, otherwise the type keeps its default.
                if (names.Count() > 0) { name.PartyNameType = 1; }

                party.Names.Add(name);
                uow.CommitAndRefreshChanges();
                // The ID is read only after the commit.
                nameId = name.PartyNameID;
            }

            return (int)nameId;
        }

        /// <summary>
        /// Same lookup-or-create as the individual overload, matching only LastOrBusinessName
        /// against businessName while ignoring case.
        /// </summary>
        public int GetNameId(cParty party, string businessName)
        {
            int? nameId = null;

            IQueryable<cPartyName> names = _partyRepository.NamesForParty(new NamesForPartySpecification(party.PartyID));
            foreach (cPartyName name in names)
            {
                if (string.Equals(businessName, name.LastOrBusinessName, StringComparison.CurrentCultureIgnoreCase))
                {
                    if (name.PartyID != null)
                    {
                        nameId = name.PartyNameID;
                        break;
                    }
                }
            }

            if (nameId == null)
            {
                IUnitOfWork uow = _partyRepository.UnitOfWork;

                cPartyName name = new cPartyName { CreateByUserID = JailServiceUserPartyID, ModifyByUserID = JailServiceUserPartyID, PartyID = party.PartyID, LastOrBusinessName = businessName };
                if (names.Count() > 0) { name.PartyNameType = 1; }

                party.Names.Add(name);
                uow.CommitAndRefreshChanges();
                nameId = name.PartyNameID;
            }

            return (int)nameId;
        }

        /// <summary>
        /// For officers, reuses a party found by badge number and appends the person's name; every
        /// other case, including an officer not found, creates a new party through CreateParty.
        /// </summary>
        public cParty AddParty(Person person, string partyType)
        {
            cParty party = null;
            if (partyType == "OFF")
            {
                // person.Id is tried as a badge number first, then person.BadgeNumber; blank
                // values return null without a query.
                party = GetOfficerByBadgeNumber(person.Id);

                if (party == null)
                {
                    party = GetOfficerByBadgeNumber(person.BadgeNumber);
                }

                if (party != null)
                {
                    // Only surname and given name are set on this name, and nothing in this method
                    // commits it.
                    cPartyName name = new cPartyName();
                    name.LastOrBusinessName = person.SurName;
                    name.FirstName = person.GivenName;

                    party.Names.Add(name);
                }
            }
            else
            {
                // Non-officer types never search for an existing party, so each call creates a new
                // one.
                party = null;
            }

            if (party == null)
            {
                if (partyType == "OFF")
                    log(EntryType.INFO, "Officer not Found by Badge Number.");

                log(EntryType.INFO, "Creating Party...");
                // A date of birth is turned into a string here and parsed again in CreateParty
                // with the current culture; a missing date becomes an empty string, so no DOB is
                // set.
                party = CreateParty(person.SurName, person.GivenName, person.MiddleName, person.Suffix, person.Address1, person.Address2, person.City, person.State, person.ZipCode, person.PhoneNumber, person.EmailAddress, person.TaxIdentification, person.DriversLicenseNumber, person.Height, person.Weight, person.Gender, person.Race, person.HairColor, person.EyeColor, (!person.DateOfBirth.HasValue ? string.Empty : person.DateOfBirth.ToString()), person.FDLE, person.DOC, person.FBI, person.Inmate, person.BadgeNumber, person.LanguageCode, person.DriverLicenseState, person.DriverLicenseExpirationYear, person.Ethnicity, person.DriverLicenseClass, person.PhoneType, person.Country);

                // PrimaryPartyType, and the PartyCode and AgencyID below, are assigned after
                // CreateParty has already committed.
                party.PrimaryPartyType = partyType;

                // partyType must not be null here, because Trim is called on it; this check
                // ignores case, unlike the exact "OFF" comparisons above.
                if (string.Equals(partyType.Trim(), "OFF".Trim(), StringComparison.CurrentCultureIgnoreCase))
                {
                    if (!string.IsNullOrEmpty(person.BadgeNumber))
                    {
                        // A new officer's party code is the badge number; without a badge number,
                        // no code or agency is set.
                        party.PartyCode = person.BadgeNumber;
                        cParty agcy = null;
                        log("Looking for Officer AGENCY with CODE of " + person.Id);
                        // person.Id serves as both the agency code and the agency name. The agency
                        // is created only when no agency party with that code already exists.
                        agcy = string.IsNullOrWhiteSpace(person.Id) ? null : GetPartyByPartyCode(person.Id).FirstOrDefault(x => x.PrimaryPartyType == "AGCY");
                        if (agcy == null)
                        {
                            //Create a new Agency
                            agcy = CreateAgencyParty(person.Id, person.Id);
                        }

                        // CreateAgencyParty always returns a party, so this holds whenever the
                        // agency block ran.
                        if (agcy != null)
                            party.AgencyID = agcy.PartyID;
                    }
                }
            }

            return party;
        }

        /// <summary>
        /// Merges an incoming person into an existing party in a fixed order: collect values,
        /// compute changes, apply fields and attributes, add a missing address and phone, make the
        /// first name primary, then commit once through UpdateParty.
        /// </summary>
        public void UpdatePartyInformation(cParty party, Person eFileParty, int partyNameId)
        {
            // The first dictionary holds every non-blank incoming value; the second holds only
            // those that differ from the party. UpdatePartyFromDictionary needs both.
            Dictionary<string, object> eFileFieldValues = GetDictionaryOfEfilePartyFields(eFileParty);

            Dictionary<string, object> changedPartyValues = GetDictionaryOfPartyFieldChanges(party, eFileParty);

            UpdatePartyFromDictionary(party, changedPartyValues, eFileFieldValues, partyNameId);

            UpdatePartyAddress(party, eFileParty);

            UpdatePartyPhone(party, eFileParty);

            // Whichever name the collection yields first is set to type 0, the primary name.
            if (party.Names.Count() > 0) { party.Names.ElementAt(0).PartyNameType = 0; }

            UpdateParty(party);            
        }

        /// <summary>
        /// Keys are cParty property names, because UpdatePartyField writes them back through an
        /// ObjectAccessor on the party; values are uppercased except SSN and DOC.
        /// </summary>
        private Dictionary<string, object> GetDictionaryOfEfilePartyFields(Person eFileParty)
        {
            Dictionary<string, object> ht = new Dictionary<string, object>();

            if (!string.IsNullOrWhiteSpace(eFileParty.Race)) { ht.Add("Race", eFileParty.Race.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Ethnicity)) { ht.Add("Ethnicity", eFileParty.Ethnicity.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Gender)) { ht.Add("Gender", eFileParty.Gender.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Height)) { ht.Add("Height", eFileParty.Height.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Weight)) { ht.Add("Weight", eFileParty.Weight.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.DriverLicenseExpirationYear))
            {
                int year;
                if (int.TryParse(eFileParty.DriverLicenseExpirationYear, out year))
                {
                    // Only a year that parses is included, stored as an int so it matches the
                    // party's property type.
                    ht.Add("DriversLicenseExpirationYear", year);
                }
            }
            if (!string.IsNullOrWhiteSpace(eFileParty.DriverLicenseState)) { ht.Add("DriversLicenseState", eFileParty.DriverLicenseState.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.DriverLicenseClass)) { ht.Add("DriversLicenseClass", eFileParty.DriverLicenseClass.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.DriversLicenseNumber)) { ht.Add("DriversLicenseNumber", eFileParty.DriversLicenseNumber.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.HairColor)) { ht.Add("HairColor", eFileParty.HairColor.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.EyeColor)) { ht.Add("EyeColor", eFileParty.EyeColor.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.FBI)) { ht.Add("FBINumber", eFileParty.FBI.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.FDLE)) { ht.Add("StateIDNumber", eFileParty.FDLE.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.TaxIdentification)) { ht.Add("SSN", eFileParty.TaxIdentification); }
            if (!string.IsNullOrWhiteSpace(eFileParty.DOC)) { ht.Add("DOCNumber", eFileParty.DOC); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Inmate)) { ht.Add("InmateID", eFileParty.Inmate.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.LanguageCode)) { ht.Add("NeedsInterpreterLanguage", eFileParty.LanguageCode.ToUpper()); }
            // A DateTime.MinValue birth date counts as missing and is left out.
            if(eFileParty.DateOfBirth!=null)
            {
               if(eFileParty.DateOfBirth.Value!=DateTime.MinValue) ht.Add("DOB", eFileParty.DateOfBirth);
            }
          
            return ht;
        }

        /// <summary>
        /// Same keys and value forms as the full dictionary, but a field is included only when its
        /// incoming value is not blank and differs from the party's current value.
        /// </summary>
        private Dictionary<string, object> GetDictionaryOfPartyFieldChanges(cParty party, Person eFileParty)
        {
            Dictionary<string, object> ht = new Dictionary<string, object>();

            // Comparisons ignore case, so an incoming "m" does not count as a change from a stored
            // "M".
            if (!string.IsNullOrWhiteSpace(eFileParty.Race) && !string.Equals(eFileParty.Race, party.Race, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("Race", eFileParty.Race.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Ethnicity) && !string.Equals(eFileParty.Ethnicity, party.Ethnicity, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("Ethnicity", eFileParty.Ethnicity.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Gender) && !string.Equals(eFileParty.Gender, party.Gender, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("Gender", eFileParty.Gender.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Height) && !string.Equals(eFileParty.Height, party.Height, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("Height", eFileParty.Height.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Weight) && !string.Equals(eFileParty.Weight, party.Weight, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("Weight", eFileParty.Weight.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.DriverLicenseExpirationYear))
            {
                int year;
                if (int.TryParse(eFileParty.DriverLicenseExpirationYear, out year))
                {
                    // A year that does not parse is never treated as a change.
                    if (year != party.DriversLicenseExpirationYear)
                    {
                        ht.Add("DriversLicenseExpirationYear", year);
                    }
                }
            }
            if (!string.IsNullOrWhiteSpace(eFileParty.DriverLicenseState) && !string.Equals(eFileParty.DriverLicenseState, party.DriversLicenseState, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("DriversLicenseState", eFileParty.DriverLicenseState.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.DriverLicenseClass) && !string.Equals(eFileParty.DriverLicenseClass, party.DriversLicenseClass, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("DriversLicenseClass", eFileParty.DriverLicenseClass.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.DriversLicenseNumber) && !string.Equals(eFileParty.DriversLicenseNumber, party.DriversLicenseNumber, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("DriversLicenseNumber", eFileParty.DriversLicenseNumber.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.HairColor) && !string.Equals(eFileParty.HairColor, party.HairColor, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("HairColor", eFileParty.HairColor.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.EyeColor) && !string.Equals(eFileParty.EyeColor, party.EyeColor, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("EyeColor", eFileParty.EyeColor.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.FBI) && !string.Equals(eFileParty.FBI, party.FBINumber, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("FBINumber", eFileParty.FBI.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.FDLE) && !string.Equals(eFileParty.FDLE, party.StateIDNumber, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("StateIDNumber", eFileParty.FDLE.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.TaxIdentification) && !string.Equals(eFileParty.TaxIdentification, party.SSN, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("SSN", eFileParty.TaxIdentification); }
            if (!string.IsNullOrWhiteSpace(eFileParty.DOC) && !string.Equals(eFileParty.DOC, party.DOCNumber, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("DOCNumber", eFileParty.DOC); }
            if (!string.IsNullOrWhiteSpace(eFileParty.Inmate) && !string.Equals(eFileParty.Inmate, party.InmateID, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("InmateID", eFileParty.Inmate.ToUpper()); }
            if (!string.IsNullOrWhiteSpace(eFileParty.LanguageCode) && !string.Equals(eFileParty.LanguageCode, party.NeedsInterpreterLanguage, StringComparison.CurrentCultureIgnoreCase)) { ht.Add("NeedsInterpreterLanguage", eFileParty.LanguageCode.ToUpper()); }
            if (eFileParty.DateOfBirth != null)
            {
                // A stored null DOB is compared as DateTime.MinValue, so any real incoming date
                // counts as a change.
                if (eFileParty.DateOfBirth.Value != DateTime.MinValue) if (eFileParty.DateOfBirth.Value != (party.DOB ?? DateTime.MinValue)) ht.Add("DOB", eFileParty.DateOfBirth);
            }

            return ht;
        }

        /// <summary>
        /// Applies one incoming field. Fields mapped to party attributes are copied into
        /// dictPartyAttributes, and a mapped party property is overwritten only when it changed and
        /// is currently empty; unmapped fields are overwritten whenever they changed.
        /// </summary>
        private void UpdatePartyField(ObjectAccessor objAccess, KeyValuePair<string, object> kv, List<cLookup> partyAttrFieldMaps, Dictionary<string, object> dictPartyAttributes, bool isPartyFieldChange)
        {
            // A lookup's LookupKey names the cParty property and its Code names the
            // cPartyAttribute property that receives the value.
            cLookup partyAttrFieldLookup = partyAttrFieldMaps != null ? partyAttrFieldMaps.FirstOrDefault(x => string.Equals(x.LookupKey, kv.Key, StringComparison.CurrentCultureIgnoreCase)) : null;

            bool flgUpdatePartyValue = partyAttrFieldLookup == null && isPartyFieldChange;

            if (partyAttrFieldLookup != null)
            {
                // Every mapped incoming value is recorded, changed or not; two active lookups with
                // the same Code make this Add throw ArgumentException.
                dictPartyAttributes.Add(partyAttrFieldLookup.Code, kv.Value);

                if (isPartyFieldChange)
                {
                    // The current value is read by the mapped property name, so that name must
                    // exist on cParty.
                    var currentValue = objAccess[partyAttrFieldLookup.LookupKey];

                    if (currentValue == null)
                    { flgUpdatePartyValue = true; }
                    else
                    {
                        var prptyInfo = typeof(cParty).GetProperty(partyAttrFieldLookup.LookupKey);

                        if (prptyInfo != null)
                        {
                            var prptyType = prptyInfo.PropertyType;

                            // "Empty" means a blank string, an int of 0, a false bool or a default
                            // DateTime. If Height is mapped and stored as "510", an incoming "600"
                            // is kept only in the attribute row; types not listed here never
                            // overwrite a non-null value.
                            if (prptyType.Equals(typeof(string)))
                            { flgUpdatePartyValue = string.IsNullOrWhiteSpace((string)currentValue); }
                            else if (prptyType.Equals(typeof(int)) || prptyType.Equals(typeof(int?)))
                            { flgUpdatePartyValue = ((int)currentValue) == 0; }
                            else if (prptyType.Equals(typeof(bool)) || prptyType.Equals(typeof(bool?)))
                            { flgUpdatePartyValue = ((bool)currentValue) == false; }
                            else if (prptyType.Equals(typeof(DateTime)) || prptyType.Equals(typeof(DateTime?)))
                            { flgUpdatePartyValue = (DateTime)currentValue == default(DateTime); }
                        }
                    }
                }
            }

            if (flgUpdatePartyValue)
            {
                // The value is written under the incoming key, which must name a settable cParty
                // property.
                objAccess[kv.Key] = kv.Value;
            }
        }

        /// <summary>
        /// Loads the active attribute maps, applies each incoming value with its own change flag,
        /// and then creates an attribute row when any maps exist.
        /// </summary>
        private void UpdatePartyFromDictionary(cParty party, Dictionary<string, object> dictChangedPartyValues, Dictionary<string, object> eFileFieldValues, int partyNameId)
        {
            ObjectAccessor objAccess = ObjectAccessor.Create(party);

            List<cLookup> partyAttrFieldMaps = _lookupRepository.ByGroup("PartyAttributePartyMap").Where(x => x.Active == true).ToList();

            Dictionary<string, object> dictPartyAttributes = new Dictionary<string, object>();

            // True when at least one field changed; a null change dictionary counts as no change.
            bool isPartyFieldChange = dictChangedPartyValues?.Count > 0;

            foreach (var eFileFieldValue in eFileFieldValues)
            {
                // A field counts as changed only when the overall flag is set and the change
                // dictionary contains that field's key.
                UpdatePartyField(objAccess, eFileFieldValue, partyAttrFieldMaps, dictPartyAttributes, isPartyFieldChange && dictChangedPartyValues.ContainsKey(eFileFieldValue.Key));
            }

            if (partyAttrFieldMaps?.Count > 0)
            {
                CheckToCreatePartyAttribute(party, partyNameId, dictPartyAttributes);
            }
        }

        /// <summary>
        /// Adds one party attribute row built from the collected values, tagged with the given name
        /// ID, unless duplicate suppression is on and an identical row already exists.
        /// </summary>
        private void CheckToCreatePartyAttribute(cParty party, int partyNameId, Dictionary<string, object> dictPartyAttributes)
        {
            if (dictPartyAttributes?.Count > 0)
            {
                var typeAccess = TypeAccessor.Create(typeof(cPartyAttribute));

                bool suppressDuplicates;

                //Check for Settings to Suppress Creating Duplicate Party Attributes
                var serviceSetting = _serviceRepository.GetServiceSetting("Jail Web Service", "SuppressDuplicatePartyAttributes");

                // A missing or unparsable setting leaves suppressDuplicates false, so a new row is
                // created each time.
                bool.TryParse(serviceSetting?.SettingValue, out suppressDuplicates);

                //Always Create New
                var flgCreateNewPartyAttribute = true;

                // A row counts as a duplicate only when every collected property equals the
                // incoming value under object.Equals; all of the party's attributes are loaded
                // into memory for this check.
                if (suppressDuplicates)
                {
                    //If Setting, only create if a duplicate does not exist
                    flgCreateNewPartyAttribute = !_partyRepository.GetPartyAttributes(party.PartyID).ToList().Any(partyAttr => dictPartyAttributes.All(x => (Equals(typeAccess[partyAttr, x.Key], x.Value))));
                }

                if (flgCreateNewPartyAttribute)
                {
                    var partyAttribute = new cPartyAttribute
                    {
                        CreateByUserID = JailServiceUserPartyID,
                        ModifyByUserID = JailServiceUserPartyID,
                        PartyNameID = partyNameId
                    };

                    foreach (var item in dictPartyAttributes)
                    {
                        typeAccess[partyAttribute, item.Key] = item.Value;
                    }

                    party.PartyAttributes.Add(partyAttribute);

                    // The attribute is attached to the party and added to its repository without
                    // committing; UpdatePartyInformation commits it later through UpdateParty.
                    _partyAttributeRepository.Add(partyAttribute);
                }
            }
        }

        /// <summary>
        /// Adds a phone only when the incoming number is not blank and the repository reports that
        /// the party does not have it; number and type are stored as received.
        /// </summary>
        private void UpdatePartyPhone(cParty party, Person eFileParty)
        {
            //Phones
            //Only add a phone if the phone number does not already exist
            if (!string.IsNullOrWhiteSpace(eFileParty.PhoneNumber) && !_partyRepository.PhoneNumberExists(party.PartyID, eFileParty.PhoneNumber))
            {
                cPartyPhone phone = new cPartyPhone { CreateByUserID = JailServiceUserPartyID, ModifyByUserID = JailServiceUserPartyID, PhoneNumber = eFileParty.PhoneNumber, PhoneType = eFileParty.PhoneType };
                party.Phones.Add(phone);
            }
        }

        /// <summary>
        /// Adds the incoming address as a new active row unless it is empty or the repository
        /// already has a matching address for this party.
        /// </summary>
        private void UpdatePartyAddress(cParty party, Person eFileParty)
        {
            //Address
            var partyAddressInfo = new List<string>() {   eFileParty.Address1,
                                                          eFileParty.Address2,
                                                          eFileParty.City,
                                                          eFileParty.State,
                                                          eFileParty.ZipCode };

            string addr1 = eFileParty.Address1;
            string addr2 = eFileParty.Address2;
            string addrCity = eFileParty.City;
            string addrState = eFileParty.State;
            string addrZip = eFileParty.ZipCode;
            // Country is passed to the match check but is not in the list above, so a country
            // alone does not count as address information.
            string addrCountry = eFileParty.Country;

            //Only add an address if there is new information for a party
            var flgPartyHasAddressInformation = partyAddressInfo.Any(x => !string.IsNullOrWhiteSpace(x));

            //Set up the specification to test if the Party and Address already exist in system
            PartyAddressMatchSpecification specAddressMatch = new PartyAddressMatchSpecification(party.PartyID,
                                                                                                 addr1,
                                                                                                 addr2,
                                                                                                 addrCity,
                                                                                                 addrState,
                                                                                                 addrZip,
                                                                                                 addrCountry);

            //If party has address information an check if Party and Address match is the same in the system.
            var flgAddressExists = flgPartyHasAddressInformation && _partyRepository.AddressExists(specAddressMatch);

            //If the party does not exist with the respective address then add it.
            if (flgPartyHasAddressInformation && !flgAddressExists)
            {
                // Values are stored as received, without the uppercasing CreateParty applies, and
                // the address type is left empty.
                cPartyAddress address = new cPartyAddress
                {
                    CreateByUserID = JailServiceUserPartyID,
                    ModifyByUserID = JailServiceUserPartyID,
                    Address1 = addr1,
                    Address2 = addr2,
                    City = addrCity,
                    State = addrState,
                    Zip = addrZip,
                    Country = addrCountry,
                    AddressType = "",
                    Active = true
                };

                party.Addresses.Add(address);
            }
        }

        /// <summary>
        /// Parties can have more than one address type mailing
        /// records (allows reporting for such) but still be the same party
        /// with same name / address(es).
        /// </summary>
        /// <param name="partyAddress"></param>
        /// <param name="p"></param>
        /// <returns>cPartyAddress</returns>
        public cPartyAddress DuplicatePartyAddress(cPartyAddress partyAddress, cParty p)
        {
            //Dup the address, with the Party, but minus the creation stuff, and typ
            cPartyAddress address = new cPartyAddress
            {
                CreateByUserID = JailServiceUserPartyID,
                ModifyByUserID = JailServiceUserPartyID,
                Active = true,
                Address1 = partyAddress.Address1,
                Address2 = partyAddress.Address2,
                City = partyAddress.City,
                State = partyAddress.State,
                Zip = partyAddress.Zip,
                Country = partyAddress.Country,
                PartyID = p.PartyID               
            };

            // No AddressType is copied, so the duplicate differs from the source only in its
            // creation fields and type; UpdateParty then commits it.
            p.Addresses.Add(address);

            this.UpdateParty(p);

            return address;
        }

        /// <summary>
        /// A null ID returns null, while an ID of zero or less throws through GetPartyByPartyId.
        /// </summary>
        public cParty GetByID(Nullable<int> partyId)
        {
            if (partyId.HasValue)
            {
                return GetPartyByPartyId((int)partyId);
            }

            return null;
        }

        public cParty GetByUserLogin(string userLogin)
        {
            return _partyRepository.GetByUserLogin(userLogin);
        }

        /// <summary>
        /// Checks the password by recomputing a salted hash with the party's UserGUID as the salt
        /// and comparing it with the stored UserPassword; each failure throws the same "Invalid
        /// User Login" ArgumentException, so callers cannot tell the cases apart.
        /// </summary>
        public cParty Login(string userLogin, string userPassword)
        {
            cParty party = _partyRepository.Login(userLogin, userPassword);

            if (party != null)
            {
                if (party.UserGUID != null)
                {
                    Password pe = new Password(userPassword, (int)party.UserGUID);
                    if (pe.ComputeSaltedHash() == party.UserPassword)
                    {
                        // After a successful check the party is reloaded by ID, and that reloaded
                        // record is the one returned.
                        party = _partyRepository.ItemById(party.PartyID);
                        // A blank auto-login code is replaced with a new GUID string and
                        // committed; an existing code is kept.
                        if (party.UserAutoLoginCode == null || string.IsNullOrWhiteSpace(party.UserAutoLoginCode) || string.IsNullOrEmpty(party.UserAutoLoginCode))
                        {
                            party.UserAutoLoginCode = Guid.NewGuid().ToString();
                            _partyRepository.Modify(party);
                            _partyRepository.UnitOfWork.CommitAndRefreshChanges();
                        }
                    }
                    else
                    {
                        throw new ArgumentException("Invalid User Login");
                    }
                }
                else
                {
                    throw new ArgumentException("Invalid User Login");
                }
            }
            else
            {
                throw new ArgumentException("Invalid User Login");
            }

            return party;
        }

        /// <summary>
        /// Signs in by user code alone with no password check; a code with no matching party throws
        /// ArgumentException.
        /// </summary>
        public cParty Login(string userCode)
        {
            cParty party = _partyRepository.Login(userCode);
            if (party == null)
            {
                throw new ArgumentException("Invalid User Login");
            }

            return party;
        }

        /// <summary>
        /// Parses the repository's recent-cases XML into MROCases and returns its items as an
        /// MROCase array; blank XML or any parsing or cast failure gives an empty array.
        /// </summary>
        public Benchmark.Domain.MainModule.Entities.MROCase[] UserRecentCases(int partyId)
        {
            MROCases m = new MROCases();

            string recentCasesXml = _partyRepository.GetUserRecentCases(partyId);

            if (!string.IsNullOrEmpty(recentCasesXml) && !string.IsNullOrWhiteSpace(recentCasesXml))
            {
                try
                {
                    // The catch also covers a deserialized object that is not an MROCases, which
                    // would otherwise fail this cast.
                    m = (MROCases)DeserializeXMLToObject(recentCasesXml, typeof(MROCases)) ?? new MROCases();
                }
                catch (Exception)
                {
                }

            }

            // If deserialising returned null, m is an empty collection here.
            return (MROCase[])m.ToArray(typeof(MROCase));
        }

        /// <summary>
        /// Serializes the input with XmlSerializer and returns the text; any exception during
        /// writing is swallowed and string.Empty is returned.
        /// </summary>
        private static string SerializeObjectToXML(Object input, Type type)
        {
            string output = string.Empty;

            // The serializer is built outside the try, so an unsupported type throws to the caller
            // instead of returning an empty string.
            XmlSerializer xsSubmit = new XmlSerializer(type);

            using (var sww = new StringWriter())
            {
                try
                {
                    using (XmlWriter writer = new XmlTextWriter(sww))
                    {
                        xsSubmit.Serialize(writer, input);
                        output = sww.ToString();
                    }
                }
                catch (Exception)
                {
                }

                sww.Close();
                sww.Dispose();
            }

            return output;
        }

        /// <summary>
        /// Returns the deserialized object, or null when deserialization throws; as above, a
        /// failure in the serializer constructor is not caught.
        /// </summary>
        private static Object DeserializeXMLToObject(string input, Type type)
        {
            Object output = null;

            XmlSerializer xsSubmit = new XmlSerializer(type);

            using (var sr = new StringReader(input))
            {
                try
                {
                    output = xsSubmit.Deserialize(sr);
                }
                catch (Exception)
                {
                }

                sr.Dispose();
            }

            return output;
        }
 
        /// <summary>
        /// Created for new mugshot ingester
        /// </summary>
        /// <param name="p"></param>
        /// <param name="caseId"></param>
        /// <returns></returns>
        public int AddPartyMugShotImage(cParty p, int caseId)
        {         
            // The image row takes its party ID from p.ID and is saved by marking the party
            // modified and committing.
            cPartyImage m = new cPartyImage { PartyID = p.ID, CaseID = caseId };

            p.Images.Add(m);

            _partyRepository.Modify(p);
            _partyRepository.UnitOfWork.CommitAndRefreshChanges();

            // PartyImageID is read only after the commit.
            return m.PartyImageID;
        }

        //Created for new mugshot ingester
        public void UploadPartyMugshot(int partyImageId, int caseId, byte[] imageBytes, int pageSequence)
        {
            // The document row points back to the party image through SourceTableID and
            // SourceTableName, always with the "MEDIA.JPG" extension and document sequence 1.
            cDocument d = new cDocument { SourceTableID = partyImageId, SourceTableName = "tblPartyImage", DocumentExtension = "MEDIA.JPG", PageSequence = pageSequence, DocumentSequence = 1 };

            _documentRepository.Add(d);

            // This first commit comes before the path lookup below because that lookup takes d.ID.
            _documentRepository.UnitOfWork.CommitAndRefreshChanges();

            string sharePath = "";
            string storePath = "";

            // The share and store paths come back through the ref arguments and are saved on the
            // document by a second commit.
            _documentRepository.GetImagePathForNewDocument(d.SourceTableName, (int)d.SourceTableID, "", d.ID, d.DocumentExtension, (int)d.PageSequence, ref sharePath, ref storePath);

            d.DocumentShare = sharePath;
            d.DocumentPath = storePath;

            _documentRepository.Modify(d);
            _documentRepository.UnitOfWork.CommitAndRefreshChanges();

            // The image bytes are written only after both commits, so when SaveImage returns
            // false, the document row with its paths is already saved when ApplicationException is
            // thrown.
            if (!_imageManagementService.SaveImage(d.DocumentID, imageBytes, "MEDIA.JPG", sharePath, storePath, true))
                throw new ApplicationException("Error Saving Image");

        }

        /// <summary>
        /// Returns the repository's jurisdiction query for the agency unexecuted, with no check on
        /// agencyID.
        /// </summary>
        public IQueryable<cAgencyJurisdiction> GetAgencyJurisdictions(int agencyID)
        {
            return _partyRepository.GetAgencyJurisdictions(agencyID);
        }
    }
}

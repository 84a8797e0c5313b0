/*
 * Gives the web layer one object for the signed-in party: rights checks, lookup lists, password
 * login and auto login, password change, logout and registration. Most methods hand a lambda and
 * one of the injected repository collections to BaseBussinessHelper.Execute, and usually pass
 * User.PartyId so results follow whoever is signed in. The login methods copy a stored user record
 * into User, set the session timeout, and call SetDatabase to choose the session's connection
 * string. LogOut sets PartyId back to 0, which ChangePassword treats as nobody signed in. Many
 * methods write a LogEntry before they act and update it with the result afterwards.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text.RegularExpressions;
using System.Web;
using Benchmark.Core;
// using Benchmark.Core.Extensions; (declared nowhere in the suite)
// using Benchmark.Core.Objects; (declared nowhere in the suite)
using Benchmark.Core.Entities;
using FENRIZA.AppServices;
using FENRIZA.Shared.Utilities;
using ElvaRo;
using BenchmarkCore.Models;

namespace Benchmark.Business {
    /// <summary>
    /// Every public method acts for the party in User.PartyId unless a party id, name, email or
    /// code is passed in. A PartyId of 0 is the signed-out state.
    /// </summary>
    public class CurrentUser : BaseBusiness {
        /// <summary>
        /// User repositories used for rights checks, credentials, password storage and the case and
        /// court lookups scoped to the signed-in party; the helper gets the whole collection with
        /// each call.
        /// </summary>
        private readonly IEnumerable<IUserRepository> _repository;
        /// <summary>
        /// Settings repositories: they supply the password policy values that ChangePassword reads
        /// and back the logged drop-down and staff lookups.
        /// </summary>
        private readonly IEnumerable<ISettings> _settingsRepository;
        /// <summary>
        /// Party service used for password history, calendar rights and registration activation.
        /// </summary>
        private readonly Party _partyService;
        /// <summary>
        /// A second user-repository collection of the same type as _repository, used by the plain
        /// lookup methods such as address types, countries and groups.
        /// </summary>
        private readonly IEnumerable<IUserRepository> _userRep;
        /// <summary>
        /// Used only by Register.
        /// </summary>
        private readonly IEnumerable<IParty> _partyRep;
        /// <summary>
        /// Used only by IPCanViewImages.
        /// </summary>
        private readonly CaseDocket _caseDocketService;
        private readonly IEnumerable<IWorkQueue> _workQueueRep;
        /// <summary>
        /// Connection, user, log, settings, cache and session go to the base class; the rest are
        /// kept in readonly fields that are never reassigned.
        /// </summary>
        public CurrentUser(
            ConnectionInfo connection,
            IUser user,
            IEnumerable<IUserRepository> repository,
            IEnumerable<ISettings> settingsRepository,
            IEnumerable<ILog> log,
            Party partyService,
            IEnumerable<IUserRepository> userRep,
            IEnumerable<IParty> partyRep,
            IEnumerable<IWorkQueue> workQueueRep,
            CaseDocket caseDocketService,
            ISetting settings,
            ICache cache,
            ISession session)
            : base(connection, user, log, settings, cache, session) {
                _repository = repository;
                _settingsRepository = settingsRepository;
                _partyService = partyService;
                _userRep = userRep;
                _partyRep = partyRep;
                _caseDocketService = caseDocketService;
                _workQueueRep = workQueueRep;
        }

        /// <summary>
        /// A quick, but not flexible way to check if the current user has right access.
        /// </summary>
        public bool CanAccess(string rightName, int partyId) {
            // Unlike the overload below, this checks the right for the partyId argument rather
            // than for the signed-in party, so a caller can ask about another party.
            return BaseBussinessHelper.Execute(_repository, x => x.CanAccess(partyId, rightName));
        }
        public bool CanAccess(string rightName) {
            // Same check against the signed-in party; when nobody is signed in, the id passed is
            // 0.
            return BaseBussinessHelper.Execute(_repository, x => x.CanAccess(User.PartyId, rightName));
        }
        public bool OnlyCanAccess(string rightName) {
            return BaseBussinessHelper.Execute(_repository, x => x.OnlyCanAccess(User.PartyId, rightName));
        }

        /// <summary>
        /// The lookups that pass User.PartyId return lists that depend on who is signed in.
        /// </summary>
        public CourtCaseTypes CaseTypes() {
            return BaseBussinessHelper.Execute(_repository, x => x.CaseTypes(User.PartyId));
        }

        public CourtTypeApplicationGroups CourtTypeApplications() {
            return BaseBussinessHelper.Execute(_repository, x => x.GetCourtTypeApplications(User.PartyId));
        }

        public decimal GetEscrowBalance() {
            return BaseBussinessHelper.Execute(_repository, x => x.GetEscrowBalanceForParty(User.PartyId));
        }

        /// <summary>
        /// Returns User when the change succeeds and null on any failure. The checks run in order
        /// and stop at the first one that fails. failedMessage gets the reason when a rule fails,
        /// but the catch leaves it untouched, so a null result with an unchanged message means a
        /// logged exception.
        /// </summary>
        public IUser ChangePassword(string oldPassword, string newPassword, string confirmPassword, ref string failedMessage, bool bypassOldPasswordCheck) {
            var logEntry = CreateLogEntry("CHANGEPASSWORD");
            // The three password arguments are logged only as a masked placeholder, so no
            // plain-text password reaches the log.
            logEntry.AddParam("oldPassword", "**********");
            logEntry.AddParam("newPassword", "**********");
            logEntry.AddParam("confirmPassword", "**********");
            logEntry.AddParam("bypassOldPasswordCheck", bypassOldPasswordCheck.ToString());
            var success = false;
            try {
                // The entry is written before any check, and every exit below sets ActionResult
                // and updates this same entry, so each attempt leaves one record.
                WriteLogEntry(logEntry);
                // PartyId 0 is the state that LogOut sets.
                if (User.PartyId == 0) {
                    failedMessage = "User Not Logged in.";
                    logEntry.ActionResult = success.ToString();
                    UpdateLogEntry(logEntry);
                    return null;
                }
                // Trim makes a whitespace-only password count as blank, so "   " fails here. A
                // null newPassword throws and ends in the catch.
                if (newPassword.Trim() == "") {
                    failedMessage = "New Password can not be blank.";
                    logEntry.ActionResult = success.ToString();
                    UpdateLogEntry(logEntry);
                    return null;
                }
                // Ordinal comparison, so case matters: "Abc1" against "abc1" fails.
                if (newPassword != confirmPassword) {
                    failedMessage = "New Password does not match Confirm Password.";
                    logEntry.ActionResult = success.ToString();
                    UpdateLogEntry(logEntry);
                    return null;
                }
                // The setting passes through ToString and then bool.Parse, so it must read "True"
                // or "False" (in any letter case). Any other text throws, and the attempt is
                // logged as ERROR.
                var securityRequirementResult = bool.Parse(BaseBussinessHelper.Execute(_settingsRepository, x => x.GetSettingValue("EnforceNewPasswordSecurity")).ToString());
                // The history check runs whether or not enforcement is on and may write into
                // failedMessage. Its result stops the change only when the setting is true.
                var meetsPreviousPasswordsRequirement = _partyService.IsNewPasswordValid(User.PartyId, newPassword, ref failedMessage);
                // check previous passwords
                if (securityRequirementResult && !meetsPreviousPasswordsRequirement) {
                    // We have failed message from calling IsNewPasswordValid
                    logEntry.ActionResult = success.ToString();
                    UpdateLogEntry(logEntry);
                    return null;
                }
                // Both the pattern and the readable rule text come from settings; on failure the
                // user sees the rule text, not the pattern.
                var regExCheck = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetSettingValue("PasswordRegEx")).ToString();
                var passwordsRequirementMessage =
                    BaseBussinessHelper.Execute(_settingsRepository, x => x.GetSettingValue("PasswordSecurityRequirement"))
                                       .ToString();
                // The @ is only an identifier prefix, so the setting's text is used as the pattern
                // unchanged. IsMatch succeeds when the pattern matches anywhere unless the pattern
                // itself anchors with ^ and $; for example, the pattern \d accepts "abc1".
                var matches = Regex.IsMatch(newPassword, @regExCheck);
                if (!matches) {
                    failedMessage = passwordsRequirementMessage;
                    logEntry.ActionResult = success.ToString();
                    UpdateLogEntry(logEntry);
                    return null;
                }

                // Loads the stored record for the signed-in party to get its login, salt
                // (UserGuid) and stored password.
                var user = BaseBussinessHelper.Execute(_repository, x => x.GetUserByPartyId(User.PartyId));
                if (user == null) {
                    failedMessage = "Party ID: " + User.PartyId + " not found.";
                    logEntry.ActionResult = success.ToString();
                    UpdateLogEntry(logEntry);
                    return null;
                }
                // The role fields are copied onto User here, before the remaining checks, so they
                // are refreshed even if the change fails later.
                User.UserRoleId = user.UserRoleId;
                User.RoleName = user.RoleName;
                User.RoleTypeID = user.RoleTypeID;

                // Ordinal comparison, so login "jsmith" with password "JSmith" passes this check.
                if (user.UserLogin == newPassword) {
                    failedMessage = "Password can not be the same as the login.";
                    logEntry.ActionResult = success.ToString();
                    UpdateLogEntry(logEntry);
                    return null;
                }
                // bypassOldPasswordCheck skips only the old-password test; every earlier rule
                // still applies.
                if (!bypassOldPasswordCheck) {
                    // The old password is salted with the record's UserGuid and hashed, and the
                    // result must equal the stored UserPassword.
                    var oldPasswordComputed = new Password(oldPassword, user.UserGuid);
                    if (oldPasswordComputed.ComputeSaltedHash() != user.UserPassword) {
                        // For a record whose UserGuid is 0, a hash mismatch is not final: the
                        // stored value is also compared with oldPassword as plain text,
                        // case-sensitively, and an exact match lets the change go on.
                        if (user.UserGuid == 0) {
                            if (String.Compare(user.UserPassword, oldPassword, false) != 0) {
                                failedMessage = "Old Password incorrect.";
                                logEntry.ActionResult = success.ToString();
                                UpdateLogEntry(logEntry);
                                return null;
                            }
                        } else {
                            // With any other UserGuid, a hash mismatch fails outright.
                            failedMessage = "Old Password incorrect.";
                            logEntry.ActionResult = success.ToString();
                            UpdateLogEntry(logEntry);
                            return null;
                        }
                    }
                }
                // This runs before the new hash is written, so anything it reads from the current
                // password is still the old value. The last-modified stamp comes next, then the
                // new salted hash.
                _partyService.PushCurrentPasswordToOld(User.PartyId);
                BaseBussinessHelper.Execute(_repository, x => x.ChangePasswordLastModified(User.PartyId));
                // The new hash is salted with the same UserGuid, which is the salt Login uses when
                // it checks this record.
                var newComputedPassword = new Password(newPassword, user.UserGuid);
                BaseBussinessHelper.Execute(_repository, x => x.ChangePassword(User.PartyId, newComputedPassword.ComputeSaltedHash())); //put the salted hash password from user object into database
                // success is set only after the write returns. An exception from any of the three
                // calls above leaves it false, and the method returns null.
                success = true;
                logEntry.ActionResult = success.ToString();
                UpdateLogEntry(logEntry);
            } catch (Exception ex) {
                // This path records the exception but gives the caller no message.
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
                UpdateLogEntry(logEntry);
            }

            if (!success) {
                return null;
            }
            return User;
        }

        public CourtCaseCourtTypes CourtTypes() {
            return BaseBussinessHelper.Execute(_repository, x => x.CourtTypes(User.PartyId));
        }

        public Statutes GetStatutes(DateTime startDate, DateTime endDate, string divisions = null, string parties = null) {
            // The logged lookups share one pattern: the entry is written before the call, gets
            // ERROR and the exception text on failure, and is updated in finally. On failure the
            // caller gets the empty collection created before the try rather than the exception.
            var logEntry = new LogEntry();
            logEntry.Action = "GET STATUTES FOR DROP DOWN";
            WriteLogEntry(logEntry);
            var statutes = new Statutes();
            try {
                // Null optional filters are passed to the repository unchanged.
                statutes = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetStatutesForDropDown(startDate, endDate, divisions, parties));
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                UpdateLogEntry(logEntry);
            }

            return statutes;
        }

        public Statutes GetStatutes() {
            // This overload goes to the user repository, scoped by the signed-in party, rather
            // than to the settings repository with a date range.
            return BaseBussinessHelper.Execute(_repository, x => x.Statutes(User.PartyId));
        }        

        public Parties GetPartiesByName(string lastName, string firstName, string partyType) {
            var logEntry = new LogEntry();
            logEntry.Action = "GET PARTIES BY NAME";
            WriteLogEntry(logEntry);
            var parties = new Parties();
            try {
                // Searches by name parts and party type through the settings repository; the
                // one-string overload below goes to _userRep instead.
                parties = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetPartiesByName(lastName, firstName, partyType));
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                UpdateLogEntry(logEntry);
            }

            return parties;
        }

        public Divisions GetDivisionsForDropDown() {
            var logEntry = new LogEntry();
            logEntry.Action = "GET DIVISIONS FOR DROP DOWN";
            WriteLogEntry(logEntry);
            var divisions = new Divisions();
            try {
                divisions = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetDivisionsForDropDown());
                logEntry.ActionResult = "SUCCESS";
                // The count goes into the log, for example "12 divisions loaded".
                logEntry.Result = divisions.Count + " divisions loaded";
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                UpdateLogEntry(logEntry);
            }

            return divisions;
        }

        /// <summary>
        /// Same logged pattern with five filters; the null ones are passed unchanged.
        /// </summary>
        public CourtCaseTypes GetCourtCaseTypesForDropDown(
            DateTime startDate, DateTime endDate, string divisions = null, string parties = null,
            string courtTypes = null) {
            var logEntry = new LogEntry();
            logEntry.Action = "GET COURT CASE TYPES";
            WriteLogEntry(logEntry);
            var caseTypes = new CourtCaseTypes();
            try {
                caseTypes =
                    BaseBussinessHelper.Execute(
                        _settingsRepository, x => x.GetCourtCaseTypesForDropDown(startDate, endDate, divisions, parties, courtTypes));
                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = caseTypes.Count + " Court case types returned.";
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                WriteLogEntry(logEntry);
            }

            return caseTypes;
        }

        /// <summary>
        /// A null courtTypes is passed to the repository as is.
        /// </summary>
        public WebCasePartyTypes GetCasePartyTypes(string courtTypes = null) {
            var logEntry = new LogEntry();
            logEntry.Action = "GET CASE PARTY TYPES";
            WriteLogEntry(logEntry);
            var casePartyTypes = new WebCasePartyTypes();
            try {
                casePartyTypes =
                    BaseBussinessHelper.Execute(
                        _settingsRepository, x => x.GetCasePartyTypes(courtTypes));
                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = casePartyTypes.Count + " Case party types returned.";
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                WriteLogEntry(logEntry);
            }

            return casePartyTypes;
        }

        public Lookups GetAddressTypes() {
            // These lookups pass no party id, so every user gets the same result.
            return BaseBussinessHelper.Execute(_userRep, x => x.GetAddressTypes());
        }

        public Lookups GetCountries() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetCountries());
        }

        public Parties GetPartiesByName(string name) {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetPartiesByName(name));
        }

        public Lookups GetStates() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetStates());
        }

        public Lookups GetLoanTypes() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetLoanTypes());
        }

        public CourtStaffs GetLawFirms() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetLawFirms());
        }

        public Lookups GetCounties() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetCounties());
        }

        public CourtStaffs GetAttorneys() {
            // The signed-in party's id is passed as the firm whose attorneys are listed.
            return BaseBussinessHelper.Execute(_userRep, x => x.GetAttorneysForLawFirm(User.PartyId));
        }

        public Lookups GetPropertyTypes() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetPropertyTypes());
        }

        public Lookups GetSubdivisions() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetSubdivisions());
        }

        public Lookups GetCaseStatus() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetCaseStatus());
        }

        public Lookups GetAnnotationPresets() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetAnnotationPresets());
        }

        public CourtTypeGroups GetCourtTypeGroups() {
            // These group lookups are scoped to User.PartyId.
            return BaseBussinessHelper.Execute(_userRep, x => x.GetCourtTypeGroups(User.PartyId));
        }

        public CaseTypeGroups GetCaseTypeGroups() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetCaseTypeGroups(User.PartyId));
        }

        public DivisionGroups GetDivisionGroups() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetDivisionGroups(User.PartyId));
        }

        public Lookups GetBreachStatements() {
            return BaseBussinessHelper.Execute(_userRep, x => x.GetBreachStatements(User.PartyId));
        }

        /// <summary>
        /// Calls a different repository method from GetActiveJudges below; each keeps its own log
        /// action.
        /// </summary>
        public CourtStaffs GetActiveJudicialUsers() {
            var logEntry = new LogEntry();
            logEntry.Action = "GET ACTIVE JUDICIAL USERS";
            WriteLogEntry(logEntry);
            var judges = new CourtStaffs();
            try {
                judges = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetActiveJudicialUsers());
                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = judges.Count + " Active Judges Found";
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                UpdateLogEntry(logEntry);
            }

            return judges;
        }

        public CourtStaffs GetActiveJudges() {
            var logEntry = new LogEntry();
            logEntry.Action = "GET ACTIVE JUDGES";
            WriteLogEntry(logEntry);
            var judges = new CourtStaffs();
            try {
                judges = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetActiveJudges());
                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = judges.Count + " Active Judges Found";
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                UpdateLogEntry(logEntry);
            }

            return judges;
        }

        /// <summary>
        /// The only staff lookup here filtered by the signed-in party's access.
        /// </summary>
        public CourtStaffs GetActiveJudgesByPartyAccess() {
            var logEntry = new LogEntry();
            logEntry.Action = "GET ACTIVE JUDGES BY PARTY ACCESS";
            WriteLogEntry(logEntry);
            var judges = new CourtStaffs();
            try {
                judges = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetActiveJudgesByPartyAccess(User.PartyId));
                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = judges.Count + " Active Judges By PArty Access Found";
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                UpdateLogEntry(logEntry);
            }

            return judges;
        }

        /// <summary>
        /// Looks up the party by email without logging and returns whatever the repository gives.
        /// </summary>
        public Core.Party GetPartyByEmail(string email) {
            return BaseBussinessHelper.Execute(_repository, x => x.GetPartyByEmail(email));
        }

        public Core.Party GetPartyByUsername(string username) {
            return BaseBussinessHelper.Execute(_repository, x => x.GetPartyByUsername(username));
        }

        public CourtStaffs GetDocumentTemplateSignatureParties() {
            return BaseBussinessHelper.Execute(_repository, x => x.GetDocumentTemplateSignatureParties());
        }

        /// <summary>
        /// Same logged pattern; the variable named judges holds the clerks.
        /// </summary>
        public CourtStaffs GetActiveClerks() {
            var logEntry = new LogEntry();
            logEntry.Action = "GET ACTIVE CLERKS";
            WriteLogEntry(logEntry);
            var judges = new CourtStaffs();
            try {
                judges = BaseBussinessHelper.Execute(_settingsRepository, x => x.GetActiveClerks());
                logEntry.ActionResult = "SUCCESS";
                logEntry.Result = judges.Count + " Active Clerks Found";
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
            } finally {
                UpdateLogEntry(logEntry);
            }

            return judges;
        }

        public bool IPCanViewImages() {
            // Passes the whole User object rather than only the party id.
            return _caseDocketService.IPCanViewImages(User);           
        }

        /// <summary>
        /// Checks a password. A normal login fills the shared User; a cashier login leaves User's
        /// identity alone and stores a separate User in Session["WebCashier"]. Returns User
        /// whenever the password matched, including for a cashier, and null otherwise.
        /// </summary>
        public IUser Login(string username, string password, bool cashier = false) {
            LogEntry logEntry = null;
            
            if(!cashier) {
                // Different action names keep cashier and normal attempts apart in the log; the
                // cashier flag is also passed to WriteLogEntry and UpdateLogEntry.
                logEntry = CreateLogEntry("LOGIN");
            } else {
                logEntry = CreateLogEntry("CASHIERLOGIN");
            }

            logEntry.AddParam("UserName", username);
            logEntry.AddParam("Password", "**********");
            var success = false;
            try {
                WriteLogEntry(logEntry, cashier);
                // A PartyId above 0 on the returned record is read as "user found".
                var givenUser = BaseBussinessHelper.Execute(_repository, x => x.GetUserByUserName(username));
                
                // We got a user back
                if(givenUser.PartyId > 0) {
                    // The given password is salted with the record's UserGuid and hashed, then
                    // compared with the stored value.
                    var newComputedPassword = new Password(password, givenUser.UserGuid);

                    if (newComputedPassword.ComputeSaltedHash() == givenUser.UserPassword) {
                        success = true;
                    }
                }             
                // Fallback that does not depend on PartyId: when hashing did not match and
                // UserGuid is 0, an exact, case-sensitive plain-text match with the stored
                // UserPassword also counts.
                if (!success && givenUser.UserGuid == 0 && string.Compare(givenUser.UserPassword, password, false) == 0) {
                    success = true;
                }
                if (success) {
                    if (!cashier) {
                        // Only these four fields are set here; the role fields follow after the
                        // timeout below.
                        User.PartyId = givenUser.PartyId;
                        User.DisplayName = givenUser.DisplayName;
                        User.PrimaryPartyType = givenUser.PrimaryPartyType;
                        User.EmailAddress = givenUser.EmailAddress;
                    } else {
                        var cashierUser = new User {
                            PartyId = givenUser.PartyId,
                            DisplayName = givenUser.DisplayName,
                            PrimaryPartyType = givenUser.PrimaryPartyType,
                            EmailAddress = givenUser.EmailAddress
                        };
                        // The cashier's identity is kept in session, apart from User.
                        Session["WebCashier"] = cashierUser;
                    }
                } else {
                    if(cashier) {
                        // A failed cashier attempt still overwrites Session["WebCashier"], with
                        // PartyId 0 and blank names but the email of the record that was found.
                        var cashierUser = new User {
                            PartyId = 0,
                            DisplayName = "",
                            PrimaryPartyType = "",
                            EmailAddress = givenUser.EmailAddress
                        };
                        Session["WebCashier"] = cashierUser;
                    }
                }
                // Also set on failure. For example, a Timeout of 45 gives 45 minutes, and 0 or a
                // negative value gives 20.
                Session.Timeout = (givenUser.Timeout > 0 ? givenUser.Timeout : 20); // session timeout in minutes
                if (success && !cashier) {
                    // set role id for right type.
                    User.UserRoleId = givenUser.UserRoleId;
                    User.RoleName = givenUser.RoleName;
                    User.RoleTypeID = givenUser.RoleTypeID;
                }
                // SetDatabase runs on every outcome that reaches this point, whether the login
                // succeeded or failed, cashier or not.
                SetDatabase();
                logEntry.ActionResult = success.ToString();
                UpdateLogEntry(logEntry, cashier);
                User.ClearPreviousSession();
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
                UpdateLogEntry(logEntry);
            }

            // An exception leaves success false, so the caller gets null.
            if (!success) { 
                return null; 
            }

            return User;
        }

        /// <summary>
        /// The chained assignment sends User.CanAccess("UseJudicialDB") through the
        /// HasRightsToJudicialDatabase setter into AppSetting.UseJudicialDB and also stores it in
        /// the HttpContext session. The getter then reads that value back to pick
        /// Session["UserConnectionString"]: the JudicialConnectionString app setting when true, the
        /// default connection string otherwise.
        /// </summary>
        private void SetDatabase() {
            HttpContext.Current.Session["Current.CurrentUser.UseJudicialDB"] = 
                HasRightsToJudicialDatabase = User.CanAccess("UseJudicialDB");
            if (HasRightsToJudicialDatabase) {
                Session["UserConnectionString"] = AppSetting.AsString("JudicialConnectionString");
            } else {
                Session["UserConnectionString"] = AppSetting.ConnectionString;
            }
        }

        /// <summary>
        /// Plain lookup with no logging, unlike the code-based Login below, which uses the same
        /// repository call.
        /// </summary>
        public User GetUserByUserCode(string uc) {
            return BaseBussinessHelper.Execute(_repository, x => x.GetUserByUserCode(uc));
        }

        /// <summary>
        /// Auto login by user code with no password. Any record with PartyId above 0 signs in, and
        /// all seven identity and role fields are copied.
        /// </summary>
        public IUser Login(string userCode) {
            bool success = false;
            var logEntry = CreateLogEntry("AUTO LOGIN");
            logEntry.AddParam("UserCode", userCode);
            try {
                WriteLogEntry(logEntry);
                var givenUser = BaseBussinessHelper.Execute(_repository, x => x.GetUserByUserCode(userCode));
                if (givenUser.PartyId > 0) {
                    success = true;
                    User.PartyId = givenUser.PartyId;
                    User.DisplayName = givenUser.DisplayName;
                    User.PrimaryPartyType = givenUser.PrimaryPartyType;
                    User.EmailAddress = givenUser.EmailAddress;
                    User.UserRoleId = givenUser.UserRoleId;
                    User.RoleName = givenUser.RoleName;
                    User.RoleTypeID = givenUser.RoleTypeID;
                }
                // Set even when no user was found; for example, a Timeout of 0 gives 20 minutes.
                Session.Timeout = (givenUser.Timeout > 0 ? givenUser.Timeout : 20); // session timeout in minutes
                User.UserRoleId = givenUser.UserRoleId;
                SetDatabase();
                logEntry.ActionResult = success.ToString();
                UpdateLogEntry(logEntry);
                User.ClearPreviousSession();
            } catch (Exception ex) {
                logEntry.ActionResult = "ERROR";
                logEntry.ErrorInfo = ex.ToString();
                UpdateLogEntry(logEntry);
            }

            if (!success) { return null; }

            return User;
        }

        /// <summary>
        /// Backed by AppSetting.UseJudicialDB rather than by a field of this instance, so it reads
        /// whatever value was last set there.
        /// </summary>
        public bool HasRightsToJudicialDatabase {
            get { return AppSetting.UseJudicialDB; }
            set { AppSetting.UseJudicialDB = value; }
        }

        /// <summary>
        /// The entry is written as SUCCESS before anything is cleared. Setting PartyId to 0 makes
        /// later ChangePassword calls fail as not logged in. Session.Clear also removes WebCashier
        /// and UserConnectionString. Application["ConnectionInfo"] is ASP.NET application-wide
        /// state, not per-session.
        /// </summary>
        public void LogOut() {
            var logEntry = new LogEntry();
            logEntry.Action = "LOGOUT";
            logEntry.ActionResult = "SUCCESS";
            WriteLogEntry(logEntry);
            User.PartyId = 0;
            User.DisplayName = "";
            User.PrimaryPartyType = "";
            Session.Clear();
            HttpContext.Current.Application["ConnectionInfo"] = null;
        }

        public bool CanEditPartyCalendars() {
            return _partyService.CanEditPartyCalendars(User.PartyId);
        }

        /// <summary>
        /// Uses the partyId argument, not the signed-in party.
        /// </summary>
        public WebValidationItem GetWebValidation(int partyId) {
            return BaseBussinessHelper.Execute(_repository, x => x.GetWebValidation(partyId));
        }

        public void SetWebValidation(int partyId, string validation) {
            BaseBussinessHelper.Execute(_repository, x => x.SetWebValidation(partyId, validation));
        }

        /// <summary>
        /// Returns one output for each repository Register call: one for Public and Attorney, two
        /// for AttorneyBureau, and an empty list for any other type. Answer holds the repository's
        /// string result.
        /// </summary>
        public List<RegisterOutput> Register(RegisterModel model) {
            var ret = new List<RegisterOutput>();
            if (model.registerType == RegisterType.Public) {
                // Public sends only contact details and password; the address, bar-number and firm
                // arguments are null, and the firm id is 0.
                var result = BaseBussinessHelper.Execute(_partyRep, x => x.Register(model.email, model.firstName, model.lastName, model.password, model.phone, RegisterType.Public.ToString(), null, null, null, null, null, null, null, 0));
                ret.Add(new RegisterOutput {
                    Answer = result,
                    RegisterType = RegisterType.Public
                });
            } else if(model.registerType == RegisterType.Attorney) {
                // model.lawFirm is passed as the firm id.
                var result = BaseBussinessHelper.Execute(_partyRep, x => x.Register(model.email, model.firstName, model.lastName, model.password, model.phone, RegisterType.Attorney.ToString(), model.userName, model.address, model.address2, model.city, model.state, model.zip, model.barNumber, model.lawFirm));
                ret.Add(new RegisterOutput
                {
                    Answer = result,
                    RegisterType = RegisterType.Attorney
                });
            } else if (model.registerType == RegisterType.AttorneyBureau) {
                // The firm is registered first, from the lawFirm* fields, with no first name.
                var result = BaseBussinessHelper.Execute(_partyRep, x => x.Register(model.lawFirmEmail, null, model.lawFirmName, model.lawFirmPassword, model.lawFirmPhone, RegisterType.AttorneyBureau.ToString(), model.lawFirmUserName, model.lawFirmAddress, model.lawFirmAddress2, model.lawFirmCity, model.lawFirmState, model.lawFirmZip, null, 0));
                ret.Add(new RegisterOutput
                {
                    Answer = result,
                    RegisterType = RegisterType.AttorneyBureau
                });

                // take the law firm public id and register the attorney
                var resultId = ret[0].Answer;
                // The firm's Answer is parsed as its id, so "1234" links the attorney to firm
                // 1234. Non-numeric text leaves id at 0, and the attorney is registered with firm
                // id 0.
                var id = 0;
                int.TryParse(resultId, out id);
                // The attorney is registered second so that it can use the firm id parsed above.
                result = BaseBussinessHelper.Execute(_partyRep, x => x.Register(model.email, model.firstName, model.lastName, model.password, model.phone, RegisterType.Attorney.ToString(), model.userName, model.address, model.address2, model.city, model.state, model.zip, model.barNumber, id));
                ret.Add(new RegisterOutput
                {
                    Answer = result,
                    RegisterType = RegisterType.Attorney
                });

            }
            return ret;
        }

        public string ActivateRegistration(int partyid) {
            // Activates the party given by partyid, not the signed-in party.
            return _partyService.ActivateRegistration(partyid);
        }

    }
}

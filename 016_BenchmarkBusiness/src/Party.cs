/*
 * Serves court party data to the web layer. It loads a party record, masks each personal field the
 * current user may not view, and can then add cases, charges, fees, events, names, addresses and
 * images through the repository sequence and the search service. Password checks build a cGlobal
 * with data layer, settings and a cParty inside a using block, and route that object's message-box
 * prompts into the log. AddCaseParty creates or links parties on a case from e-filing models. Most
 * operations write a log entry before the work and update it with the result or error afterwards.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Benchmark.Core;
using Benchmark.Core.Model;
using FENRIZA.AppServices;
using FENRIZA.Court.Business;
using SearchType = Benchmark.Core.SearchType; // 010 FENRIZA.Court.Business has an enum of the same name
using FastMember; // was FENRIZA.Shared.FastMember, the vendored copy of the FastMember package
using FENRIZA.SharedRemoting;

namespace Benchmark.Business
{
    public class Party : BaseBusiness
    {
        /// <summary>
        /// Sequence of party repositories. Every data call in this class goes through
        /// BaseBussinessHelper.Execute with this sequence and a lambda naming the repository
        /// method.
        /// </summary>
        private IEnumerable<IParty> _repository;
        /// <summary>
        /// Used only to fetch a party's emails in the tab-based LoadParty when the user has the
        /// email access right and the party has none.
        /// </summary>
        private IEnumerable<IUserRepository> _userRep;
        /// <summary>
        /// Runs the party-id case search behind GetCases.
        /// </summary>
        private Search _searchService;
        /// <summary>
        /// Used only by AddCaseParty, to check that the current user is involved in the case before
        /// anything is written.
        /// </summary>
        private CourtCase _courtCaseService;

        public Party(ConnectionInfo connection, IUser user, IEnumerable<IParty> repository
            , IEnumerable<ILog> log, IEnumerable<IUserRepository> userRep, Search searchService
            , CourtCase courtCaseService, ISetting settings, ICache cache) : base(connection, user, log, settings, cache)
        {
            _repository = repository;
            _userRep = userRep;
            _searchService = searchService;
            _courtCaseService = courtCaseService;
        }

        public PartyCaseFees CaseFees(int partyId)
        {
            return new PartyCaseFees();
        }

        /// <summary>
        /// Picks the date-of-birth format. It returns "yyyy" when the user lacks the right to see
        /// full dates. With courtType "CR", a user holding neither "WebViewDOBCR" nor "WebViewDOB"
        /// gets "yyyy", so a birth date in March 1980 shows as "1980". Holding either right gives
        /// "MM/dd/yyyy". An empty or null courtType checks only "WebViewDOB".
        /// </summary>
        public string GetDBOFormat(string courtType)
        {
            if (!string.IsNullOrEmpty(courtType))
            {
                if (!User.CanAccess($@"WebViewDOB{courtType}") && !User.CanAccess($@"WebViewDOB"))
                    return "yyyy";

                return "MM/dd/yyyy";
            }
            else
            {
                if (!User.CanAccess($@"WebViewDOB"))
                    return "yyyy";

               return "MM/dd/yyyy";
            }
        }

        /// <summary>
        /// Checks a proposed password against the party's rules using the cParty object. The rule
        /// text comes back through passwordSecurityRequirement. Any exception is logged as ERROR
        /// and the method then returns false, so callers cannot tell a failure from a rejected
        /// password.
        /// </summary>
        public bool IsNewPasswordValid(int partyId, string newPassword, ref string passwordSecurityRequirement)
        {
            var isValid =false;
            var log = CreateLogEntry("IS NEW PASSWORD VALID");
            log.AddParam("PartyId", partyId);

            log.AddParam("NewPassword", "***********"); // Never log Password
            WriteLogEntry(log);

            try
            {
                using (var g = new cGlobal())
                {
                    // The delegate is set before the data layer and settings load, so any prompt
                    // raised while loading goes to MessageBoxHandler, which logs it and answers
                    // Cancel, instead of opening a dialog.
                    var showMessageBox = new ShowMessageBox(MessageBoxHandler);
                    g.SetShowMessageBoxDelegate(showMessageBox);

                    // DataLayer is assigned before g.Load, which runs next; g.Settings is then
                    // loaded for the same settings group.
                    g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0);
                    g.Load(Connection.SettingsGroup, false);
                    g.Settings.Load(Connection.SettingsGroup);

                    var _party = new cParty(g.DataLayer.DataBase, g);
                    // The party must be loaded by id before the password check, because the check
                    // runs against this loaded party's record.
                    _party.ToBaseItem().Load(partyId);

                    isValid = _party.IsNewPasswordValid(newPassword,ref passwordSecurityRequirement);
                }

                log.ActionResult = isValid.ToString();
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();

                UpdateLogEntry(log);
            }
            
            return isValid;
        }

        /// <summary>
        /// Same cGlobal and cParty setup as IsNewPasswordValid. On any exception it logs ERROR and
        /// returns false, which reads as "not expired".
        /// </summary>
        public bool IsPasswordExpired(int partyId)
        {
            var isExpired = false;

            var log = CreateLogEntry("IS PASSWORD EXPIRED");
            log.AddParam("PartyID", partyId);
            WriteLogEntry(log);
            try
            {
                using (var g = new cGlobal())
                {
                    var showMessageBox = new ShowMessageBox(MessageBoxHandler);
                    g.SetShowMessageBoxDelegate(showMessageBox);

                    g.DataLayer = new CourtDataLayer(true, Connection.ConnectionString, true, 0);
                    g.Load(Connection.SettingsGroup, false);
                    g.Settings.Load(Connection.SettingsGroup);

                    var _party = new cParty(g.DataLayer.DataBase, g);
                    _party.ToBaseItem().Load(partyId);

                    isExpired = _party.IsPasswordExpired();
                }

                log.ActionResult = isExpired.ToString();
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();

                UpdateLogEntry(log);
            }

            return isExpired;
        }

        /// <summary>
        /// Loads one party for display, with the extra data chosen by section. Fields the user may
        /// not view are replaced: blocked address lines become "N/A" for DisplayAddress and
        /// Address1 and empty for the rest. An exception is logged and rethrown, and the finally
        /// block updates the log exactly once either way.
        /// </summary>
        public Core.Party LoadParty(int id, bool attorney, PartySection section, string courtType = "")
        {
            var log = CreateLogEntry("VIEW PARTY");
            log.AddParam("Party Id", id);

            WriteLogEntry(log);

            Core.Party party = null;

            try
            {

                party = BaseBussinessHelper.Execute(_repository, x => x.GetParty(id, attorney));
                string na = "N/A";

                party.DisplayAddress = User.WebViewAddress ? party.DisplayAddress : na;
                party.Address1 = User.WebViewAddress ? party.Address1 : na;
                party.Address2 = User.WebViewAddress ? party.Address2 : "";
                party.City = User.WebViewAddress ? party.City : "";
                party.State = User.WebViewAddress ? party.State : "";
                party.Zip = User.WebViewAddress ? party.Zip : "";
                // Nested conditional. Without WebViewDOB the result is "N/A". With it, an unset
                // DOB equal to DateTime.MinValue also gives "N/A", and any other date is formatted
                // with GetDBOFormat for courtType.
                party.DateOfBirth = User.WebViewDOB ? party.DOB == DateTime.MinValue ? na : party.DOB.ToString(GetDBOFormat(courtType)) : na;
                party.SSN = User.WebViewSSN ? party.SSN : na;
                party.DriversLicenseNumber = User.WebViewDriverLicenseNumber ? party.DriversLicenseNumber : na;
                party.Height = User.WebViewHeight ? party.Height : na;
                party.Weight = User.WebViewWeight ? party.Weight : na;
                party.EyeColor = User.WebViewEyeColor ? party.EyeColor : na;
                party.HairColor = User.WebViewHairColor ? party.HairColor : na;
                party.IdentifyingCharacteristics = User.WebViewOther ? party.IdentifyingCharacteristics : na;


                // Applied after the per-field flags, so an anonymous user sees "N/A" for these
                // four fields even when the matching view right would allow them.
                if (User.IsAnonymous)
                {
                    party.DisplayAddress = na;
                    party.DriversLicenseNumber = na;
                    party.SSN = na;
                    party.EmailAddress = na;
                }

                log.ActionResult = "SUCCES";
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                throw;
            }
            finally
            {
                UpdateLogEntry(log);
            }

            //If section for case information is requested do add case information
            switch (section)
            {
                // Case-derived sections are filled only when PrimaryPartyType is blank. A party
                // with any primary type gets no cases, charges, events or fees here.
                case PartySection.Cases:
                    if (string.IsNullOrWhiteSpace(party.PrimaryPartyType))
                    {
                        party.Cases = GetCases(id, party.SPN);
                    }

                    break;
                case PartySection.Charges:
                    if (string.IsNullOrWhiteSpace(party.PrimaryPartyType))
                    {
                        // Each case is reduced to a number and id pair before Distinct. Duplicates
                        // are therefore removed by CaseSearchResult's own equality, not by the
                        // full case row.
                        var caseSelect = GetCases(id, party.SPN).Select(x => new CaseSearchResult { CaseNumber = x.CaseNumber, CaseId = x.CaseId });
                        var distinctCases = caseSelect.Distinct();
                        party.CaseCharges = GetCharges(distinctCases);
                    }

                    break;
                case PartySection.Events:
                    if (string.IsNullOrWhiteSpace(party.PrimaryPartyType))
                    {
                        var caseSelect = GetCases(id, party.SPN).Select(x => new CaseSearchResult { CaseNumber = x.CaseNumber, CaseId = x.CaseId });
                        var distinctCases = caseSelect.Distinct();
                        party.CaseEvents = GetCourtEvents(distinctCases);
                    }
                    break;
                case PartySection.Fees:
                    if (string.IsNullOrWhiteSpace(party.PrimaryPartyType))
                    {
                        var caseSelect = GetCases(id, party.SPN).Select(x => new CaseSearchResult { CaseNumber = x.CaseNumber, CaseId = x.CaseId });
                        var distinctCases = caseSelect.Distinct();
                        party.CaseFees = GetPartyCaseFees(distinctCases);
                    }
                    break;
                case PartySection.AdditionalInformation:
                    // Names and addresses are fetched separately only when GetParty returned none.
                    // A party that already carries some keeps them unchanged.
                    if (party.Names.Count == 0)
                    {
                        party.Names = GetNames(id);
                    }

                    if (party.Addresses.Count == 0)
                    {
                        party.Addresses = GetPartyAddresses(id);
                    }
                    break;
            }

            // Images are loaded for every non-anonymous caller, whatever section was requested.
            // SetPartyImage then picks the image id to show.
            if (!User.IsAnonymous)
            {
                party.Images = GetImages(id);

                if (party.Images.Count > 0)
                    SetPartyImage(party);
            }

            return party;
        }

        public void EditPartyAddress(Core.PartyAddress address)
        {
            // The current user's party id is passed along with the address, so the repository
            // receives who made the edit.
            BaseBussinessHelper.Execute(_repository, x => x.EditPartyAddress(address, User.PartyId));
        }

        /// <summary>
        /// Returns a case party's template attributes with their values. Each row's value is read
        /// by reflection: FastMember looks up, on the same row object, the member whose name is in
        /// that row's FieldName.
        /// </summary>
        public List<TemplateObject> GetCasePartyAdditionalAttributes(int casePartyId, string courtType)
        {
            var customList = new List<TemplateObject>();
            TemplateObjectRetrieves collection = null;


            // The accessor is built once for the row type and reused for every row in the loop.
            var accessor = FastMember.TypeAccessor.Create(typeof(TemplateObjectRetrieve));
            collection = BaseBussinessHelper.Execute(_repository, x => x.GetCasePartyAdditionalAttributes(casePartyId, courtType));

            foreach (var item in collection)
            {
                customList.Add(new TemplateObject
                {
                    FieldName = item.FieldName,
                    FieldQuestion = item.FieldQuestion,
                    ObjectType = item.ObjectType,
                    RowSequence = item.RowSequence,
                    TemplateId = item.TemplateId,
                    TemplateObjectId = item.TemplateObjectId,
                    FieldValue = accessor[item, item.FieldName]?.ToString()
                });
            }

            return customList;
        }

        /// <summary>
        /// Tab-based version of LoadParty. It masks more fields than the section version, including
        /// country, address type and phone. With partyCard true it returns right after masking,
        /// with no cases, names, addresses or images.
        /// </summary>
        public Core.Party LoadParty(int id, bool attorney, bool partyCard = false, string courtType = "", string tab="")
        {
            var log = CreateLogEntry("VIEW PARTY");
            log.AddParam("Party Id", id);

            WriteLogEntry(log);

            Core.Party party = null;

            try
            {

                party = BaseBussinessHelper.Execute(_repository, x => x.GetParty(id, attorney));
                string na = "N/A";

                party.DisplayAddress = User.WebViewAddress ? party.DisplayAddress : na;
                party.Address1 = User.WebViewAddress ? party.Address1 : na;
                party.Address2 = User.WebViewAddress ? party.Address2 : "";
                party.City = User.WebViewAddress ? party.City : "";
                party.State = User.WebViewAddress ? party.State : "";
                party.Zip = User.WebViewAddress ? party.Zip : "";
                party.Country = User.WebViewAddress ? party.Country : "";
                party.AddressType = User.WebViewAddress ? party.AddressType : "";
                party.DateOfBirth = User.WebViewDOB ? party.DOB == DateTime.MinValue ? na : party.DOB.ToString(GetDBOFormat(courtType)) : na;
                party.SSN = User.WebViewSSN ? party.SSN : na;
                party.DriversLicenseNumber = User.WebViewDriverLicenseNumber ? party.DriversLicenseNumber : na;
                party.Height = User.WebViewHeight ? party.Height : na;
                party.Weight = User.WebViewWeight ? party.Weight : na;
                party.EyeColor = User.WebViewEyeColor ? party.EyeColor : na;
                party.HairColor = User.WebViewHairColor ? party.HairColor : na;
                party.IdentifyingCharacteristics = User.WebViewOther ? party.IdentifyingCharacteristics : na;
                party.Phone = User.WebViewPhoneNumber ? party.Phone : na;
                // Emails come from the user repository only when the user holds
                // "WebPartyEmailAddressAccess" and GetParty returned no emails.
                if (User.CanAccess("WebPartyEmailAddressAccess"))
                {
					if (party.Emails == null || party.Emails.Count == 0)
					{
						party.Emails = BaseBussinessHelper.Execute(_userRep, x => x.GetUserEmail(id));
					}
				}
                
                if (User.IsAnonymous)
                {
                    party.DisplayAddress = na;
                    party.DriversLicenseNumber = na;
                    party.SSN = na;
                    party.EmailAddress = na;
                }

                log.ActionResult = "SUCCESS";
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();
                throw;
            }
            finally
            {
                UpdateLogEntry(log);
            }

            if (!partyCard)
            {
                if (string.IsNullOrWhiteSpace(party.PrimaryPartyType))
                {
                    // Cases are always filled here for a party with a blank primary type. Only tab
                    // "charge", "fee" or "event" adds the matching data; any other tab value,
                    // including the default empty string, adds nothing more.
                    party.Cases = GetCases(id, party.SPN);
                    var distinctCases = party.Cases.Select(x => new CaseSearchResult { CaseNumber = x.CaseNumber, CaseId = x.CaseId }).Distinct();
                    switch (tab)
                    {
                        case "charge": party.CaseCharges = GetCharges(distinctCases); break;
                        case "fee": party.CaseFees = GetPartyCaseFees(distinctCases); break;
                        case "event": party.CaseEvents = GetCourtEvents(distinctCases); break;
                    }
                }

                if (party.Names.Count == 0)
                {
                    party.Names = GetNames(id);
                }
                if (party.Addresses.Count == 0)
                {
                    party.Addresses = GetPartyAddresses(id);
                }

                if (!User.IsAnonymous)
                {
                    party.Images = GetImages(id);

                    if (party.Images.Count > 0)
                        SetPartyImage(party);
                }
            }

            return party;
        }

        /// <summary>
        /// Returns false at once for a model with a positive party id. Otherwise it returns true
        /// when the last name, or the address, city, zip or state of the first address, is blank. A
        /// missing address list counts as blank, so the result is true.
        /// </summary>
        public bool ValidateParty(eFilePartyModel model)
        {
            if (model.partyid > 0)
            {
                return false;
            }

            var address = model.addresses?.FirstOrDefault();

            var validateForBlankProperties = new []
            {
                model.lastname,
                address?.address,
                address?.city,
                address?.zip,
                address?.state,
            };

            // Because of the null-conditional reads above, a model with no addresses has nulls in
            // the array. Those nulls count as blank, so the result is true.
            return validateForBlankProperties.Any(x=>string.IsNullOrWhiteSpace(x));
        }

        /// <summary>
        /// Adds e-filed parties to a case. It does nothing unless the user is involved in the case,
        /// holds "WebCanAddSelfCasePartiesOnly" and passes at least one model.
        /// </summary>
        public void AddCaseParty(int caseId, List<eFilePartyModel> models)
        {
            if (!_courtCaseService.InvolvedInCase(caseId) || !User.CanAccess("WebCanAddSelfCasePartiesOnly") || models.Count == 0) return;
            
                using (cGlobal g = CreateGlobal())
                {
                cCase c = new cCase(g.Database, g);
                c.Load(caseId);

                foreach (eFilePartyModel model in models)
                {
                    // Models with a blank last name or party type are skipped silently. The other
                    // models still go through.
                    if (!string.IsNullOrWhiteSpace(model.lastname) && !string.IsNullOrWhiteSpace(model.partyType))
                    {
                        cParty party = new cParty(g.Database, g);

                        int partyId = model.partyid;

                        // A party id of 0 means a new party. Any other id is linked to the case as
                        // it is, and none of its details below are written.
                        if (model.partyid == 0)
                        {
                            party.Active = true;
                            // The party is saved first so that PartyID exists. The email, phone,
                            // address and name rows below take their id from it.
                            party.Save();

                            partyId = party.PartyID;

                            if (!string.IsNullOrWhiteSpace(model.email))
                            {
                                cPartyEMail email = party.PartyEMails.CreateNew();
                                email.EMailType = "PRIMARY";
                                email.Active = true;
                                email.CreatedWithinCaseID = caseId;
                                email.EMailAddress = model.email;
                                email.Save();
                            }

                            if (model.phones != null)
                            {
                                // Phones and addresses with blank text are skipped. For example,
                                // three phone entries with one empty number create two phone rows.
                                foreach (eFilePartyPhoneModel modelPhone in model.phones.Where(x => !string.IsNullOrWhiteSpace(x.phoneNumber)))
                                {
                                    cPartyPhone phone = party.PartyPhones.CreateNew();
                                    phone.PartyID = party.PartyID;
                                    phone.PhoneNumber = modelPhone.phoneNumber;
                                    phone.Save();
                                }
                            }

                            if (model.addresses != null)
                            {
                                foreach (eFilePartyAddressModel modelAddress in model.addresses.Where(x => !string.IsNullOrWhiteSpace(x.address)))
                                {
                                    cPartyAddress address = party.PartyAddresses.CreateNew();
                                    address.PartyID = party.PartyID;
                                    address.Address1 = modelAddress.address;
                                    address.Address2 = modelAddress.address2;
                                    address.City = modelAddress.city;
                                    address.State = modelAddress.state;
                                    address.CreatedWithinCaseID = caseId;
                                    address.Save();
                                }
                            }

                            var name = party.PartyNames.CreateNew();
                            name.PartyID = party.PartyID;
                            name.FirstName = model.firstname;
                            name.LastOrBusinessName = model.lastname;
                            name.MiddleName = model.middle;
                            name.Save();
                        }

                        // The case party is created with the model's party type and saved before
                        // the links below, because they use its CasePartyID.
                        var caseParty = c.CaseParties.CreateNew(model.partyType);
                        caseParty.PartyID = partyId;
                        caseParty.Save();

                        if (model.partyid == 0)
                        {
                            // For a new party, every address just created is linked to the case
                            // party, and the first email in the party's collection becomes the
                            // case party's email.
                            foreach (cPartyAddress address in party.PartyAddresses)
                            {
                                var casePartyAddress = caseParty.CasePartyAddresses.CreateNew();
                                casePartyAddress.CasePartyID = caseParty.CasePartyID;
                                casePartyAddress.PartyAddressID = address.PartyAddressID;
                                casePartyAddress.Save();
                            }

                            if (party.PartyEMails.Count() > 0)
                            {
                                var email = caseParty.CasePartyEmailAddresss.CreateNew();
                                email.PartyEMailID = party.PartyEMails.ElementAt(0).PartyEMailID;
                                email.Save();
                            }
                        }
                    }
                }
        }
    }

        /// <summary>
        /// Asks the repository to move the party's current password into its old-password store.
        /// Failures are logged as ERROR and not rethrown, so the caller gets no signal of them.
        /// </summary>
        public void PushCurrentPasswordToOld(int partyId)
        {
            var log = CreateLogEntry("PUSH CURRENT PASSWORD TO OLD");
            log.AddParam("PartyId", partyId);
            WriteLogEntry(log);

            try
            {
                BaseBussinessHelper.Execute(_repository, x => x.PushCurrentPasswordToOld(partyId));

                log.ActionResult = "SUCCESS";
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();

                UpdateLogEntry(log);
            }
        }

        /// <summary>
        /// Returns the repository's result. When the call throws, the error is logged and false is
        /// returned.
        /// </summary>
        public bool UpdateUserLastLogin(int partyId)
        {
            var hasUpdated = false;
            var log = CreateLogEntry("UPDATE USER LAST LOGIN");

            log.AddParam("PartyID", partyId);

            WriteLogEntry(log);

            try
            {
                hasUpdated = BaseBussinessHelper.Execute(_repository, x => x.UpdateUserLastLogin(partyId));

                log.ActionResult = hasUpdated.ToString();
                UpdateLogEntry(log);
            }
            catch (Exception e)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = e.ToString();

                UpdateLogEntry(log);
            }

            return hasUpdated;
        }

        /// <summary>
        /// Finds a party's cases through the search service, with search type PartyId, the id as
        /// text and the party's SPN.
        /// </summary>
        internal CaseSearchResults GetCases(int partyId, string spn)
        {
            return _searchService.GetCasesForSearch(new CaseSearchFilter()
            {
                Type = SearchType.PartyId,
                search = partyId.ToString(),
                spn = spn
            })
                .Cases;
        }

        internal PartyCaseCharges GetCharges(IEnumerable<CaseSearchResult> cases)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetCaseCharges(cases));
        }

        internal PartyCaseEvents GetCourtEvents(IEnumerable<CaseSearchResult> cases)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetCaseEvents(cases));
        }
        internal PartyImages GetImages(int partyId)
        {
            PartyImages images = null;
            images = BaseBussinessHelper.Execute(_repository, x => x.GetPartyImages(partyId));
            return images;
        }

        internal PartyNames GetNames(int partyId)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetPartyNames(partyId));
        }

        internal Parties GetParties(string primaryType)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetParties(primaryType));
        }

        internal PartyAddresses GetPartyAddresses(int partyId)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetPartyAddresses(partyId));
        }

        internal PartyCaseFees GetPartyCaseFees(IEnumerable<CaseSearchResult> cases)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetPartyFees(cases));
        }

        /// <summary>
        /// Stands in for the legacy object's message boxes. It writes the message and title to the
        /// log and always answers Cancel, so no dialog is ever shown and every prompt is declined.
        /// </summary>
        private System.Windows.Forms.DialogResult MessageBoxHandler(string message, string title, System.Windows.Forms.MessageBoxButtons buttons, System.Windows.Forms.MessageBoxIcon icon)
        {
            var log = new LogEntry();
            log.Action = "MESSAGE BOX";
            log.ActionResult = "ERROR/PROMPT";
            log.ErrorInfo = message;
            log.AddParam("Title", title);

            log.Result = "PROMPT";
            WriteLogEntry(log);

                return System.Windows.Forms.DialogResult.Cancel;
        }

        /// <summary>
        /// Picks the party image id by scanning the images in order and, within each, slots 1, 2
        /// and 3. The first positive id wins. Images [{0,0,0},{0,7,9}] give 7. If no id is
        /// positive, PartyImageId is left as it was.
        /// </summary>
        private void SetPartyImage(Core.Party p)
        {
            foreach (PartyImage image in p.Images)
            {
                if (image.PictureId_1 > 0)
                {
                    p.PartyImageId = image.PictureId_1;
                    return;
                }
               else if (image.PictureId_2 > 0)
                {
                    p.PartyImageId = image.PictureId_2;
                    return;
                }
               else if (image.PictureId_3 > 0)
                {
                    p.PartyImageId = image.PictureId_3;
                    return;
                }
            }
        }
        public bool CanEditPartyCalendars(int partyId)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.CanEditPartyCalendars(partyId));
        }

        public PartyEmailAddresses GetCasePartyEmailAddresses(int casePartyId)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetCasePartyEmailAddresses(casePartyId));
        }

        /// <summary>
        /// The current user's party id goes to the repository with the email id, as in the other
        /// case-party email edits below.
        /// </summary>
        public void RemoveCasePartyEmail(int partyEmailId)
        {
            BaseBussinessHelper.Execute(_repository, x => x.RemoveCasePartyEmail(partyEmailId, User.PartyId));
        }

        public void UpdateCasePartyEmail(PartyEmailAddress email)
        {
            BaseBussinessHelper.Execute(_repository, x => x.UpdateCasePartyEmail(email, User.PartyId));
        }

        public void AddCasePartyEmail(PartyEmailAddress email)
        {
            BaseBussinessHelper.Execute(_repository, x => x.AddCasePartyEmail(email, User.PartyId));
        }

        public PartyEmailAddresses GetPartyEmailAddresses(string term)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetPartyEmailAddresses(term));
        }

        /// <summary>
        /// The forwarding and queue lookups both pass the current user's party id along with the
        /// requested party id.
        /// </summary>
        public PersonnelNames GetForwardingListByPartyId(int partyId)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetForwardingListByPartyId(partyId, User.PartyId));
        }

        public PersonnelNames GetPartyQueueListByPartyId(int partyId)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.GetPartyQueueListByPartyId(partyId, User.PartyId));
        }

        public string ActivateRegistration(int partyid)
        {
            return BaseBussinessHelper.Execute(_repository, x => x.ActivateRegistration(partyid));
        }

        #region Enums

        /// <summary>
        /// Chooses which extra data the section-based LoadParty adds. Cases, Charges, Events and
        /// Fees depend on a blank primary party type; AdditionalInformation fills missing names and
        /// addresses.
        /// </summary>
        public enum PartySection
        {
            Cases,
            Charges,
            Events,
            Fees,
            AdditionalInformation
        }

        #endregion
    }
}

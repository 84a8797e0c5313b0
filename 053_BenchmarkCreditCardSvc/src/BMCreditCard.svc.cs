/*
 * Serves a web service that looks up court cases by case number, citation number, name, driver's
 * license number or payment plan, and turns each case into a flat entity with the defendant's
 * identity, charges, amounts owed, court date, school election and partial-payment terms; it also
 * posts incoming card payments back into the database. The constructor reads application settings,
 * builds the data layer, logs in to load the shared globals and caches this service's settings.
 * Later calls read cases and settings through that shared globals object. Every lookup first
 * passes the case through the globals' exclusion check. PostPayment reads an XML payment batch,
 * imports and processes each payment through one of two payment services chosen by a setting, then
 * stores the payer's email and phone numbers on the case's first defendant.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Xml;
using System.Xml.Serialization;
using SydeRen;
using FENRIZA.Court.Business;
using FENRIZA.SharedRemoting;
using ElvaRo;

namespace BenchmarkCreditCardSvc
{
    /// <summary>
    /// Each instance owns one data layer, set up in the constructor. Every public method reads
    /// through the shared globals that the constructor's login call loads, so none of them works on
    /// an instance whose constructor failed.
    /// </summary>
    public class BMCreditCardSvc : IBMCreditCardSvc
    {
        /// <summary>
        /// event driven data adapter class
        /// </summary>
        CourtDataLayer _dataLayer;

        /// <summary>
        /// Serves as the key that finds this service's record and settings, in GetServiceSettings
        /// and in the PaymentService2 branch of PostPayment, and as the source name on every log
        /// entry that WriteToServiceLog writes.
        /// </summary>
        private string ServiceName = "Credit Card Web Service";

        protected readonly bool _suppressSchoolElectionFee;
        
        /// <summary>
        /// shared method to get instance of cGlobal for the current application.
        /// </summary>
        private cGlobal Globals { get { return CourtDataLayer.GlobalsShared; } }

        /// <summary>
        /// Read from the CashierByPartyID app setting. Convert.ToInt32 turns a missing setting into
        /// 0 and throws on non-numeric text, which makes the constructor fail.
        /// </summary>
        private readonly int _cashierBy;
        /// <summary>
        /// Read from the PaymentTypeID app setting in the same way as _cashierBy: a missing setting
        /// gives 0 and non-numeric text throws during construction.
        /// </summary>
        private readonly int _paymentType;
        /// <summary>
        /// Copied onto each payment only on the older PaymentService path in PostPayment; a missing
        /// setting becomes an empty string.
        /// </summary>
        private string _DAOPrefix;

        /// <summary>
        /// This service's settings, keyed by lowercased setting name and loaded once in the
        /// constructor. GetPaymentServiceRelatedSetting reads them only when _usePaymentService2 is
        /// true, so later changes to the settings table are not seen until a new instance is built.
        /// </summary>
        private Dictionary<string, string> _bccsServiceSettings;
        /// <summary>
        /// Chooses between PaymentService2 and the static PaymentService in PostPayment and
        /// GetPaymentServiceRelatedSetting. bool.TryParse leaves it false when the setting is
        /// missing or is not "true" or "false" (case is ignored).
        /// </summary>
        private bool _usePaymentService2;
        
        /// <summary>
        /// The order of steps matters: the data layer must exist before the rollback handler is
        /// attached, the login must run before Globals has a logged-in party to read the role from,
        /// and the service settings are read last, from the globals the login loaded.
        /// </summary>
        public BMCreditCardSvc()
        {
            // Missing connection, settings group and party ID settings become empty strings rather
            // than null, so the constructor goes on and any failure shows up later, in the data
            // layer.
            string vConnection = System.Configuration.ConfigurationManager.AppSettings["connectionString"]??"";
            string vSettingsGroup = System.Configuration.ConfigurationManager.AppSettings["settingGroup"]??"";
            string vPartyID = System.Configuration.ConfigurationManager.AppSettings["partyID"] ?? "";
            int vPartyIDint = 0;
            // Convert.ToInt32 on a missing app setting returns 0, but text that is not a number
            // throws FormatException, and the service instance is then never created.
            _cashierBy = Convert.ToInt32(System.Configuration.ConfigurationManager.AppSettings["CashierByPartyID"]);
            _paymentType = Convert.ToInt32(System.Configuration.ConfigurationManager.AppSettings["PaymentTypeID"]);
            _DAOPrefix = System.Configuration.ConfigurationManager.AppSettings["DAOPrefix"] ?? "";
            bool.TryParse(System.Configuration.ConfigurationManager.AppSettings["UsePaymentService2"], out _usePaymentService2);
            // A party ID that is empty or not a number leaves vPartyIDint at 0. That 0 is then
            // used for the data layer, its current user and the globals' current user.
            int.TryParse(vPartyID, out vPartyIDint);
            _dataLayer = new CourtDataLayer(true, vConnection, false, vPartyIDint);
            _dataLayer.SettingsGroup = vSettingsGroup;
            // Sets the party ID on the data layer's current user before LoginUser runs, since the
            // login is made under that user's name.
            _dataLayer.DataBase.CurrentUser.PartyID = vPartyIDint;
            //used to detect database level errors and rollback data errors
            _dataLayer.DataBase.delRollBack += new RollBackDelegate(RollBackHandler);

            //load globals
            _dataLayer.LoginUser(_dataLayer.CurrentUser.UserName, "", false, false, true);

            //set temporary user values for service that are valid in the database
            Globals.Database.CurrentUser = new FENRIZAUser() { PartyID = vPartyIDint, RoleID = Globals.LoggedInParty.UserRoleID};
            // Replaces the globals' current user with a new object carrying the logged-in party's
            // role, then loads that role's rights onto it. The rights have to be set on the new
            // object, because the previous user object is no longer referenced by Globals.
            Globals.Database.CurrentUser.Rights = new UserSecurity().LoadRoleRights(Globals.LoggedInParty.UserRoleID, 0, 0);

            // Runs after the login, because GetServiceSettings reads Globals.Services and
            // Globals.ServiceSettings, which the login step loads.
            _bccsServiceSettings = GetServiceSettings(ServiceName);
        }

        /// <summary>
        /// Returns true when the case's court type code is one of the codes in the comma-separated
        /// BCCSConfidentialCourtTypeCodes setting. Empty entries are dropped, each entry is
        /// trimmed, and the comparison ignores case: for example, the setting "JUV, fam" and code
        /// "FAM" give true. A blank setting gives false, and so does a null court type code, since
        /// string.Equals with null is false.
        /// </summary>
        private bool ShowCaseAsConfidential(cCase pCase)
        {
            var confidentialCourtTypes = false;
            if (!string.IsNullOrWhiteSpace(Globals.Settings.BCCSConfidentialCourtTypeCodes))
            {
                confidentialCourtTypes = Globals.Settings.BCCSConfidentialCourtTypeCodes.Split(new[] { ',' }, StringSplitOptions.RemoveEmptyEntries)
                                    .Any(x => string.Equals(x.Trim(), pCase.CourtTypeCode, StringComparison.CurrentCultureIgnoreCase));
            }

            return confidentialCourtTypes;
        }

        /// <summary>
        /// Looks up the case with the caller's credentials and runs the exclusion check. An
        /// excluded case is mapped as null, so the caller gets the same "Case/Citation # Not Found"
        /// entity as for a missing case, and the removal reason is not reported.
        /// </summary>
        public CaseDetailEntity GetCaseDetailByCaseNumber(string userName, string password, string casenumber)
        {
            var caseToReturn = Globals.GetCaseFromCaseNumber(userName,password,casenumber);
            string removalReason = null;
            // The case is passed by ref, so ExcludeFromBCCS may replace or clear it; the possibly
            // changed value is what gets mapped when the case is not excluded.
            var excludeFromBCCS = Globals.ExcludeFromBCCS(ref caseToReturn, ref removalReason);
            if(excludeFromBCCS)
                return GetEntityFromCase(null);
            else
                return GetEntityFromCase(caseToReturn);
        }

        /// <summary>
        /// Same flow as GetCaseDetailByCaseNumber, but the case is found by citation number; an
        /// excluded case is returned as the not-found entity.
        /// </summary>
        public CaseDetailEntity GetCaseDetailByCitationNumber(string userName, string password, string citationnumber)
        {
            var caseToReturn = Globals.GetCaseFromCitationNumber(userName, password, citationnumber);
            string removalReason = null;
            var excludeFromBCCS = Globals.ExcludeFromBCCS(ref caseToReturn, ref removalReason);
            if (excludeFromBCCS)
                return GetEntityFromCase(null);
            return GetEntityFromCase(caseToReturn);
        }

        /// <summary>
        /// Builds the summary entity for one case, using only the first charge, plus totals, school
        /// election, partial payment and collection agency. A null case gives an entity whose
        /// CaseNumber is "Case/Citation # Not Found". Any exception is caught and its message is
        /// put in CaseNumber, so callers always get an entity back, and fields set before the
        /// failure keep their values.
        /// </summary>
        private CaseDetailEntity GetEntityFromCase(cCase tcase)
        {
            var cse = new CaseDetailEntity();
            try
            {
                if (tcase != null)
                {
                    // With a first defendant, the name, address and birth date come from that
                    // defendant's records; each group is filled only when its own record is
                    // present.
                    if (tcase.FirstDefendant != null)
                    {
                        var showCaseAsConfidential = ShowCaseAsConfidential(tcase);
                        // For a confidential court type only the three name fields are set, to
                        // "CONFIDENTIAL"; address and birth date are left unset rather than
                        // masked.
                        if (showCaseAsConfidential)
                        {
                            cse.FirstName = "CONFIDENTIAL";
                            cse.MiddleName = "CONFIDENTIAL";
                            cse.LastName = "CONFIDENTIAL";
                        }
                        else
                        {
                            if (tcase.FirstDefendant.PrimaryPartyName != null)
                            {
                                cse.FirstName = tcase.FirstDefendant.PrimaryPartyName.FirstName;
                                cse.MiddleName = tcase.FirstDefendant.PrimaryPartyName.MiddleName;
                                cse.LastName = tcase.FirstDefendant.PrimaryPartyName.LastOrBusinessName;
                            }
                            if (tcase.FirstDefendant.CurrentAddress != null)
                            {
                                cse.Address = tcase.FirstDefendant.CurrentAddress.Address1;
                                cse.City = tcase.FirstDefendant.CurrentAddress.City;
                                cse.State = tcase.FirstDefendant.CurrentAddress.State;
                                cse.Zip = tcase.FirstDefendant.CurrentAddress.Zip;
                            }
                            if (tcase.FirstDefendant.Party != null)
                            {
                                cse.DateofBirth = tcase.FirstDefendant.Party.DOB;
                            }
                        }

                    }
                    else
                    {
                        // With no defendant, an inner try keeps any failure while reading the
                        // court type or plaintiff out of the outer catch; such a failure sets the
                        // same fixed "PARKING" values as the no-court-type branch.
                        try
                        {
                            // The court type description is copied into all three name fields. The
                            // address comes from the first plaintiff when that plaintiff has a
                            // current address, and otherwise from fixed literal values.
                            if (tcase.CourtType != null)
                            {
                                cse.FirstName = tcase.CourtType.CourtTypeDescription;
                                cse.MiddleName = tcase.CourtType.CourtTypeDescription;
                                cse.LastName = tcase.CourtType.CourtTypeDescription;
                                if (tcase.FirstPlaintiff != null && tcase.FirstPlaintiff.CurrentAddress != null)
                                {
                                    cse.Address = tcase.FirstPlaintiff.CurrentAddress.Address1;
                                    cse.City = tcase.FirstPlaintiff.CurrentAddress.City;
                                    cse.State = tcase.FirstPlaintiff.CurrentAddress.State;
                                    cse.Zip = tcase.FirstPlaintiff.CurrentAddress.Zip;
                                }
                                else
                                {
                                    cse.Address = "100 MAIN ST";
                                    cse.City = "ANYTOWN";
                                    cse.State = "ZZ";
                                    cse.Zip = "00000";
                                }
                            }
                            else
                            {
                                cse.FirstName = "PARKING";
                                cse.MiddleName = "PARKING";
                                cse.LastName = "PARKING";
                                cse.Address = "100 MAIN ST";
                                cse.City = "ANYTOWN";
                                cse.State = "ZZ";
                                cse.Zip = "00000";
                            }

                        }
                        catch
                        {
                            cse.FirstName = "PARKING";
                            cse.MiddleName = "PARKING";
                            cse.LastName = "PARKING";
                            cse.Address = "100 MAIN ST";
                            cse.City = "ANYTOWN";
                            cse.State = "ZZ";
                            cse.Zip = "00000";
                        }
                    }

                    // A case number that is null, empty or only whitespace is replaced, so
                    // CaseNumber is never blank for a case that was found.
                    cse.CaseNumber = tcase.CaseNumber;
                    if ((cse.CaseNumber ?? "").Trim() == string.Empty)
                        cse.CaseNumber = "Case/Citation # Not Found";

                    // The citation number and violation date come from the first citation in the
                    // collection, if there is one.
                    if (tcase.Citations.GetFirstItemInCollection() != null)
                    {
                        cse.CitationNumber = ((cCitation)tcase.Citations.GetFirstItemInCollection()).CitationNumber;
                        cse.ViolationDate = ((cCitation)tcase.Citations.GetFirstItemInCollection()).ViolationDate;
                    }

                    //get statute and fine and court date for first charge
                    if (tcase.CaseCharges.Count() > 0)
                    {
                        // Only the first charge is looked at, and only when it has a current-phase
                        // statute; otherwise Charge, Code and MustAppear keep their defaults.
                        if (tcase.CaseCharges.Items[0].CurrentPhaseStatute != null)
                        {
                            // The statute's CaseEventRequired is checked against the codes 1, 2
                            // and 4: a value of 2 gives MustAppear true, a value of 3 gives false.
                            var CaseEventRequiredIds = new List<int>() { 1, 2, 4 };

                            // Once every charge is disposed, MustAppear is false whatever the
                            // statute requires.
                            if (tcase.AllChargesDisposed())
                            {
                                cse.MustAppear = false;
                            }
                            else
                            {
                                cse.MustAppear = CaseEventRequiredIds.Contains(tcase.CaseCharges.Items[0].CurrentPhaseStatute.CaseEventRequired);
                            }

                            // The charge name starts as the current statute's short description.
                            // The phases "I", "C" and "P" then switch it to that phase's own
                            // description; any other phase keeps the short description.
                            var chargeName = tcase.CaseCharges.Items[0].CurrentPhaseStatute.StatuteShortDescription;
                            var chargeItem = tcase.CaseCharges.Items[0];

                            switch (chargeItem.ChargePhase)
                            {
                                case "I":
                                    chargeName = chargeItem.InitialStatuteDescription;
                                    break;
                                case "C":
                                    chargeName = chargeItem.CourtStatuteDescription;
                                    break;
                                case "P":
                                    chargeName = chargeItem.ProsecutorStatuteDescription;
                                    break;
                            }

                            cse.Charge = chargeName;
                            // Code always comes from the current-phase statute, even when the
                            // charge name came from a phase-specific description.
                            cse.Code = tcase.CaseCharges.Items[0].CurrentPhaseStatute.StatuteNumber;
                        }
                    }
                    //get court date
                    var tevent = tcase.NextCaseEvent;
                    // Only the date part of the next event's start is kept, while the
                    // charge-detail mapping keeps the full date and time.
                    if (tevent != null)
                        cse.CourtDate = tevent.CaseStartDateTime.Date;

                    // The status is trimmed and lowercased before the check, so " PEND " counts as
                    // pending. Pending cases and cases with sequence number 0 report a fine of 0
                    // instead of the outstanding total.
                    if (((tcase.CaseStatus??"").Trim().ToLower() == "pend") || (tcase.CaseSequenceNumber == 0))
                    {
                        cse.FineAmount = 0;
                    }
                    else
                    {
                        cse.FineAmount = tcase.GetTotalAssessedAmountOutstandingWithServiceFeesIncludedAssumingFeeGetsPaid;
                    }

                    // AllowSchool is 1 only when the setting allows school election and the case
                    // can elect driving school. FineAmountWithSchool is set only in that case and
                    // otherwise keeps its default.
                    if (Globals.Settings.BCCSAllowSchoolElection)
                    {
                        if (tcase.CanElectDrivingSchool(true))
                        {
                            cse.AllowSchool = 1;
                            cse.FineAmountWithSchool = tcase.GetFineAmountWithSchool();
                        }
                        else
                            cse.AllowSchool = 0;
                    }
                    else
                        cse.AllowSchool = 0;


                    cse.D6Clearance = tcase.HasD6();

                    // The collection agency may come from the chosen payment plan below or, when
                    // that gives none, from the case itself.
                    cParty collectionParty = null;

                    // PaymentPlanIds lists the IDs, in ascending order, of the plans whose current
                    // status allows payment; it is left unset when the case has no plans.
                    if (tcase.PaymentPlans != null && tcase.PaymentPlans.Count() > 0)
                    {
                        cse.PaymentPlanIds = tcase.PaymentPlans.Where(pp => (pp.CurrentStatus != null && pp.CurrentStatus.AllowPayment))
                            .OrderBy(p => p.PaymentPlanID).Select(x => x.PaymentPlanID).ToList();
                    }

                    //check payment plans
                    var pPlan = tcase.PaymentPlans.OrderBy(x => x.CreateDate).FirstOrDefault(x => x.AmountToPay(tcase.CaseID, 0, default(SortedList<int, decimal>)) > 0
                        && x.CurrentStatus.AllowPayment);

                    // pPlan is the earliest-created plan that still has an amount to pay on this
                    // case and whose status allows payment. Its next scheduled amount becomes the
                    // partial payment, and PartialPaymentPlan is true only when that amount is
                    // above 0.
                    if (pPlan != null)
                    {
                        cse.PartialPaymentAmount = pPlan.NextPaymentPlanScheduleAmount();
                        cse.PartialPaymentPlan = cse.PartialPaymentAmount > 0;

                        //service fee usually 0 for partial payment
                        cse.PaymentPlanServiceFee = pPlan.ServiceFeeAmount;

                        // The plan's agency is looked up only when the plan is marked as sent to
                        // collections and has a positive agency ID.
                        if (pPlan.SentToCollections && pPlan.SentToCollectionAgencyID > 0)
                        {
                            collectionParty = Globals.PartyAgencies.GetByPartyID(pPlan.SentToCollectionAgencyID);
                        }
                    }

                    // With no payable plan, a partial payment is offered when the settings allow
                    // it for a closed case, or when the court type allows it. The && binds tighter
                    // than ||, so the court type check stands on its own. The amount is the
                    // smaller of the outstanding total and the minimum: with a minimum of 50, an
                    // outstanding 40 gives 40 and an outstanding 200 gives 50. A minimum of 0
                    // leaves PartialPaymentPlan false.
                    if (pPlan == null)
                    {
                        cse.PartialPaymentPlan = false;

                        if (Globals.Settings.BCCSAllowPartialPaymentWhenChargesDisposed
                            && tcase.IsClosed ||
                            tcase.CourtType != null && tcase.CourtType.BCCSAllowPartialPayment)
                        {

                            if (Globals.Settings.BCCSMinimumPartialPaymentAmount > 0)
                            {
                                cse.PartialPaymentPlan = true;
                                cse.PartialPaymentAmount = tcase.GetTotalAssessedAmountOutstandingWithServiceFeesIncludedAssumingFeeGetsPaid < Globals.Settings.BCCSMinimumPartialPaymentAmount ?
                                    tcase.GetTotalAssessedAmountOutstandingWithServiceFeesIncludedAssumingFeeGetsPaid :
                                    Globals.Settings.BCCSMinimumPartialPaymentAmount;
                            }
                        }
                    }
                    
                    // With no court type, Fund is an empty string rather than null.
                    cse.Fund = tcase.CourtType != null ? tcase.CourtType.DefaultPaymentLocation : string.Empty;

                    // case has been sent to a collection agency there could be no payment plan
                    if (collectionParty == null && tcase.SentToCollectionAgencyID > 0 && tcase.SentToCollectionDate != DateTime.MinValue)
                    {
                        // The case's own agency is used only when no plan supplied one, and only
                        // when the case has a positive agency ID and a send date other than
                        // DateTime.MinValue.
                        collectionParty = Globals.PartyAgencies.GetByPartyID(tcase.SentToCollectionAgencyID);
                    }

                    if (collectionParty != null)
                    {
                        // Only the agency's display name is returned; with no agency,
                        // CollectionCompany keeps its default.
                        cse.CollectionCompany = collectionParty.DisplayName;
                    }
                }
                else
                {
                    cse.CaseNumber = "Case/Citation # Not Found";
                }
            }
            catch (Exception ex)
            {
                // Errors are reported through CaseNumber instead of being thrown, so a caller
                // tells a failure apart from a result only by looking at that field.
                cse.CaseNumber = ex.Message;
            }

            return cse;
        }
         
        /// <summary>
        /// Unlike the summary lookups, an excluded case is still mapped in full; only its
        /// CaseNumber is overwritten with the removal reason that ExcludeFromBCCS returned, so
        /// every other field still carries the case's data.
        /// </summary>
        public CaseChargeDetailEntity GetCaseChargeDetailByCaseNumber(string userName,string password, string casenumber)
        {
            CaseChargeDetailEntity caseDetail = null;
            cCase tcase = Globals.GetCaseFromCaseNumber(userName,password,casenumber);
            string removalReason = "";
            // The reason starts as an empty string, so if ExcludeFromBCCS reports exclusion
            // without setting a reason, CaseNumber ends up empty.
            var excludeFromBCCS = Globals.ExcludeFromBCCS(ref tcase, ref removalReason);
            if(excludeFromBCCS)
            {
                caseDetail = GetCaseChargeDetailEntityFromCase(tcase);
                caseDetail.CaseNumber = removalReason;
            }
            else
                caseDetail = GetCaseChargeDetailEntityFromCase(tcase);
            return caseDetail;
        }

        /// <summary>
        /// Same flow as GetCaseChargeDetailByCaseNumber, but the case is found by citation number;
        /// an excluded case keeps its mapped data and its CaseNumber carries the removal reason.
        /// </summary>
        public CaseChargeDetailEntity GetCaseChargeDetailByCitationNumber(string userName, string password, string citationnumber)
        {
            CaseChargeDetailEntity caseDetail = null;
            cCase tcase = Globals.GetCaseFromCitationNumber(userName,password,citationnumber);
            string removalReason = "";
            var excludeFromBCCS = Globals.ExcludeFromBCCS(ref tcase, ref removalReason);
            if (excludeFromBCCS)
            {
                caseDetail = GetCaseChargeDetailEntityFromCase(tcase);
                caseDetail.CaseNumber = removalReason;
            }
            else
                caseDetail = GetCaseChargeDetailEntityFromCase(tcase);
            return caseDetail;
        }

        /// <summary>
        /// Builds the per-charge view of a case. The identity mapping is the same as in
        /// GetEntityFromCase, but every charge gets its own fine and court cost split, unassigned
        /// balances go into an "OTHER COSTS" line, and the case totals are computed from fee
        /// disbursements. A null case or an exception is reported through CaseNumber, as in the
        /// summary mapping.
        /// </summary>
        private CaseChargeDetailEntity GetCaseChargeDetailEntityFromCase(cCase tcase)
        {
            var cse = new CaseChargeDetailEntity();
            try
            {
                if (tcase != null)
                {
                    if (tcase.FirstDefendant != null)
                    {
                        var showCaseAsConfidential = ShowCaseAsConfidential(tcase);

                        if (showCaseAsConfidential)
                        {
                            cse.FirstName = "CONFIDENTIAL";
                            cse.MiddleName = "CONFIDENTIAL";
                            cse.LastName = "CONFIDENTIAL";
                        }
                        else
                        {
                            if (tcase.FirstDefendant.PrimaryPartyName != null)
                            {
                                cse.FirstName = tcase.FirstDefendant.PrimaryPartyName.FirstName;
                                cse.MiddleName = tcase.FirstDefendant.PrimaryPartyName.MiddleName;
                                cse.LastName = tcase.FirstDefendant.PrimaryPartyName.LastOrBusinessName;
                            }

                            if (tcase.FirstDefendant.CurrentAddress != null)
                            {
                                cse.Address = tcase.FirstDefendant.CurrentAddress.Address1;
                                cse.City = tcase.FirstDefendant.CurrentAddress.City;
                                cse.State = tcase.FirstDefendant.CurrentAddress.State;
                                cse.Zip = tcase.FirstDefendant.CurrentAddress.Zip;
                            }
                            if (tcase.FirstDefendant.Party != null)
                            {
                                cse.DateofBirth = tcase.FirstDefendant.Party.DOB;
                            }
                        }

                    }
                    else
                    {
                        try
                        {
                            if (tcase.CourtType != null)
                            {
                                cse.FirstName = tcase.CourtType.CourtTypeDescription;
                                cse.MiddleName = tcase.CourtType.CourtTypeDescription;
                                cse.LastName = tcase.CourtType.CourtTypeDescription;
                                if (tcase.FirstPlaintiff != null && tcase.FirstPlaintiff.CurrentAddress != null)
                                {
                                    cse.Address = tcase.FirstPlaintiff.CurrentAddress.Address1;
                                    cse.City = tcase.FirstPlaintiff.CurrentAddress.City;
                                    cse.State = tcase.FirstPlaintiff.CurrentAddress.State;
                                    cse.Zip = tcase.FirstPlaintiff.CurrentAddress.Zip;
                                }
                                else
                                {
                                    cse.Address = "100 MAIN ST";
                                    cse.City = "ANYTOWN";
                                    cse.State = "ZZ";
                                    cse.Zip = "00000";
                                }
                            }
                            else
                            {
                                cse.FirstName = "PARKING";
                                cse.MiddleName = "PARKING";
                                cse.LastName = "PARKING";
                                cse.Address = "100 MAIN ST";
                                cse.City = "ANYTOWN";
                                cse.State = "ZZ";
                                cse.Zip = "00000";
                            }

                        }
                        catch
                        {
                            cse.FirstName = "PARKING";
                            cse.MiddleName = "PARKING";
                            cse.LastName = "PARKING";
                            cse.Address = "100 MAIN ST";
                            cse.City = "ANYTOWN";
                            cse.State = "ZZ";
                            cse.Zip = "00000";
                        }
                    }

                    // Here the fallback applies only to a null or empty case number, not to a
                    // whitespace one: the first citation's number is used first, and the not-found
                    // text only when there is no citation.
                    cse.CaseNumber = tcase.CaseNumber;
                    if (string.IsNullOrEmpty(cse.CaseNumber))
                    {
                        if (tcase.Citations.GetFirstItemInCollection() != null)
                        {
                            cse.CaseNumber = ((cCitation)tcase.Citations.GetFirstItemInCollection()).CitationNumber;
                        }
                        else
                        {
                            cse.CaseNumber = "Case/Citation # Not Found";
                        }
                    }

                    tcase.Citations.GetFirstItemInCollection();

                    // Running totals of the per-charge fine and cost; after the loop they are
                    // subtracted from the case total to find the amounts not tied to any charge.
                    decimal tempFine = 0, tempCost = 0;

                    var chargeIdsPaymentRequired = new List<int>() { 1, 2, 4 };
                    
                    //get statute and fine and court date for first charge
                    if (tcase.CaseCharges.Count() > 0)
                    {
                        // Every charge is added, including charges with no current statute, whose
                        // Charge and Code are then null through the ?. operators.
                        foreach (var charge in tcase.CaseCharges)
                        {
                            var chargeToAdd = new CaseChargeEntity();
                            chargeToAdd.Charge = charge.CurrentPhaseStatute?.StatuteShortDescription;
                            chargeToAdd.Code = charge.CurrentPhaseStatute?.StatuteNumber;
                            if (tcase.AllChargesDisposed())
                            {
                                chargeToAdd.MustAppear = false;
                            }
                            else
                            {
                                // A charge with no current statute gets MustAppear false;
                                // otherwise its CaseEventRequired is checked against the codes 1,
                                // 2 and 4.
                                chargeToAdd.MustAppear = charge.CurrentPhaseStatute != null && chargeIdsPaymentRequired.Contains(charge.CurrentPhaseStatute.CaseEventRequired);
                            }

                            decimal chargeFee = 0, chargeCost = 0;

                            // Only assessed fees whose CaseChargeID matches this charge count
                            // toward it; fees tied to no charge fall through to "OTHER COSTS".
                            var chargeFees = tcase.CaseFees.Where(x => x.CaseChargeID == charge.CaseChargeID && x.Assessed).ToList();
                            if (chargeFees != null && chargeFees.Count() > 0)
                            {
                                foreach (var caseFee in chargeFees)
                                {
                                    if (caseFee.Assessed)
                                    {
                                        // Disbursements with a non-zero type count as fine and
                                        // type 0 counts as court cost. For example, outstanding
                                        // amounts of 30 on a type 1 disbursement and 20 on a type
                                        // 0 disbursement give a chargeFee of 30 and a chargeCost
                                        // of 20.
                                        foreach (var fd in caseFee.CaseFeeDisbursements.Where(x => x.FeeDisbursementType != 0))
                                        {
                                            chargeFee += fd.AmountOutstanding;
                                        }
                                        foreach (var fd in caseFee.CaseFeeDisbursements.Where(x => x.FeeDisbursementType == 0))
                                        {
                                            chargeCost += fd.AmountOutstanding;
                                        }
                                        if (caseFee.AmountOutstanding > 0)
                                        {
                                            //handle service fee chain
                                            var feeType = caseFee.Fee == null ? null : (int?)caseFee.Fee.FeeType;
                                            // For a fee of type 3 that still has an amount
                                            // outstanding, the service fees related to it are
                                            // priced on this fee's total and added to the charge's
                                            // fine, as the existing comment describes.
                                            if (feeType == 3)
                                            {
                                                //get children and add their amounts
                                                var relatedFees = tcase.GlobalClass.RelatedFees.GetRelatedFeesByFeeID(caseFee.FeeID, caseFee.ParentCase.CourtTypeID);

                                                foreach (var relatedFee in relatedFees)
                                                {
                                                    var serviceFee = tcase.GlobalClass.Fees.GetByFeeID(relatedFee.ServiceFeeID);
                                                    if (serviceFee != null)
                                                    {
                                                        // The base amount must be set before
                                                        // ReCalculateTemps, so the temporary outstanding
                                                        // amount read next is worked out from this case
                                                        // fee's total.
                                                        serviceFee.TempFeeBaseAmount = caseFee.TotalFee;
                                                        serviceFee.ReCalculateTemps(0);

                                                        chargeFee += serviceFee.TempAmountOutstanding;
                                                        // Each service fee object is disposed once its
                                                        // amount has been read; only the amount is kept.
                                                        serviceFee.Dispose();
                                                        serviceFee = null;
                                                    }
                                                }
                                            }
                                        }
                                    }
                                }
                            }


                            chargeToAdd.FineAmount = chargeFee;
                            chargeToAdd.CourtCostAmount = chargeCost;

                            // The citation details are read only when the charge is linked to a
                            // citation, that is, when its CitationID is above 0.
                            if (charge.CitationID > 0)
                            {
                                chargeToAdd.CitationNumber = charge.Citation.CitationNumber;
                                chargeToAdd.ViolationDate = charge.Citation.ViolationDate;
                            }


                            cse.Charges.Add(chargeToAdd);

                            tempFine = tempFine + chargeFee;
                            tempCost = tempCost + chargeCost;
                        }
                    }

                    //add unlinked cost
                    var totalUnlinkedCost = tcase.TotalAssessedAmountOutstanding - (tempFine + tempCost);
                    // The rest of the assessed outstanding total becomes one extra charge line.
                    // For example, a total of 150 with charges adding up to a fine of 100 and a
                    // cost of 30 gives an "OTHER COSTS" line of 20. A result of 0 or less adds no
                    // line.
                    if (totalUnlinkedCost > 0)
                    {
                        var costToAdd = new CaseChargeEntity();
                        costToAdd.Charge = "OTHER COSTS";
                        costToAdd.Code = "OTHER COSTS";
                        costToAdd.FineAmount = totalUnlinkedCost;

                        cse.Charges.Add(costToAdd);
                    }

                    //get court date
                    var caseEvent = tcase.NextCaseEvent;
                    // Unlike the summary mapping, the full start date and time of the next event
                    // is kept.
                    if (caseEvent != null)
                        cse.CourtDate = caseEvent.CaseStartDateTime;

                    // For a case that is not pending and has a non-zero sequence number,
                    // FineAmount adds up the non-zero-type disbursements of every assessed fee,
                    // whether linked to a charge or not, plus the related service fees of type 3
                    // fees that still have an amount outstanding; pending cases and sequence 0
                    // give 0.
                    if ((tcase.CaseStatus??"").Trim().ToLower() == "pend" || tcase.CaseSequenceNumber == 0)
                    {
                        cse.FineAmount = 0;
                    }
                    else
                    {
                        decimal assessedCosts = 0;

                        foreach (cCaseFee caseFee in tcase.CaseFees)
                        {
                            if (caseFee.Assessed)
                            {
                                foreach (var fd in caseFee.CaseFeeDisbursements.Where(x => x.FeeDisbursementType != 0))
                                {
                                    assessedCosts += fd.AmountOutstanding;
                                }
                                if (caseFee.AmountOutstanding > 0)
                                {
                                    //handle service fee chain
                                    var feeType = caseFee.Fee == null ? null : (int?)caseFee.Fee.FeeType;
                                    if (feeType == 3)
                                    {
                                        //get children and add their amounts
                                        var relatedFees = Globals.RelatedFees.GetRelatedFeesByFeeID(caseFee.FeeID, caseFee.ParentCase.CourtTypeID);

                                        foreach (var relatedFee in relatedFees)
                                        {
                                            var serviceFee = Globals.Fees.GetByFeeID(relatedFee.ServiceFeeID);
                                            if (serviceFee != null)
                                            {
                                                serviceFee.TempFeeBaseAmount = caseFee.TotalFee;
                                                serviceFee.ReCalculateTemps(0);

                                                assessedCosts += serviceFee.TempAmountOutstanding;
                                                serviceFee.Dispose();
                                                serviceFee = null;
                                            }
                                        }
                                    }
                                }
                            }
                        }

                        cse.FineAmount = assessedCosts;
                    }

                    // CourtCostAmount adds up only the type 0 disbursements of assessed fees, and
                    // uses the same test for pending cases and sequence 0 as FineAmount.
                    if (((tcase.CaseStatus??"").Trim().ToLower() == "pend") || (tcase.CaseSequenceNumber == 0))
                    {
                        cse.CourtCostAmount = 0;
                    }
                    else
                    {
                        decimal assessedCosts = 0;
                        foreach (cCaseFee caseFee in tcase.CaseFees)
                        {
                            if (caseFee.Assessed)
                            {
                                foreach (var fd in caseFee.CaseFeeDisbursements.Where(x => x.FeeDisbursementType == 0))
                                {
                                    assessedCosts += fd.AmountOutstanding;
                                }
                            }
                        }

                        cse.CourtCostAmount = assessedCosts;
                    }

                    // Only AllowSchool is set in this mapping; no fine with school is worked out.
                    if (Globals.Settings.BCCSAllowSchoolElection)
                    {
                        if (tcase.CanElectDrivingSchool(true))
                            cse.AllowSchool = 1;
                        else
                            cse.AllowSchool = 0;
                    }
                    else cse.AllowSchool = 0;


                    cse.D6Clearance = tcase.HasD6();

                    // PaymentPlanIds lists, in ascending order, the plans whose status allows
                    // payment, as in the summary mapping.
                    if (tcase.PaymentPlans != null && tcase.PaymentPlans.Count() > 0)
                    {
                        cse.PaymentPlanIds = tcase.PaymentPlans.Where(pp => (pp.CurrentStatus != null && pp.CurrentStatus.AllowPayment))
                            .OrderBy(p => p.PaymentPlanID).Select(x => x.PaymentPlanID).ToList();
                    }

                    //check payment plans
                    var pPlan = tcase.PaymentPlans.OrderBy(x => x.CreateDate).FirstOrDefault(x => x.AmountToPay(tcase.CaseID, 0, default(SortedList<int, decimal>)) > 0
                        && x.CurrentStatus.AllowPayment);

                    // The plan's next scheduled amount and service fee are copied as in the
                    // summary mapping; this mapping does not look up a collection agency.
                    if (pPlan != null)
                    {
                        cse.PartialPaymentAmount = pPlan.NextPaymentPlanScheduleAmount();
                        cse.PartialPaymentPlan = cse.PartialPaymentAmount > 0;

                        //service fee usually 0 for partial payment
                        cse.PaymentPlanServiceFee = pPlan.ServiceFeeAmount;
                    }

                    if (pPlan == null)
                    {
                        cse.PartialPaymentPlan = false;

                        // Unlike the summary mapping, the positive-minimum check is part of the
                        // same condition, but the outcome is the same: PartialPaymentPlan ends
                        // false whenever the minimum is 0.
                        if ((Globals.Settings.BCCSAllowPartialPaymentWhenChargesDisposed
                            && tcase.IsClosed ||
                            tcase.CourtType != null && tcase.CourtType.BCCSAllowPartialPayment) &&
                            Globals.Settings.BCCSMinimumPartialPaymentAmount > 0)
                        {

                            cse.PartialPaymentPlan = true;
                            cse.PartialPaymentAmount = tcase.GetTotalAssessedAmountOutstandingWithServiceFeesIncludedAssumingFeeGetsPaid < Globals.Settings.BCCSMinimumPartialPaymentAmount ?
                                tcase.GetTotalAssessedAmountOutstandingWithServiceFeesIncludedAssumingFeeGetsPaid :
                                Globals.Settings.BCCSMinimumPartialPaymentAmount;
                        }
                    }
                }
                else
                {
                    cse.CaseNumber = "Case/Citation # Not Found";
                }
            }
            catch (Exception ex)
            {
                cse.CaseNumber = ex.Message;
            }

            return cse;
        }


        /// <summary>
        /// Maps a list of case IDs to summary entities, leaving out excluded cases. The result
        /// never has an empty CaseDetails: a null or empty list, or a list whose cases are all
        /// excluded, gives a single "Case/Citation # Not Found" entry.
        /// </summary>
        private CaseCollectionEntity GetCaseCollectionFromCaseIds(List<int> caseIdList)
        {
            CaseCollectionEntity caseDetails = null;
            if (caseIdList != null && caseIdList.Count > 0)
            {
                try
                {
                    caseDetails = new CaseCollectionEntity();
                    // One removal reason variable is shared across all cases; the reasons are not
                    // reported in the collection.
                    string removalReason = null;
                    foreach (int i in caseIdList)
                    {
                        // Each case is opened as a global case by ID. The finally block closes
                        // every ID in the list, including IDs not yet reached when an exception
                        // cut the loop short; that exception then still reaches the caller.
                        var tcase = Globals.OpenGlobalCase(i);
                        var excludeFromBCCS = Globals.ExcludeFromBCCS(ref tcase, ref removalReason);
                        if (!excludeFromBCCS)
                            caseDetails.CaseDetails.Add(GetEntityFromCase(tcase));
                    }
                }
                //we should close the global cases after they are returned back to user
                finally
                {
                    foreach (int tid in caseIdList)
                    {
                        Globals.CloseGlobalCase(tid);
                    }
                }
            }
            // A collection is created here when the ID list was null or empty, so the not-found
            // entry can be added below.
            caseDetails = caseDetails == null ? new CaseCollectionEntity() : caseDetails;
            if (caseDetails.CaseDetails.Count() == 0)
                caseDetails.CaseDetails.Add(GetEntityFromCase(null));
            return caseDetails;
        }

        /// <summary>
        /// Returns null, not an empty collection, when both names are blank; otherwise the search
        /// results are mapped by GetCaseCollectionFromCaseIds.
        /// </summary>
        public CaseCollectionEntity GetCasesByName(string username, string password, string firstName, string lastName)
        {
            CaseCollectionEntity caseDetails = null;
            // The search runs when at least one name has text: a blank first name with the last
            // name "SMITH" still searches.
            if (!(string.IsNullOrWhiteSpace(firstName) && string.IsNullOrWhiteSpace(lastName)))
            {
                var caseIdList = Globals.GetCaseIDsForCreditCardNameSearch(firstName, lastName);
                caseDetails = GetCaseCollectionFromCaseIds(caseIdList);
            }
            return caseDetails;
        }

        public CaseCollectionEntity GetCasesByNumericCitationNumber(string username, string password, string citationNumber)
        {
            CaseCollectionEntity caseDetails = null;
            // Only a null or empty citation number returns null; a whitespace-only value is passed
            // to the search, while the name and driver's license searches reject it.
            if (!string.IsNullOrEmpty(citationNumber))
            {
                var caseIdList = Globals.GetCaseIDsForNumericCitationNumber(citationNumber);
                caseDetails = GetCaseCollectionFromCaseIds(caseIdList);
            }
            return caseDetails;
        }

        /// <summary>
        /// Same as the citation search, but the date of birth is also passed to the globals'
        /// search; a null or empty citation number returns null.
        /// </summary>
        public CaseCollectionEntity GetCasesByNumericCitationNumberAndDOB(string username, string password, string citationNumber, DateTime dob)
        {
            CaseCollectionEntity caseDetails = null;
            if (!string.IsNullOrEmpty(citationNumber))
            {
                var caseIdList = Globals.GetCaseIDsForNumericCitationNumberAndDOB(citationNumber, dob);
                caseDetails = GetCaseCollectionFromCaseIds(caseIdList);
            }
            return caseDetails;
        }

        /// <summary>
        /// A null, empty or whitespace license number returns null; otherwise the matching case IDs
        /// are mapped through GetCaseCollectionFromCaseIds.
        /// </summary>
        public CaseCollectionEntity GetCasesByDriversLicenseNumber(string username, string password, string driversLicenseNumber)
        {
            CaseCollectionEntity caseDetails = null;
            if (!string.IsNullOrWhiteSpace(driversLicenseNumber))
            {
                var caseIdList = Globals.GetCaseIDsForNumericDriversLicenseNumber(driversLicenseNumber);
                caseDetails = GetCaseCollectionFromCaseIds(caseIdList);
            }
            return caseDetails;
        }

        /// <summary>
        /// A null or empty case number returns null; otherwise the cases whose number matches are
        /// mapped to summary entities.
        /// </summary>
        public CaseCollectionEntity GetCasesByNumericCaseNumber(string username, string password, string caseNumber)
        {
            CaseCollectionEntity caseDetails = null;
            if (!string.IsNullOrEmpty(caseNumber))
            {
                var caseIdList = Globals.GetCaseIDsForNumericCaseNumber(caseNumber);
                caseDetails = GetCaseCollectionFromCaseIds(caseIdList);
            }
            return caseDetails;
        }

        /// <summary>
        /// Same as the case number search, but the date of birth is also passed to the globals'
        /// search.
        /// </summary>
        public CaseCollectionEntity GetCasesByNumericCaseNumberAndDOB(string username, string password, string caseNumber, DateTime dob)
        {
            CaseCollectionEntity caseDetails = null;
            if (!string.IsNullOrEmpty(caseNumber))
            {
                var caseIdList = Globals.GetCaseIDsForNumericCaseNumberAndDOB(caseNumber, dob);
                caseDetails = GetCaseCollectionFromCaseIds(caseIdList);
            }
            return caseDetails;
        }

        /// <summary>
        /// Returns null when the plan ID is 0 or less, or when the loaded plan has no cases;
        /// otherwise the plan's case IDs are mapped and the plan object is disposed by the using
        /// block once the collection is built.
        /// </summary>
        public CaseCollectionEntity GetCasesByPaymentPlanID(string username, string password, int paymentPlanID)
        {
            CaseCollectionEntity caseDetails = null;
            if (paymentPlanID > 0)
            {
                using (var pPlan = new cPaymentPlan(Globals.Database, Globals))
                {
                    pPlan.Load(paymentPlanID);

                    if (pPlan != null && pPlan.PaymentPlanCases != null && pPlan.PaymentPlanCases.Count() > 0)
                    {
                        caseDetails = new CaseCollectionEntity();

                        // One case ID is taken from each of the plan's cases, in the order they
                        // come from the collection.
                        var caseIdList = pPlan.PaymentPlanCases.Select(x => x.CaseID).ToList();

                        caseDetails = GetCaseCollectionFromCaseIds(caseIdList);
                    }
                }
            }

            return caseDetails;
        }

        /// <summary>
        /// Every log entry from this class goes through this method and is tagged with ServiceName;
        /// errorText is empty unless an exception is being logged.
        /// </summary>
        private void WriteToServiceLog(string info, string errorText = "")
        {
            Globals.WriteToServiceLog(info, ServiceName, errorText);
        }
        
        /// <summary>
        /// Returns the settings of the named service, keyed by lowercased setting name. If the
        /// service is not found, ?. turns the ID check into a null comparison, which is false, and
        /// an empty dictionary is returned. Two settings whose names differ only by case make
        /// ToDictionary throw ArgumentException, and that fails the constructor.
        /// </summary>
        private Dictionary<string, string> GetServiceSettings(string serviceName)
        {
            var retval = new Dictionary<string, string>();
            var service = Globals.Services.GetByServiceName(serviceName);
            if (service?.ServiceID > 0)
            {
                retval = Globals.ServiceSettings.Where(x => x.ServiceID == service.ServiceID)
                    .ToDictionary(x => x.SettingName.ToLower(), x => x.SettingValue);
            }
            return retval;
        }

        /// <summary>
        /// Method of receiving a payment into database
        /// </summary>
        /// <returns></returns>
        public string PostPayment(string paymentInfo)
        {
            // The result starts as "Success" and becomes "Failure" if reading the batch fails or
            // if any single payment fails. Payments after a failed one are still processed, so
            // "Failure" does not mean that nothing was posted.
            string retval = "Success";
            try
            {
                PaymentCollectionEntity pmtCollection = null;
                using (StringReader sw = new StringReader(paymentInfo))
                {
                    using (XmlTextReader xr = new XmlTextReader(sw))
                    {
                        // With DTD processing prohibited, input that contains a DTD makes the
                        // reader throw; the outer catch logs it and the batch returns "Failure"
                        // with no payments posted.
                        xr.DtdProcessing = DtdProcessing.Prohibit;
                        XmlSerializer xs = new XmlSerializer(typeof(PaymentCollectionEntity));
                        pmtCollection = (PaymentCollectionEntity)xs.Deserialize(xr);
                    }
                }
                // A batch that reads as null or has no payments returns "Success" and changes
                // nothing.
                if (pmtCollection?.Payments.Count > 0)
                {
                    foreach (var pay in pmtCollection.Payments)
                    {
                        // The case ID is found by an exact match on the submitted case number,
                        // with single quotes doubled so the value stays a single SQL string
                        // literal; the DTO built next carries this ID.
                        var caseId = Convert.ToInt32(Globals.Database.ExecuteScalar("SELECT CaseID FROM tblCase WITH(NOLOCK) WHERE CaseNumber='" + (pay.CaseNumber ?? "").Replace("'", "''") + "'"));
                        // The payment entity's CaseID is used twice: it is copied into the DTO
                        // below and is used later to load the case whose defendant gets the
                        // contact details.
                        pay.CaseID = caseId;

                        //import as paymentdto then call processpayment
                        var pmt = new PaymentDTO()
                        {
                            CaseNumber = pay.CaseNumber,
                            CitationNumber = pay.CitationNumber,
                            DefendantName = pay.DefendantName,
                            PaymentAmount = pay.PaymentAmount,
                            ReferenceNumber = pay.ReferenceNumber,
                            PayerName = pay.PayerName,
                            PayerAddress1 = pay.PayerAddress1,
                            PayerAddress2 = pay.PayerAddress2,
                            PayerCity = pay.PayerCity,
                            PayerState = pay.PayerState,
                            PayerZip = pay.PayerZip,
                            PaymentDate = pay.PaymentDate,
                            CaseID = pay.CaseID,
                            SchoolElected = pay.SchoolElected.GetValueOrDefault(),
                            ConvenienceFee = pay.ConvenienceFee,
                            PaymentPlanID = pay.PaymentPlanID,
                            Source = "selroVioPayment",
                            TransactionID = -1,
                            EmailAddress = pay.EmailAddress,
                            HomePhoneNumber = pay.HomePhoneNumber,
                            MobilePhoneNumber = pay.MobilePhoneNumber,
                            NotificationID = pay.NotificationID
                        };

                        // Each payment has its own try, so a failed import or processing run is
                        // logged and marks the batch "Failure", but the contact details are still
                        // saved and the next payment is still handled.
                        try
                        {
                            // The PaymentService2 path needs this service's database record for
                            // its service ID; if no record has ServiceName, an exception is
                            // thrown, which the catch below logs as a failed payment.
                            if(_usePaymentService2)
                            {
                                var serv = Globals.Services.GetByServiceName(ServiceName);
                                if (serv == null)
                                    throw new Exception("Invalid Credit Card Web Service Configuration");
                                var proc = new PaymentService2(Globals, serv.ServiceID, null);

                                // The payment is imported first to get its ID, and that ID is set
                                // on the DTO before processing, so the processing step works on
                                // the stored record.
                                int paymentId = proc.ImportPaymentAndGetId(pmt);
                                pmt.PaymentID = paymentId;

                                WriteToServiceLog("Processing Payment " + pmt.ReferenceNumber);
                                proc.ProcessPaymentRecord(pmt);
                            }
                            else
                            {
                                // The older path uses the static PaymentService and needs the DAO
                                // prefix from configuration set on the DTO before the import.
                                pmt.DAOPrefix = _DAOPrefix;
                                int paymentId = PaymentService.ImportPaymentAndGetId(Globals, pmt);
                                pmt.PaymentID = paymentId;

                                WriteToServiceLog("Processing Payment " + pmt.ReferenceNumber);
                                PaymentService.ProcessPaymentRecord(Globals, pmt);
                            }
                        }
                        catch (Exception ex2)
                        {
                            // The log entry names the payment by its fixed source and reference
                            // number and includes the full exception text.
                            WriteToServiceLog("Error Processing Payment " + pmt.Source + " " + pmt.ReferenceNumber, ex2.ToString());
                            retval = "Failure";
                        }

                        //add email, home phone, and mobile phone as numbers
                        using (var tcase = new cCase(Globals.Database, Globals))
                        {
                            // The case is loaded again by ID whatever the payment outcome, so
                            // contact details are saved even for a payment that failed to post.
                            tcase.Load(pay.CaseID);
                            // Contact details are stored on the first defendant's party; a case
                            // with no defendant or party only writes a log entry.
                            if (tcase.FirstDefendant != null && tcase.FirstDefendant.Party != null)
                            {
                                //add email
                                if (!string.IsNullOrWhiteSpace(pay.EmailAddress) &&
                                    tcase.FirstDefendant.Party.PartyEMails.GetByEmailAddress(pay.EmailAddress) == null)
                                {
                                    //check if it already exist
                                    var eAddress = tcase.FirstDefendant.Party.PartyEMails.CreateNew();
                                    eAddress.EMailAddress = pay.EmailAddress;
                                    // A new email is added as a NOTIFICATION address, and only
                                    // when the party has no record with that exact address yet.
                                    eAddress.EMailType = "NOTIFICATION";
                                    eAddress.Save();
                                }

                                //add home number
                                var homePhoneType = GetPaymentServiceRelatedSetting("HomePhoneType");
                                // The phone type comes from this service's settings and falls back
                                // to "HOME" when the setting is missing or empty.
                                if(string.IsNullOrEmpty(homePhoneType))
                                    homePhoneType = "HOME";
                                // A home number is skipped when it is blank, when it starts with
                                // "()-" once spaces are removed (for example "( ) -"), or when the
                                // party already has a phone of that type with exactly that number;
                                // otherwise a new phone record is saved.
                                if (!string.IsNullOrWhiteSpace(pay.HomePhoneNumber) && 
                                    !pay.HomePhoneNumber.Replace(" ", "").StartsWith("()-")
                                    &&
                                    tcase.FirstDefendant.Party.PartyPhones.Where(
                                                x =>
                                                    x.PhoneType == homePhoneType &&
                                                    x.PhoneNumber == pay.HomePhoneNumber).FirstOrDefault() == null)
                                {
                                    //this doesn't exist yet, create one and save it
                                    WriteToServiceLog("Saving Home Phone: " + pmt.HomePhoneNumber);
                                    var pPhone = tcase.FirstDefendant.Party.PartyPhones.CreateNew();
                                    pPhone.PhoneNumber = pay.HomePhoneNumber;
                                    pPhone.PhoneType = homePhoneType;
                                    pPhone.Save();
                                    WriteToServiceLog("Saved Home Phone: " + pmt.HomePhoneNumber);
                                }

                                //add mobile phone
                                var mobilePhoneType = GetPaymentServiceRelatedSetting("MobilePhoneType");
                                // The mobile type comes from settings and falls back to "MOBILE"
                                // when the setting is missing or empty.
                                if(string.IsNullOrEmpty(mobilePhoneType))
                                    mobilePhoneType = "MOBILE";
                                // A matching mobile phone is reused, and only a missing one is
                                // created. In both cases the phone is opted in, its opt-out date
                                // is reset to DateTime.MinValue and it is saved, so each payment
                                // opts that number in again.
                                if (!string.IsNullOrWhiteSpace(pay.MobilePhoneNumber) && 
                                    !pay.MobilePhoneNumber.Replace(" ", "").StartsWith("()-"))
                                {
                                    var pPhone =
                                        tcase.FirstDefendant.Party.PartyPhones.Where(
                                            x =>
                                                x.PhoneType == mobilePhoneType &&
                                                    x.PhoneNumber == pay.MobilePhoneNumber).FirstOrDefault();
                                    if (pPhone == null)
                                    {
                                        //this doesn't exist yet, create one
                                        WriteToServiceLog("Saving Mobile Phone: " + pmt.MobilePhoneNumber);
                                        pPhone = tcase.FirstDefendant.Party.PartyPhones.CreateNew();
                                        pPhone.PhoneNumber = pay.MobilePhoneNumber;
                                        pPhone.PhoneType = mobilePhoneType;
                                        WriteToServiceLog("Saving Mobile Phone: " + pmt.MobilePhoneNumber);
                                    }
                                    WriteToServiceLog("Opting In Mobile Phone: " + pmt.MobilePhoneNumber);
                                    pPhone.OptIn = true;
                                    pPhone.OptOutDate = DateTime.MinValue;
                                    pPhone.Save();
                                    WriteToServiceLog("Saved Mobile Phone: " + pmt.MobilePhoneNumber);


                                }
                            }
                            else
                            {
                                WriteToServiceLog("FirstDefendant is nothing or FirstDefendant.Party is nothing, unable to save email or phone numbers.");
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                WriteToServiceLog("Error processing payment", ex.ToString());
                retval = "Failure";
            }
            return retval;
        }

        /// <summary>
        /// Lowercases and trims the name so it matches the lowercased keys of the cached settings.
        /// A blank name returns null. With PaymentService2 the cached dictionary is read, where a
        /// missing key leaves null; otherwise the static PaymentService looks the value up. Any
        /// value found is trimmed.
        /// </summary>
        private string GetPaymentServiceRelatedSetting(string settingName)
        {
            settingName = settingName?.ToLower()?.Trim();
            string retval = null;
            if (!string.IsNullOrWhiteSpace(settingName))
            {
                if (_usePaymentService2)
                {
                    _bccsServiceSettings.TryGetValue(settingName, out retval);
                }
                else
                {
                    retval = PaymentService.GetServiceSetting(Globals, settingName);
                }
            }
            return retval?.Trim();
        }

        /// <summary>
        /// Loads a fresh case object by ID; the object is not disposed here, so the caller owns it.
        /// </summary>
        private cCase GetCase(int caseId)
        {
            var tcase = new cCase(Globals.Database, Globals);
            tcase.Load(caseId);

            return tcase;
        }

        /// <summary>
        /// Returns null unless the plan ID is above 0, the plan's current status allows payment,
        /// and the plan has at least one schedule; the schedules are returned sorted by due date,
        /// each with its amount due and amount paid.
        /// </summary>
        public PaymentPlanScheduleCollectionEntity GetSchedulesForPaymentPlanID(string username, string password, int paymentPlanId)
        {
            PaymentPlanScheduleCollectionEntity retval = null;

            if (paymentPlanId > 0)
            {
                using (var paymentPlan = new cPaymentPlan(Globals.Database, Globals))
                {
                    paymentPlan.Load(paymentPlanId);
                    if (paymentPlan != null && paymentPlan.CurrentStatus != null && paymentPlan.CurrentStatus.AllowPayment
                        && paymentPlan.PaymentPlanSchedules != null
                        && paymentPlan.PaymentPlanSchedules.Count() > 0)
                    {
                        retval = new PaymentPlanScheduleCollectionEntity(paymentPlan.PaymentPlanSchedules
                            .OrderBy(x => x.PaymentDueDate)
                            .Select(y => new PaymentPlanScheduleEntity()
                            {
                                PaymentDueDate = y.PaymentDueDate,
                                AmountDue = y.AmountDue,
                                AmountPaid = y.PaidAmount
                            }).
                            ToList());
                    }
                }
            }
            return retval;
        }

        /// <summary>
        /// Maps one schedule to its entity with the same three fields as the inline projection in
        /// GetSchedulesForPaymentPlanID.
        /// </summary>
        private PaymentPlanScheduleEntity GetPaymentPlanScheduleEntityFromPaymentPlanSchedule(cPaymentPlanSchedule paymentPlanSchedule)
        {
            return new PaymentPlanScheduleEntity()
            {
                PaymentDueDate = paymentPlanSchedule.PaymentDueDate,
                AmountDue = paymentPlanSchedule.AmountDue,
                AmountPaid = paymentPlanSchedule.PaidAmount
            };
        }

        /// <summary>
        /// Attached to the data layer's rollback delegate in the constructor. It turns a database
        /// rollback notification into an exception thrown from the code that raised it, with the
        /// rollback exception kept as InnerException.
        /// </summary>
        private void RollBackHandler(cRollBackException pex)
        {
            throw new Exception("RollBackHandler Exception", pex);
        }
    }
}

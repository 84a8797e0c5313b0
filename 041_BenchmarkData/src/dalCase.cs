/*
 * Reads and shapes court-case data for the web layer. Most methods open a named stored procedure
 * through the base class's NewCommand, bind integer or string parameters, and map the reader rows
 * into a typed collection with ReaderToCoreObjectCollection or into one object with
 * ReaderToCoreObject. A few methods use the base Get helper, which takes an anonymous object of
 * parameters instead. Other methods build a cGlobal business context on the same connection string
 * to get case styles, format case numbers and expand template text against a loaded case. GetCase
 * chains into GetCaseStyleAction and then CheckBCCS, which reads settings and fee rows to decide
 * which online-payment flags to set on the case. Email building combines two result sets from one
 * procedure, an optional external electronic service list and the template parser.
 */
using FENRIZA.Court.Business;
using AutoMapper;
using Benchmark.Core;
using Benchmark.Core.Attributes;
using Benchmark.Core.Database;
using Benchmark.Core.Entities;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data.Common;
using System.ServiceModel;
// using Benchmark.Core.Logging; (declared nowhere in the suite)
// using Benchmark.Core.Exceptions; (declared nowhere in the suite)
using System.Configuration;
// using Benchmark.Core.Cache; (declared nowhere in the suite)
using ElvaRo;
using System.Net;
using Benchmark.Data.Service;
using Benchmark.Data.ElectronicServiceListService;

namespace Benchmark.Data
{
    /// <summary>
    /// Serves as both the ICase data source and an IDAL, so callers can reach the shared cache
    /// through the interface as well as through the base class.
    /// </summary>
    public class dalCase : baseDal, ICase, IDAL
    {
        /// <summary>
        /// Names of the stored procedures that the methods below pass to NewCommand; several
        /// methods use inline procedure names instead of these constants.
        /// </summary>
        private const string spAllDocketCodes = "Web_GetAllDocketCodes";
        private const string spCase = "Web_GetCase";
        private const string spCaseChargeByID = "Web_GetCaseChargeByID";
        private const string spCaseCharges = "Web_GetCaseCharges";
        private const string spCaseDefendantMugShots = "Web_GetCaseDefendantMugShots";
        private const string spCaseDocket = "Web_GetCaseDocket_2_9";
        private const string spCaseDocketCount = "Web_CaseDocketCountForCase";
        private const string spCaseDockets = "Web_GetCaseDocketsEx";
        private const string spCaseEvents = "Web_GetCaseEvents"; 
        private const string spCaseExists = "Web_CaseExists";
        private const string spCaseFees = "Web_GetCaseFees";
        private const string spCaseTransactions = "Web_GetCaseTransactions"; 
        private const string spCaseHistory = "Web_GetCaseHistory";
        private const string spCaseIdForCaseNumber = "Web_CaseIdByCaseNumber";
        private const string spCaseNotes = "Web_GetCaseNotes";
        private const string spCaseParties = "Web_GetCaseParties";
        private const string spCasePartyDispositions = "Web_GetCasePartyDispositions";
        private const string spCasePaymentPlanCaseFees = "Web_GetCasePaymentPlanCaseFees";
        private const string spCasePaymentPlanCases = "Web_GetCasePaymentPlanCases";
        private const string spCasePaymentPlanDetails = "Web_GetCasePaymentPlanDetails";
        private const string spCasePaymentPlans = "Web_GetCasePaymentPlans";
        private const string spCaseCitations = "Web_GetCaseCitations";
        private const string spCaseRedemptions = "Web_GetCaseRedemptions";
        private const string spCaseCures = "Web_GetCaseCures";
        private const string spCaseForeclosure = "Web_GetCaseForeclosure";
        private const string spCaseCitation = "Web_GetCaseCitation";
        private const string spCaseBonds = "Web_GetCaseBonds";
        private const string spCaseBond = "Web_GetCaseBond";
        private const string spCaseChargesInfo = "Web_GetCaseChargesInfo";
        private const string spCaseChargeInfo = "Web_GetCaseChargeInfo";
        private const string spCaseReopens = "Web_GetCaseReopensByCaseChargeID";
        private const string spDeletePartyDocumentImportanceLink = "Web_DeletePartyDocumentImportanceLink";
        private const string spDocketCode = "Web_GetCaseDocketCode";
        private const string spDocketCodes = "Web_GetWebDocketCodes";
        private const string spGetDocketCodesForUser = "Web_GetDocketCodesForUser";
        private const string spGetPartyDocumentImportanceLink = "Web_GetPartyDocumentImportanceLink";
        private const string spGetPartyDocumentImportanceLinksForDocket = "Web_GetPartyDocumentImportanceLinksForDocket";
        private const string spInvolved = "Web_InvolvedInCase";
        private const string spUpdatePartyDocumentImportanceLink = "Web_UpdatePartyDocumentImportanceLink";
        private const string spCaseEmail = "Web_GetCourtCaseEmail_2_7";
        private const string spGetSelectableDocuments = "Web_GetSelectableDocumentList";
        private const string spGetEmailParties = "Web_GetEmailParties";
        private const string spGetCourtResults = "Web_GetCourtResults";
        private const string spGetCourtTypeFees = "Web_GetCourtTypeFees";
        private const string spRelatedCases = "Web_GetRelatedCases";
        private const string spGetMatchingCases = "Web_GetMatchingCases";
        private const string spGetProbationDosages = "Web_GetProbationDosages";
        private const string spGetProbationSanctions = "Web_GetProbationSanctions";
        private const string spGetPartyActivities = "Web_GetPartyActivities";
        private const string spGetPartyTests = "Web_GetPartyTests";
        private const string spGetCasePSIs = "Web_GetCasePSIs";
        private const string spGetCaseCompliances = "Web_GetCaseCompliances";
        private const string spGetCaseProcessActions = "Web_GetCaseProcessActions";
        private const string spGetCaseComplianceRequiredAmounts = "Web_GetCaseComplianceRequiredAmounts";
        private const string spGetDetailsSummaryTextReplacements = "Web_GetDetailsSummaryTextReplacements";
        private const string spGetCaseCanElectDrivingSchool = "Web_GetCaseCanElectDrivingSchool";
        private const string spGetCaseExcludeFromBCCS = "Web_GetCaseExcludeFromBCCS";

        /// <summary>
        /// The base constructor keeps the connection, user and cache that every method below reads
        /// through _conn, _user/User and Cache.
        /// </summary>
        public dalCase(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache) { }

        /// <summary>
        /// Returns reopens for a whole case, unlike GetCaseReopens further down, which is keyed by
        /// a single case charge.
        /// </summary>
        public CaseReopens GetCourtCaseReopens(int caseid)
        {
            return Get<CaseReopens, CaseReopen>("Web_GetCaseReopens", new { caseid });
        }

        public CaseRegistryGarnishments GetCaseRegistries(int caseid)
        {
            // Registries and garnishments share one collection type, so the Type tag set below is
            // what tells a consumer which list it holds.
            var reg = Get<CaseRegistryGarnishments, CaseRegistryGarnishment>("Web_GetCaseRegistry", new { caseid });

            // The tag is only set when the helper returned a collection, so a null result passes
            // through unchanged.
            if (reg != null)
                reg.Type = "Registry";

            return reg;
        }

        public CaseRegistryGarnishments GetCaseGarnishments(int caseid)
        {
            // Same shape as GetCaseRegistries; only the procedure name and the "Garnishments" tag
            // differ.
            var grn = Get<CaseRegistryGarnishments, CaseRegistryGarnishment>("Web_GetCaseGarnishments", new { caseid });

            if (grn != null)
                grn.Type = "Garnishments";

            return grn;
        }

        /// <summary>
        /// Loads the case's fees and, when the case owes money and any online-payment option is
        /// switched on, sets at most one of the three PayUsing flags plus the exclusion and
        /// driving-school flags. The g argument is not read; all lookups go through a fresh
        /// dalSettings and this class's own commands.
        /// </summary>
        private void CheckBCCS(CourtCase acase, cGlobal g)
        {
            Setting s = null;
            Setting s2 = null;
            dalSettings settingsDal = new dalSettings(_conn, _user, Cache);
            // Both lookups go through the settings DAL with the same connection, user and cache,
            // so they use whatever caching that DAL applies.
            s = settingsDal.GetSettingByKeyAndCategory("WebPaymentOnline", "Web.Payment");
            s2 = settingsDal.GetSettingByKeyAndCategory("WebPaymentURL", "Web.Urls");
            // A missing setting counts as off. A present one must hold text that Convert.ToBoolean
            // accepts, such as "True" or "false", in any letter case.
            bool showbenchmark = s != null && Convert.ToBoolean(s.SettingValue);
            // Any non-blank URL switches on the third-party payment path; its value is not checked
            // further.
            bool showurl = s2 != null && !string.IsNullOrEmpty(s2.SettingValue);
            var bool_result = false;

            var pioneerPayments = settingsDal.GetSettingByKeyAndCategory("WebPioneerPayments", "Web.Payment");
            // TryParse leaves bool_result false when the stored text is not a boolean, so an
            // unparsable value behaves like "off".
            bool.TryParse(pioneerPayments.SettingValue, out bool_result);

            // The fees are assigned to the case on every call, even when no payment flag ends up
            // set, so GetCase callers always receive CaseFees.
            acase.CaseFees = GetCaseFees(acase.CaseId);

            // Only show BCCS link if case has outstanding fees AND website setting enabled
            if (acase.CaseFees.Any(x => x.Assessed && x.Outstanding > 0) && (showbenchmark || showurl || bool_result))
            {
                // The exclusion is read only inside the outstanding-fee branch; cases with nothing
                // owed keep the default ExcludeBCCS value.
                acase.ExcludeBCCS = GetExcludeFromBCCS(acase.CaseId);
                if (acase.ExcludeBCCS)
                {
                    acase.CanElectDrivingSchool = false;
                }
                else
                {
                    acase.CanElectDrivingSchool = CanCaseElectDrivingSchool(acase.CaseId);
                }

                // The payment paths take priority in the order Pioneer, then Benchmark online
                // payment, then third-party URL. For example, with WebPioneerPayments and
                // WebPaymentOnline both true, only PayUsingPioneerPayments is set, and it is false
                // when the case is excluded.
                if (bool_result)
                {
                    acase.PayUsingPioneerPayments = !acase.ExcludeBCCS;
                }
                else
                {
                    if (showbenchmark)  // Pay online is enabled
                    {
                        acase.PayUsingBenchmark = !acase.ExcludeBCCS;
                    }
                    else
                    {
                        if (showurl)  // Pay Using a Third Party
                        {
                            acase.PayUsingThirdParty = !acase.ExcludeBCCS;
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Two gates must both pass: the BenchmarkCreditCardService election setting must be true,
        /// and the per-case procedure must report that the case qualifies.
        /// </summary>
        private bool CanCaseElectDrivingSchool(int caseid)
        {
            dalSettings settingsDal = new dalSettings(_conn, _user, Cache);

            // The per-case procedure is not called when the global setting is off.
            if (!Convert.ToBoolean(settingsDal.GetSettingByKeyAndCategory("BCCSAllowSchoolElection", "BenchmarkCreditCardService").SettingValue))
            {
                return false;
            }

            return GetCanElectDrivingSchool(caseid);
        }

        /// <summary>
        /// Maps each requested case id to its case style. Duplicate ids in the input yield one
        /// entry, and ids with no case row are absent from the result.
        /// </summary>
        public Dictionary<int, String> GetCaseStyles(IEnumerable<int> caseids)
        {
            Dictionary<int, String> styles = new Dictionary<int, String>();

            // An empty id list returns an empty dictionary without touching the database, which
            // also avoids building an "in ()" clause.
            if (caseids.Count() > 0)
            {
                using (cGlobal g = new cGlobal())
                {
                    // A new business context is built and loaded with the connection's settings
                    // group for each call, and the using blocks dispose it and the case list
                    // afterwards.
                    g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
                    g.Load(_conn.SettingsGroup);
                    var settings = g.Settings;

                    using (cCases cases = new cCases(g.Database, g))
                    {
                        // The ids are joined straight into the IN list, so for ids {12, 40} the
                        // text reads "where caseid in (12,40)". The input sequence is enumerated
                        // twice, once by Count and once by Join.
                        cases.Load($"select * from tblcase with(nolock) where caseid in ({String.Join(",", caseids)})");

                        foreach (FENRIZA.Court.Business.cCase c in cases)
                        {
                            // Guards against the same CaseID appearing twice in the loaded list,
                            // because Dictionary.Add would otherwise throw.
                            if (!styles.ContainsKey(c.CaseID))
                            {
                                styles.Add(c.CaseID, c.CaseStyle);
                            }
                        }
                    }
                }
            }

            return styles;
        }

        /// <summary>
        /// Fills in CaseStyle on the passed case and, if asked, runs the payment checks. A null
        /// case is left alone.
        /// </summary>
        public void GetCaseStyleAction(ref CourtCase acase, bool checkBCCS = false)
        {
            if (acase != null)
            {
                using (cGlobal g = new cGlobal())
                {
                    // A fresh business context is created per call so the style lookup uses the
                    // same connection string and settings group as the rest of this DAL.
                    g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, false);
                    g.Load(_conn.SettingsGroup);

                    // The style comes from the business layer rather than from the case row that
                    // the stored procedure returned.
                    acase.CaseStyle = g.GetCaseCaseStyle(acase.CaseId);

                    // Only need to check once
                    if (checkBCCS)
                    {
                        // CheckBCCS runs inside the using block, while the business context is
                        // still alive, because the context is handed to it.
                        CheckBCCS(acase, g);
                    }
                }
            }
        }

        /// <summary>
        /// The procedure's single scalar is returned as a bool; CanCaseElectDrivingSchool calls
        /// this only after the global setting allows school election.
        /// </summary>
        public bool GetCanElectDrivingSchool(int caseid)
        {
            using (dalCommand command = NewCommand(spGetCaseCanElectDrivingSchool))
            {
                command.NewParameter.Int32Parameter("@caseId", caseid);
                return command.ExecuteScalarBool();
            }
        }

        /// <summary>
        /// Read by CheckBCCS; a true result forces CanElectDrivingSchool false and turns off
        /// whichever PayUsing flag would otherwise be set.
        /// </summary>
        public bool GetExcludeFromBCCS(int caseid)
        {
            using (dalCommand command = NewCommand(spGetCaseExcludeFromBCCS))
            {
                command.NewParameter.Int32Parameter("@caseId", caseid);
                return command.ExecuteScalarBool();
            }
        }

        /// <summary>
        /// Takes no parameters; the procedure alone decides the id that is returned.
        /// </summary>
        public int GetWebPaymentTypeId()
        {
            using (dalCommand command = NewCommand("Web_GetWebPaymentTypeId"))
            {
                return command.ExecuteScalarInt();
            }
        }

        /// <summary>
        /// Only the case id, party id and match criterion are sent to the procedure; the rows come
        /// back in the same history shape that GetRelatedCases uses.
        /// </summary>
        public CourtCaseHistorys GetMatchingCases(int caseId, int partyId, string matchOn, bool attorney)
        {
            using (dalCommand command = NewCommand(spGetMatchingCases))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                command.NewParameter.StringParameter("@MatchOn", matchOn);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    return reader.ReaderToCoreObjectCollection<CourtCaseHistorys, CourtCaseHistory>();
                }
            }
        }

        /// <summary>
        /// Returns related cases as history rows, mapped with the same types as GetMatchingCases.
        /// </summary>
        public CourtCaseHistorys GetRelatedCases(int caseid)
        {
            using (dalCommand command = NewCommand(spRelatedCases))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseid);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    return reader.ReaderToCoreObjectCollection<CourtCaseHistorys, CourtCaseHistory>();
                }
            }
        }

        /// <summary>
        /// The initial empty list is replaced by the reader mapping, so the caller receives
        /// whatever collection the mapper builds.
        /// </summary>
        public CaseDocumentList GetSelectableDocuments(int CaseId)
        {
            CaseDocumentList _casedocumentlist = new CaseDocumentList();
            using (dalCommand command = NewCommand(spGetSelectableDocuments))
            {
                command.NewParameter.Int32Parameter("@CaseId", CaseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    _casedocumentlist = reader.ReaderToCoreObjectCollection<CaseDocumentList, CaseDocument>();
                }
            }
            return _casedocumentlist;
        }

        /// <summary>
        /// Both ids go to the procedure, which works out the count relative to the current party.
        /// </summary>
        public int GetTotalDocumentCount(int partyId, int currentPartyID)
        {
            int retval = 0;

            using (dalCommand command = NewCommand("Web_GetTotalDocumentCount"))
            {
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                command.NewParameter.Int32Parameter("@CurrentPartyId", currentPartyID);
                retval = command.ExecuteScalarInt();
            }

            return retval;
        }

        /// <summary>
        /// Returns the procedure's single integer count for the given party.
        /// </summary>
        public int GetPendingDocumentsOverDueCount(int partyId)
        {
            int retval = 0;

            using (dalCommand command = NewCommand("Web_GetPendingDocumentsOverDueCount"))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);
                retval = command.ExecuteScalarInt();
            }

            return retval;
        }

        /// <summary>
        /// Returns a data-free CourtCase as a marker when the case exists and null when it does
        /// not, so callers can only test the result for null.
        /// </summary>
        public CourtCase CaseExists(int caseId)
        {
            bool retval = false;

            using (dalCommand command = NewCommand(spCaseExists))
            {
                command.NewParameter.Int32Parameter("@caseId", caseId);
                // Any count above zero counts as existing; zero or a negative scalar gives null.
                retval = command.ExecuteScalarInt() > 0;
            }

            if (!retval)
                return null;

            return new CourtCase();
        }

        /// <summary>
        /// Returns the procedure's scalar unchanged; the meaning of that integer is set by the
        /// procedure.
        /// </summary>
        [DataService]
        public int DeletePartyDocumentImportanceLink(int partyDocumentImportanceLinkId)
        {
            int retval = 0;

            using (dalCommand command = NewCommand(spDeletePartyDocumentImportanceLink))
            {
                command.NewParameter.Int32Parameter("@PartyDocumentImportanceLinkID", partyDocumentImportanceLinkId);
                retval = command.ExecuteScalarInt();
            }

            return retval;
        }

        public DocketCodes GetAllDocketCodes(int partyID)
        {
            DocketCodes retval = new DocketCodes();

            using (dalCommand command = NewCommand(spAllDocketCodes))
            {
                command.NewParameter.Int32Parameter("@JudgeID", partyID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<DocketCodes, DocketCode>();
                }
            }

            return retval;
        }

        /// <summary>
        /// Returns null for both a missing row and a row whose CaseId is 0. Otherwise the case
        /// comes back with style, fees and payment flags filled in through GetCaseStyleAction.
        /// </summary>
        [CacheDALMethod]
        public CourtCase GetCase(int id, int partyId = 0)
        {
            // The user's four note-visibility permissions travel with the ids, so the procedure
            // can filter what the caller may see.
            CourtCase acase = Get<CourtCase>(spCase, new
            {
                id,
                partyId,
                User.ViewEditCourtNote,
                User.ViewEditJudgeNote,
                User.ViewEditPrivateNote,
                User.ViewEditProsecutorNote
            });

            if (acase != null)
            {
                // Passes true so the payment checks run; this is the only call here that asks for
                // them.
                GetCaseStyleAction(ref acase, true);
            }

            // The CaseId test runs after the style and payment work, so a row with CaseId 0 still
            // goes through that work before null is returned.
            return (acase != null && acase.CaseId != 0 ? acase : null);
        }

        /// <summary>
        /// Evidence rows for one case, mapped into the evidence collection.
        /// </summary>
        public CourtCaseEvidences GetCaseEvidences(int caseId)
        {
            CourtCaseEvidences evidences = new CourtCaseEvidences();

            using (dalCommand command = NewCommand("Web_GetCaseEvidences"))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    evidences = reader.ReaderToCoreObjectCollection<CourtCaseEvidences, CourtCaseEvidence>();
                }
            }

            return evidences;
        }

        /// <summary>
        /// Only the first mapped row is returned, even if the procedure yields more than one.
        /// </summary>
        public CourtCaseCharge GetCaseChargeByID(int caseChargeId)
        {
            CourtCaseCharges charges = new CourtCaseCharges();

            using (dalCommand command = NewCommand(spCaseChargeByID))
            {
                command.NewParameter.Int32Parameter("@CaseChargeID", caseChargeId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    charges = reader.ReaderToCoreObjectCollection<CourtCaseCharges, CourtCaseCharge>();
                }
            }

            return charges[0];
        }

        /// <summary>
        /// All charges for the case, in the order the procedure returns them.
        /// </summary>
        public CourtCaseCharges GetCaseCharges(int caseId)
        {
            CourtCaseCharges charges = new CourtCaseCharges();

            using (dalCommand command = NewCommand(spCaseCharges))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    charges = reader.ReaderToCoreObjectCollection<CourtCaseCharges, CourtCaseCharge>();
                }
            }

            return charges;
        }

        /// <summary>
        /// Both the case and the viewing party are sent, so the procedure can restrict which
        /// mug-shot documents come back.
        /// </summary>
        public CaseDocketDocuments GetCaseDefendantMugShots(int caseID, int partyId)
        {
            CaseDocketDocuments retval = new CaseDocketDocuments();

            using (dalCommand command = NewCommand(spCaseDefendantMugShots))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseID);
                command.NewParameter.Int32Parameter("@PartyId", partyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CaseDocketDocuments, CaseDocketDocument>();
                }
            }

            return retval;
        }

        /// <summary>
        /// The logged-in user's party id is sent rather than a caller-supplied one, so the docket
        /// reflects the current user's access.
        /// </summary>
        public CourtCaseDocket GetCaseDocket(int caseDocketId)
        {
            CourtCaseDocket docket = new CourtCaseDocket();

            using (dalCommand command = NewCommand(spCaseDocket))
            {
                command.NewParameter.Int32Parameter("@CaseDocketId", caseDocketId);
                command.NewParameter.Int32Parameter("@PartyId", User.PartyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    docket = reader.ReaderToCoreObject<CourtCaseDocket>();
                }
            }

            return docket;
        }

        /// <summary>
        /// Returns the procedure's single integer count for the case.
        /// </summary>
        public int GetCaseDocketCount(int caseId)
        {
            int retval = 0;

            using (dalCommand command = NewCommand(spCaseDocketCount))
            {
                command.NewParameter.Int32Parameter("@caseId", caseId);
                retval = command.ExecuteScalarInt();
            }

            return retval;
        }

        /// <summary>
        /// The arguments are bound by name, so the reversed order of the parameters (party first,
        /// case second) does not matter to the procedure.
        /// </summary>
        public bool GetCasePartyAccess(int partyid, int id)
        {
            using (dalCommand command = NewCommand("Web_GetCasePartyAccess"))
            {
                command.NewParameter.Int32Parameter("@CaseId", id);
                command.NewParameter.Int32Parameter("@PartyId", partyid);

                return command.ExecuteScalarBool();
            }
        }

        /// <summary>
        /// Uses the Get helper with an anonymous parameter object carrying the same note-permission
        /// flags as GetCase, so docket notes are filtered the same way.
        /// </summary>
        public CourtCaseDockets GetCaseDockets(int caseId, int partyId)
        {
            return Get<CourtCaseDockets, CourtCaseDocket>(spCaseDockets, new
            {
                caseId,
                partyId,
                User.ViewEditCourtNote,
                User.ViewEditJudgeNote,
                User.ViewEditPrivateNote,
                User.ViewEditProsecutorNote
            });
        }

        /// <summary>
        /// Events for one case, mapped row by row into the event collection.
        /// </summary>
        public CourtCaseEvents GetCaseEvents(int caseId)
        {
            CourtCaseEvents events = new CourtCaseEvents();

            using (dalCommand command = NewCommand(spCaseEvents))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    events = reader.ReaderToCoreObjectCollection<CourtCaseEvents, CourtCaseEvent>();
                }
            }

            return events;
        }

        /// <summary>
        /// Financial transactions for one case.
        /// </summary>
        public CourtCaseTransactions GetCaseTransactions(int caseId)
        {
            CourtCaseTransactions transactions = new CourtCaseTransactions();

            using (dalCommand command = NewCommand(spCaseTransactions))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    transactions = reader.ReaderToCoreObjectCollection<CourtCaseTransactions, CourtCaseTransaction>();
                }
            }

            return transactions;
        }

        /// <summary>
        /// CheckBCCS relies on this list's Assessed and Outstanding values to decide whether any
        /// payment option is offered.
        /// </summary>
        public CourtCaseFees GetCaseFees(int caseId)
        {
            CourtCaseFees retval = new CourtCaseFees();

            using (dalCommand command = NewCommand(spCaseFees))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CourtCaseFees, CourtCaseFee>();
                }
            }

            return retval;
        }

        /// <summary>
        /// The logged-in user's party id is sent along, so history rows can depend on who is
        /// viewing.
        /// </summary>
        public CourtCaseHistorys GetCaseHistory(int caseId)
        {
            CourtCaseHistorys history = new CourtCaseHistorys();

            using (dalCommand command = NewCommand(spCaseHistory))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);
                command.NewParameter.Int32Parameter("@LoggedInPartyId", User.PartyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    history = reader.ReaderToCoreObjectCollection<CourtCaseHistorys, CourtCaseHistory>();
                }
            }

            return history;
        }

        /// <summary>
        /// Looks a case up by its number text and returns the procedure's scalar id.
        /// </summary>
        public int GetCaseId(string casenumber)
        {
            int retval = 0;

            using (dalCommand command = NewCommand(spCaseIdForCaseNumber))
            {
                command.NewParameter.StringParameter("@CaseNumber", casenumber);
                retval = command.ExecuteScalarInt();
            }

            return retval;
        }

        /// <summary>
        /// Both the case and the viewing party are sent, so the procedure can limit which notes are
        /// returned.
        /// </summary>
        public CourtCaseNotes GetCaseNotes(int caseId, int partyId)
        {
            CourtCaseNotes notes = new CourtCaseNotes();

            using (dalCommand command = NewCommand(spCaseNotes))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseId);
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    notes = reader.ReaderToCoreObjectCollection<CourtCaseNotes, CourtCaseNote>();
                }
            }

            return notes;
        }

        /// <summary>
        /// Documents attached to a single case note, keyed by the note id.
        /// </summary>
        public CourtCaseNoteDocuments GetCaseNoteDocuments(int caseNoteID)
        {
            string spName = "Web_GetCaseNoteDocuments";
            CourtCaseNoteDocuments retval = null;

            using (dalCommand command = NewCommand(spName))
            {
                command.NewParameter.Int32Parameter("@CaseNoteID", caseNoteID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CourtCaseNoteDocuments, CourtCaseNoteDocument>();
                }
            }

            return retval;
        }

        /// <summary>
        /// Returns the flat party rows from the dispositions procedure without the grouping that
        /// GetCaseParties applies.
        /// </summary>
        public CourtCaseParties GetCaseDispositions(int caseId)
        {
            CourtCaseParties dispositions = new CourtCaseParties();

            using (dalCommand command = NewCommand(spCasePartyDispositions))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    dispositions = reader.ReaderToCoreObjectCollection<CourtCaseParties, CourtCaseParty>();
                }
            }

            return dispositions;
        }

        /// <summary>
        /// Always returns an object: the first row from the procedure, or a default set of English
        /// headings when the procedure returns no rows.
        /// </summary>
        public DetailsSummaryTextReplacement GetDetailsSummaryTextReplacements()
        {
            DetailsSummaryTextReplacement retval = null;
            DeatilsSummaryTextReplacements list = new DeatilsSummaryTextReplacements();
            
            using (dalCommand command = NewCommand(spGetDetailsSummaryTextReplacements))
            {
                using (DbDataReader reader = command.ExecuteReader())
                {
                    list = reader.ReaderToCoreObjectCollection<DeatilsSummaryTextReplacements, DetailsSummaryTextReplacement>();
                }
            }

            // Only the first row is used when several come back.
            if (list != null && list.Count > 0)
            {
                retval = list.ElementAt(0);
            }
            else // returning empty...have default here
            {
                // Fallback labels used when the database holds no replacement row.
                retval = new DetailsSummaryTextReplacement();
                retval.PartyDispositionSectionHeader = "PARTY DISPOSITIONS";
                retval.PartyName = "PARTY NAME";
                retval.Disposition = "DISPOSITION";
                retval.DispositionDate = "DISPOSITION DATE";
            }

            return retval;
        }

        /// <summary>
        /// The procedure returns one row per party-and-attorney pair. These rows are folded into
        /// one party per CasePartyId, and each party carries its attorneys.
        /// </summary>
        public CourtCaseParties GetCaseParties(int caseId)
        {
            CourtCaseParties parties = new CourtCaseParties();

            using (dalCommand command = NewCommand(spCaseParties))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);
                command.NewParameter.Int32Parameter("@PartyId", _user.PartyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    parties = reader.ReaderToCoreObjectCollection<CourtCaseParties, CourtCaseParty>();
                }
            }

            // A private mapper holds the map, so AutoMapper's static configuration and any other
            // map set up elsewhere in the process are left untouched.
            var mapper = new MapperConfiguration(x => x.CreateMap<CourtCaseParty, CasePartyAttorney>()).CreateMapper();

            // GroupBy keeps the order in which each CasePartyId first appears, so the output
            // follows the procedure's row order.
            var result = parties.GroupBy(x => x.CasePartyId);
            var retval = new CourtCaseParties();

            // Each group holds all rows for one case party, one per attorney link.
            foreach (var g in result)
            {
                // Prefers a row whose attorney is active (deactivate date left at
                // DateTime.MinValue), is first in sequence and has a name. Otherwise the first row
                // stands in. For example, rows for attorney A (sequence 2) and active attorney B
                // (sequence 1) make B's row the party.
                var party = g.FirstOrDefault(x => x.AttorneyDeactivateDate == DateTime.MinValue
                    && x.AttorneyPartySequence == 1
                    && !String.IsNullOrWhiteSpace(x.AttorneyName))
                    ?? g.ElementAt(0);

                // Every row in the group, including the chosen one, is mapped to an attorney
                // entry, so in the example above the party lists both A and B.
                party.Attorneys = new CasePartyAttorneys(mapper.Map<IEnumerable<CasePartyAttorney>>(g.Select(x => x)));
                retval.Add(party);
            }

            return retval;
        }

        /// <summary>
        /// Adds filers from the external electronic service list into the passed email list in
        /// place. Nothing happens when no endpoint is configured.
        /// </summary>
        public void GetElectronicServiceList(int caseId, CourtCaseEmailParties emails, string uniformCaseNumber = null)
        {
            // A blank or missing endpoint turns the feature off, so no web call is made.
            var endpoint = ConfigurationManager.AppSettings["ElectronicServiceListServiceEndpoint"];
            if (String.IsNullOrWhiteSpace(endpoint))
            {
                return;
            }

            // When no uniform case number is passed, it is taken from a full GetCase call, which
            // also runs the style and payment checks.
            if (String.IsNullOrWhiteSpace(uniformCaseNumber))
            {
                uniformCaseNumber = GetCase(caseId).UniformCaseNumber;
            }
             
            // This sets the process-wide security protocol through the static ServicePointManager,
            // so it affects every later HTTP connection in the process, not just this call.
            ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12;

            // The credentials and case number are read from app settings on each call.
            GetElectronicServiceListCaseRequestType request = new GetElectronicServiceListCaseRequestType()
            {
                LogonName = ConfigurationManager.AppSettings["ElectronicServiceListServiceUsername"],
                PassWord = ConfigurationManager.AppSettings["ElectronicServiceListServicePassword"],
                UniformCaseNumber = uniformCaseNumber
            };

            // A missing setting reads as false through Convert.ToBoolean, so by default inactive
            // filers and defaults are requested too.
            if (!Convert.ToBoolean(ConfigurationManager.AppSettings["ElectronicServiceListExcludeInactive"]))
            {
                request.IncludeInactiveFilers = true;
                request.IncludeSADefaults = true;
            }

            // The client is built per call from the configured endpoint.
            var response = ServiceHelper.GetListService(endpoint).GetElectronicServiceListCase(request);

            if (response != null)
            {
                // The null-conditional chain makes a missing case or missing filer array skip the
                // merge quietly.
                if (response.ElectronicServiceListCase?.Filers?.Length > 0)
                {
                    var filers = response.ElectronicServiceListCase.Filers;
                    foreach (FilerType filer in filers)
                    {
                        // Each filer offers up to three addresses, tagged PRIMARY, SECONDARY and
                        // TERTIARY. The party type label joins affiliation and user type with ",
                        // ", so "Plaintiff" and "Attorney" give "Plaintiff, Attorney", and a null
                        // part becomes empty text.
                        AddPartyEmail(emails, filer.PrimaryEmailAddress, filer.Name, string.Join(", ", new List<string>() { filer.Affiliation, filer.UserType }), "PRIMARY");
                        AddPartyEmail(emails, filer.AlternateEmailAddress1, filer.Name, string.Join(", ", new List<string>() { filer.Affiliation, filer.UserType }), "SECONDARY");
                        AddPartyEmail(emails, filer.AlternateEmailAddress2, filer.Name, string.Join(", ", new List<string>() { filer.Affiliation, filer.UserType }), "TERTIARY");

                        // Other service recipients are listed under a filer and may be absent.
                        if (filer.OtherServiceRecipients != null)
                        {
                            foreach (OtherServiceRecipientType r_filer in filer.OtherServiceRecipients)
                            {
                                // Recipients take their own name and addresses but the parent
                                // filer's affiliation and user type.
                                AddPartyEmail(emails, r_filer.PrimaryEmailAddress, r_filer.Name, string.Join(", ", new List<string>() { filer.Affiliation, filer.UserType }), "PRIMARY");
                                AddPartyEmail(emails, r_filer.AlternateEmailAddress1, r_filer.Name, string.Join(", ", new List<string>() { filer.Affiliation, filer.UserType }), "SECONDARY");
                                AddPartyEmail(emails, r_filer.AlternateEmailAddress2, r_filer.Name, string.Join(", ", new List<string>() { filer.Affiliation, filer.UserType }), "TERTIARY");
                            }
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Merges one address into the list, matching existing entries case-insensitively, so each
        /// address appears once.
        /// </summary>
        private static void AddPartyEmail(CourtCaseEmailParties emails, string email, string name, string usertype, string emailtype)
        {
            // Blank or missing addresses are skipped, which is why every filer field can be passed
            // in without checking.
            if (!string.IsNullOrWhiteSpace(email))
            {
                // A new address becomes an External entry with the given name, label and party
                // type.
                if (!emails.Any(x => string.Equals(x.EmailAddress, email, StringComparison.CurrentCultureIgnoreCase)))
                {
                    emails.Add(new CourtCaseEmailParty() { EmailAddress = email, EmailType = emailtype, Name = name, CasePartyType = usertype, External = true });
                }
                else
                {
                    // An address already present keeps its original name and email type, but is
                    // marked External, has its create date cleared and takes the newer party type.
                    // If a filer appears twice, the first call fixes the name.
                    CourtCaseEmailParty party = emails.Find(x => string.Equals(x.EmailAddress, email, StringComparison.CurrentCultureIgnoreCase));
                    party.External = true;
                    party.CreateDate = null;
                    party.CasePartyType = usertype;
                }
            }
        }

        /// <summary>
        /// Builds a template email with its recipients. This overload does not call the service
        /// list or the parser, so subject and body keep their raw template text.
        /// </summary>
        public CourtCaseEmail GetCourtCaseEmail(int caseId, string uniformCaseNumber, int templateId)
        {
            CourtCaseEmail email = new CourtCaseEmail();

            using (dalCommand command = NewCommand(spCaseEmail))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);
                command.NewParameter.Int32Parameter("@TemplateId", templateId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    // The first result set holds the recipient parties. The false argument is
                    // passed to the mapper, and what it controls is defined there.
                    var parties = reader.ReaderToCoreObjectCollection<CourtCaseEmailParties, CourtCaseEmailParty>(false);
                    // Advances to the second result set, which holds the template row; the order
                    // of the two sets is fixed by the procedure.
                    reader.NextResult();

                    // Only subject, body and footer are copied from the template row; the case id
                    // comes from the argument.
                    var temp = reader.ReaderToCoreObject<CourtCaseEmail>();

                    email.CaseId = caseId;
                    email.EmailSubject = temp.EmailSubject;
                    email.EmailBody = temp.EmailBody;
                    email.EmailFooter = temp.EmailFooter;
                    email.Parties = parties;
                }
            }

            return email;
        }

        /// <summary>
        /// Expands merge text in a caller-supplied subject and body against the loaded case. If the
        /// case does not load, both stay unset on the returned email.
        /// </summary>
        public CourtCaseEmail GetNotifyClerkEmail(int caseId, string subject, string body)
        {
            CourtCaseEmail email = new CourtCaseEmail();
            email.CaseId = caseId;

            using (cGlobal g = new cGlobal())
            {
                g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, false);
                g.Load(_conn.SettingsGroup);
                // The current user's party id is set on the business database before the case
                // loads, so parsing runs in that user's context.
                g.Database.CurrentUser.PartyID = _user.PartyId;
                // Sets up the shared database only when none exists yet; the new data-layer object
                // is used just for that setup.
                if (CourtDataLayer.DataBaseShared == null)
                {
                    CourtDataLayer dl = new CourtDataLayer();
                    dl.SetDatabase(g.Database.ConnectionString);
                }

                cCase _room = new cCase(g.Database, g);

                // Load must report more than zero for parsing to run.
                if (_room.Load(caseId) > 0)
                {
                    // The parser reads field values from its owner object, here the loaded case.
                    FENRIZAParser textParse = new FENRIZAParser();
                    textParse.OwnerObject = _room;

                    textParse.Text = subject;
                    // The same flag is passed by reference to each Run call, so whatever the first
                    // run leaves in it carries into the second.
                    bool continuecheck = false;
                    email.EmailSubject = textParse.Run(ref continuecheck, true);

                    textParse.Text = body;
                    email.EmailBody = textParse.Run(ref continuecheck, true);
                }
            }

            return email;
        }

        /// <summary>
        /// Same two result sets as the three-argument overload, but then adds external service-list
        /// recipients and expands merge text in subject, body and footer.
        /// </summary>
        public CourtCaseEmail GetCourtCaseEmail(int caseId, int templateId)
        {
            CourtCaseEmail email = new CourtCaseEmail();

            using (dalCommand command = NewCommand(spCaseEmail))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);
                command.NewParameter.Int32Parameter("@TemplateId", templateId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    // The recipients are read first and the template row second, matching the
                    // procedure's result-set order.
                    var parties = reader.ReaderToCoreObjectCollection<CourtCaseEmailParties, CourtCaseEmailParty>(false);
                    reader.NextResult();

                    var temp = reader.ReaderToCoreObject<CourtCaseEmail>();

                    email.CaseId = caseId;
                    email.EmailSubject = temp.EmailSubject;
                    email.EmailBody = temp.EmailBody;
                    email.EmailFooter = temp.EmailFooter;
                    email.Parties = parties;

                    // The service list merges into email.Parties in place and looks the case up
                    // itself, because no uniform case number is passed here.
                    GetElectronicServiceList(caseId, email.Parties);
                }
            }



            // CaseId equals the argument, so expansion is skipped only when the caller passes zero
            // or a negative id.
            if (email.CaseId > 0)
            {
                using (cGlobal g = new cGlobal())
                {
                    g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, false);
                    g.Load(_conn.SettingsGroup);
                    g.Database.CurrentUser.PartyID = _user.PartyId;
                    if (CourtDataLayer.DataBaseShared == null)
                    {
                        CourtDataLayer dl = new CourtDataLayer();
                        dl.SetDatabase(g.Database.ConnectionString);
                    }

                    cCase _room = new cCase(g.Database, g);

                    // Expansion happens only when the business layer finds the case; otherwise the
                    // raw template text is returned.
                    if (_room.Load(caseId) > 0)
                    {
                        FENRIZAParser textParse = new FENRIZAParser();
                        textParse.OwnerObject = _room;

                        textParse.Text = email.EmailSubject;
                        bool continuecheck = false;
                        email.EmailSubject = textParse.Run(ref continuecheck, true);

                        textParse.Text = email.EmailBody;
                        email.EmailBody = textParse.Run(ref continuecheck, true);

                        // The footer is expanded and appended to the body after a newline, so a
                        // body "Hello" and a footer "Clerk" become "Hello" + NewLine + "Clerk".
                        // EmailFooter itself keeps its unexpanded text.
                        textParse.Text = email.EmailFooter;
                        email.EmailBody = email.EmailBody + Environment.NewLine + textParse.Run(ref continuecheck, true);
                    }
                }
            }

            return email;
        }

        /// <summary>
        /// Reopens for one case charge, unlike GetCourtCaseReopens, which covers the whole case.
        /// </summary>
        public CourtCaseReopens GetCaseReopens(int caseChargeId)
        {
            CourtCaseReopens reopens = new CourtCaseReopens();

            using (dalCommand command = NewCommand(spCaseReopens))
            {
                command.NewParameter.Int32Parameter("@CaseChargeID", caseChargeId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    reopens = reader.ReaderToCoreObjectCollection<CourtCaseReopens, CourtCaseReopen>();
                }
            }

            return reopens;
        }

        /// <summary>
        /// Maps a single docket code row by its id.
        /// </summary>
        public DocketCode GetDocketCode(int id)
        {
            DocketCode docket = new DocketCode();

            using (dalCommand command = NewCommand(spDocketCode))
            {
                command.NewParameter.Int32Parameter("@ID", id);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    docket = reader.ReaderToCoreObject<DocketCode>();
                }
            }

            return docket;
        }

        /// <summary>
        /// Docket codes for a party alone, through the user-specific procedure.
        /// </summary>
        public DocketCodes GetDocketCodes(int partyId)
        {
            DocketCodes retval = new DocketCodes();

            using (dalCommand command = NewCommand(spGetDocketCodesForUser))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<DocketCodes, DocketCode>();
                }
            }

            return retval;
        }

        /// <summary>
        /// This overload uses a different procedure that also takes the case id, so the code list
        /// can depend on the case.
        /// </summary>
        public DocketCodes GetDocketCodes(int caseId, int partyId)
        {
            DocketCodes retval = new DocketCodes();

            using (dalCommand command = NewCommand(spDocketCodes))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseId);
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<DocketCodes, DocketCode>();
                }
            }

            return retval;
        }

        /// <summary>
        /// One link for a document and party pair, read as a single object.
        /// </summary>
        public PartyDocumentImportanceLink GetPartyDocumentImportanceLink(int documentId, int partyId)
        {
            PartyDocumentImportanceLink retval = new PartyDocumentImportanceLink();

            using (dalCommand command = NewCommand(spGetPartyDocumentImportanceLink))
            {
                command.NewParameter.Int32Parameter("@DocumentID", documentId);
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObject<PartyDocumentImportanceLink>();
                }
            }

            return retval;
        }

        /// <summary>
        /// All links for one docket entry that the given party can see.
        /// </summary>
        public PartyDocumentImportanceLinks GetPartyDocumentImportanceLinksForDocket(int caseDocketId, int partyId)
        {
            PartyDocumentImportanceLinks links = new PartyDocumentImportanceLinks();

            using (dalCommand command = NewCommand(spGetPartyDocumentImportanceLinksForDocket))
            {
                command.NewParameter.Int32Parameter("@CaseDocketID", caseDocketId);
                command.NewParameter.Int32Parameter("@PartyID", partyId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    links = reader.ReaderToCoreObjectCollection<PartyDocumentImportanceLinks, PartyDocumentImportanceLink>();
                }
            }

            return links;
        }

        /// <summary>
        /// Details for one payment plan, read as a single object.
        /// </summary>
        public CourtCasePaymentPlan GetPaymentPlan(int paymentPlanId)
        {
            CourtCasePaymentPlan plans = new CourtCasePaymentPlan();

            using (dalCommand command = NewCommand(spCasePaymentPlanDetails))
            {
                command.NewParameter.Int32Parameter("@PaymentPlanID", paymentPlanId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    plans = reader.ReaderToCoreObject<CourtCasePaymentPlan>();
                }
            }

            return plans;
        }

        /// <summary>
        /// Fees that a payment plan covers, narrowed to one case.
        /// </summary>
        public CourtCasePaymentPlanCaseFees GetPaymentPlanCaseFees(int paymentPlanId, int caseId)
        {
            CourtCasePaymentPlanCaseFees fees = new CourtCasePaymentPlanCaseFees();

            using (dalCommand command = NewCommand(spCasePaymentPlanCaseFees))
            {
                command.NewParameter.Int32Parameter("@PaymentPlanID", paymentPlanId);
                command.NewParameter.Int32Parameter("@CaseID", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    fees = reader.ReaderToCoreObjectCollection<CourtCasePaymentPlanCaseFees, CourtCasePaymentPlanCaseFee>();
                }
            }

            return fees;
        }

        /// <summary>
        /// All cases attached to one payment plan.
        /// </summary>
        public CourtCasePaymentPlanCases GetPaymentPlanCases(int paymentPlanId)
        {
            CourtCasePaymentPlanCases cases = new CourtCasePaymentPlanCases();

            using (dalCommand command = NewCommand(spCasePaymentPlanCases))
            {
                command.NewParameter.Int32Parameter("@PaymentPlanID", paymentPlanId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    cases = reader.ReaderToCoreObjectCollection<CourtCasePaymentPlanCases, CourtCasePaymentPlanCase>();
                }
            }

            return cases;
        }

        /// <summary>
        /// Payment plans that include the given case.
        /// </summary>
        public CourtCasePaymentPlans GetPaymentPlans(int caseid)
        {
            CourtCasePaymentPlans plans = new CourtCasePaymentPlans();
            using (dalCommand command = NewCommand(spCasePaymentPlans))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseid);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    plans = reader.ReaderToCoreObjectCollection<CourtCasePaymentPlans, CourtCasePaymentPlan>();
                }
            }

            return plans;
        }

        /// <summary>
        /// Single citation by its id; GetCitations lists them for a case.
        /// </summary>
        public CourtCaseCitation GetCitation(int citationID)
        {
            CourtCaseCitation citation = new CourtCaseCitation();
            using (dalCommand command = NewCommand(spCaseCitation))
            {
                command.NewParameter.Int32Parameter("@CitationID", citationID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    citation = reader.ReaderToCoreObject<CourtCaseCitation>();
                }
            }
            return citation;
        }

        /// <summary>
        /// Single bond by its id; GetBonds lists them for a case.
        /// </summary>
        public CourtCaseBond GetBond(int bondId)
        {
            CourtCaseBond bond = new CourtCaseBond();

            using (dalCommand command = NewCommand(spCaseBond))
            {
                command.NewParameter.Int32Parameter("@BondID", bondId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    bond = reader.ReaderToCoreObject<CourtCaseBond>();
                }
            }

            return bond;
        }

        /// <summary>
        /// Single charge detail by its id; GetCharges lists them for a case.
        /// </summary>
        public CourtCaseChargeInfo GetCharge(int chargeId)
        {
            CourtCaseChargeInfo charge = new CourtCaseChargeInfo();
            using (dalCommand command = NewCommand(spCaseChargeInfo))
            {
                command.NewParameter.Int32Parameter("@ChargeID", chargeId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    charge = reader.ReaderToCoreObject<CourtCaseChargeInfo>();
                }
            }

            return charge;
        }

        /// <summary>
        /// Foreclosure details for a case, read as one object.
        /// </summary>
        public CourtCaseForeclosure GetForeclosure(int caseId)
        {
            CourtCaseForeclosure foreclosure = new CourtCaseForeclosure();
            using (dalCommand command = NewCommand(spCaseForeclosure))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    foreclosure = reader.ReaderToCoreObject<CourtCaseForeclosure>();
                }
            }

            return foreclosure;
        }

        /// <summary>
        /// Cure rows for a case.
        /// </summary>
        public CourtCaseCures GetCures(int caseId)
        {
            CourtCaseCures cures = new CourtCaseCures();

            using (dalCommand command = NewCommand(spCaseCures))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    cures = reader.ReaderToCoreObjectCollection<CourtCaseCures, CourtCaseCure>();
                }
            }

            return cures;
        }

        /// <summary>
        /// Redemption rows for a case.
        /// </summary>
        public CourtCaseRedemptions GetRedemptions(int caseId)
        {
            CourtCaseRedemptions redemptions = new CourtCaseRedemptions();

            using (dalCommand command = NewCommand(spCaseRedemptions))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    redemptions = reader.ReaderToCoreObjectCollection<CourtCaseRedemptions, CourtCaseRedemption>();
                }
            }

            return redemptions;
        }

        /// <summary>
        /// All citations on a case, using the same row type as GetCitation.
        /// </summary>
        public CourtCaseCitations GetCitations(int caseId)
        {
            CourtCaseCitations citations = new CourtCaseCitations();

            using (dalCommand command = NewCommand(spCaseCitations))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    citations = reader.ReaderToCoreObjectCollection<CourtCaseCitations, CourtCaseCitation>();
                }
            }

            return citations;
        }

        /// <summary>
        /// All bonds on a case, using the same row type as GetBond.
        /// </summary>
        public CourtCaseBonds GetBonds(int caseId)
        {
            CourtCaseBonds bonds = new CourtCaseBonds();

            using (dalCommand command = NewCommand(spCaseBonds))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    bonds = reader.ReaderToCoreObjectCollection<CourtCaseBonds, CourtCaseBond>();
                }
            }

            return bonds;
        }

        /// <summary>
        /// All charge details on a case, using the same row type as GetCharge.
        /// </summary>
        public CourtCaseChargesInfo GetCharges(int caseId)
        {
            CourtCaseChargesInfo charges = new CourtCaseChargesInfo();

            using (dalCommand command = NewCommand(spCaseChargesInfo))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    charges = reader.ReaderToCoreObjectCollection<CourtCaseChargesInfo, CourtCaseChargeInfo>();
                }
            }

            return charges;
        }

        /// <summary>
        /// True when the procedure reports that the party takes part in the case.
        /// </summary>
        public bool InvolvedInCase(int caseId, int partyId)
        {
            bool retval;

            using (dalCommand command = NewCommand(spInvolved))
            {
                command.NewParameter.Int32Parameter("@CaseId", caseId);
                command.NewParameter.Int32Parameter("@PartyId", partyId);
                retval = command.ExecuteScalarBool();
            }

            return retval;
        }

        /// <summary>
        /// Saves a link and returns the row that the procedure reads back, so the caller gets the
        /// stored values rather than the values it sent.
        /// </summary>
        [DataService]
        public PartyDocumentImportanceLink UpdatePartyDocumentImportanceLink(PartyDocumentImportanceLink link, int partyId)
        {
            PartyDocumentImportanceLink retval = new PartyDocumentImportanceLink();

            using (dalCommand command = NewCommand(spUpdatePartyDocumentImportanceLink))
            {
                // The link's own party id fills @PartyID, while the separate partyId argument is
                // recorded as @ByUserID, the acting user.
                command.NewParameter.Int32Parameter("@PartyID", link.PartyId);
                command.NewParameter.Int32Parameter("@DocumentID", link.DocumentId);
                command.NewParameter.BoolParameter("@IsPublic", link.IsPublic);
                command.NewParameter.StringParameter("@Note", link.Note);
                command.NewParameter.Int32Parameter("@ByUserID", partyId);
                command.NewParameter.Int32Parameter("@CaseDocketID", link.CaseDocketID);
                command.NewParameter.Int32Parameter("@Page", link.Page);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObject<PartyDocumentImportanceLink>();
                }
            }

            return retval;
        }

        /// <summary>
        /// The address list is passed to the procedure as one string, and matching parties come
        /// back as email-party rows.
        /// </summary>
        public CourtCaseEmailParties GetEmailParties(string emailAddresses)
        {
            CourtCaseEmailParties retval = null;

            using (dalCommand command = NewCommand(spGetEmailParties))
            {
                command.NewParameter.StringParameter("@EmailAddresses", emailAddresses);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CourtCaseEmailParties, CourtCaseEmailParty>();
                }
            }

            return retval;
        }

        /// <summary>
        /// The procedure takes no parameters and returns every court result row.
        /// </summary>
        public CourtTypeCourtResults GetCourtResults()
        {
            CourtTypeCourtResults retval = null;

            using (dalCommand command = NewCommand(spGetCourtResults))
            {
                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CourtTypeCourtResults, CourtTypeCourtResult>();
                }
            }

            return retval;
        }

        /// <summary>
        /// The procedure takes no parameters and returns every court type fee row.
        /// </summary>
        public CourtTypeFees GetCourtTypeFees()
        {
            CourtTypeFees retval = null;

            using (dalCommand command = NewCommand(spGetCourtTypeFees))
            {
                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CourtTypeFees, CourtTypeFee>();
                }
            }

            return retval;
        }

        /// <summary>
        /// Probation dosage rows for the charges on a case.
        /// </summary>
        public CaseChargeProbationDosages GetProbationDosages(int caseID)
        {
            CaseChargeProbationDosages retval = null;

            using (dalCommand command = NewCommand(spGetProbationDosages))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CaseChargeProbationDosages, CaseChargeProbationDosage>();
                }
            }

            return retval;
        }

        /// <summary>
        /// Probation sanction rows for a case.
        /// </summary>
        public CaseChargeProbationSanctions GetProbationSanctions(int caseID)
        {
            CaseChargeProbationSanctions retval = null;

            using (dalCommand command = NewCommand(spGetProbationSanctions))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CaseChargeProbationSanctions, CaseChargeProbationSanction>();
                }
            }

            return retval;
        }
        /// <summary>
        /// Reads the activities procedure into employment rows for one party.
        /// </summary>
        public PartyEmployments GetPartyActivities(int partyID)
        {
            PartyEmployments retval = null;

            using (dalCommand command = NewCommand(spGetPartyActivities))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<PartyEmployments, PartyEmployment>();
                }
            }

            return retval;
        }
        /// <summary>
        /// Test rows for one party.
        /// </summary>
        public PartyTests GetPartyTesting(int partyID)
        {
            PartyTests retval = null;

            using (dalCommand command = NewCommand(spGetPartyTests))
            {
                command.NewParameter.Int32Parameter("@PartyID", partyID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<PartyTests, PartyTest>();
                }
            }

            return retval;
        }

        /// <summary>
        /// PSI rows for a case.
        /// </summary>
        public CasePSIs GetCasePSIs(int caseID)
        {
            CasePSIs retval = null;

            using (dalCommand command = NewCommand(spGetCasePSIs))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CasePSIs, CasePSI>();
                }
            }

            return retval;
        }

        /// <summary>
        /// Compliance rows for a case; their required amounts come from
        /// GetCaseComplianceRequiredAmounts.
        /// </summary>
        public CaseCompliances GetCaseCompliances(int caseID)
        {
            CaseCompliances retval = null;

            using (dalCommand command = NewCommand(spGetCaseCompliances))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CaseCompliances, CaseCompliance>();
                }
            }

            return retval;
        }

        /// <summary>
        /// The logged-in party id is sent along, so the available actions can depend on the viewer.
        /// </summary>
        public CourtCaseProcessActions GetCaseProcessActions(int caseID, int loggedInPartyID)
        {
            CourtCaseProcessActions retval = null;

            using (dalCommand command = NewCommand(spGetCaseProcessActions))
            {
                command.NewParameter.Int32Parameter("@CaseID", caseID);
                command.NewParameter.Int32Parameter("@PartyID", loggedInPartyID);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CourtCaseProcessActions, CourtCaseProcessAction>();
                }
            }

            return retval;
        }

        /// <summary>
        /// Takes a compliance id, not a case id, and returns that compliance's required amounts.
        /// </summary>
        public CaseComplianceRequiredAmounts GetCaseComplianceRequiredAmounts(int id)
        {
            CaseComplianceRequiredAmounts retval = null;

            using (dalCommand command = NewCommand(spGetCaseComplianceRequiredAmounts))
            {
                command.NewParameter.Int32Parameter("@CaseComplianceID", id);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObjectCollection<CaseComplianceRequiredAmounts, CaseComplianceRequiredAmount>();
                }
            }

            return retval;
        }

        /// <summary>
        /// Formats a case number through a freshly loaded business context with the connection's
        /// settings group.
        /// </summary>
        public string GetFormattedCaseNumber(string caseNumber, bool ucn, bool efile)
        {
            using (cGlobal g = new cGlobal())
            {
                g.DataLayer = new CourtDataLayer(true, _conn.ConnectionString, true);
                g.Load(_conn.SettingsGroup);

                // Two fixed false options come first; only the uniform-case-number and e-file
                // choices are passed through from the caller.
                return g.FormatCaseNumber(caseNumber, false, false, ucn, efile);
            }
        }

        /// <summary>
        /// Loads the case linked to a saved query header as a single object.
        /// </summary>
        public CourtCase GetCaseFromQuerySaveHeader(int querySaveHeaderId)
        {
            CourtCase retval = null;

            using (dalCommand command = NewCommand("Web_GetCaseFromQuerySaveHeader"))
            {
                command.NewParameter.Int32Parameter("@querySaveHeaderId", querySaveHeaderId);

                using (DbDataReader reader = command.ExecuteReader())
                {
                    retval = reader.ReaderToCoreObject<CourtCase>();
                }
            }

            return retval;
        }

        /// <summary>
        /// The explicit IDAL implementation hands out the same cache that the base class holds.
        /// </summary>
        ICache IDAL.Cache
        {
            get
            {
                return Cache;
            }
        }
    }
}

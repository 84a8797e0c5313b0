/*
 * Runs case-search stored procedures and returns the rows mapped into CaseSearchResults. Each
 * search method builds its own command in a using block. It binds the caller's access flags and
 * filter values as named parameters, executes a reader, and hands that reader to
 * Utl.ReaderToCoreObjectCollection to build the collection. The four public case-number searches
 * differ only in the number parameter and procedure name, so each one packs its number into a
 * dalCmdParmsList and delegates to one private worker. SearchNew binds a richer CaseSearchFilter
 * and adds its optional values only when they are set, while Search runs SQL text supplied by the
 * caller. The only state shared between calls is the connection info, user and cache held by the
 * base class.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;

using Dapper; // was FENRIZA.Shared.Dapper, the vendored copy of the Dapper package
// using FENRIZA.Shared.DapperExtensions; (declared nowhere in the suite)

using Benchmark.Core;
// using Benchmark.Core.Search; (declared nowhere in the suite)
using Benchmark.Core.Database;

namespace Benchmark.Data
{
    /// <summary>
    /// Implements several search interfaces on top of baseDal, whose NewCommand, NewSqlCommand,
    /// _conn and _user are used throughout to create commands and read timeouts and the current
    /// user's court types.
    /// </summary>
    public class dalSearch : baseDal, ISearch, IDAL, IdalSearchDataService
    {
        #region Name searches
        /// <summary>
        /// Stored procedure names for the party and name searches, used as the command text passed
        /// to NewCommand.
        /// </summary>
        private const string spBookingNumberSearch = "Web_GetCasesForBookingNumberSearch";
        private const string spCasesForPartySearch = "Web_CasesForPartySearch";
        private const string spCitationNumberSearch = "Web_GetCasesForCitationNumberSearch";
        private const string spMyOpenCases = "Web_GetOpenCasesForPartyID";
        private const string spNameSearch = "Web_NameSearch";
        #endregion Name searches

        #region Case number searches
        /// <summary>
        /// One procedure per kind of case number. The private CaseNumberSearch worker receives one
        /// of these so that all four lookups share a single parameter-binding path.
        /// </summary>
        private const string spCaseNumberSearch = "Web_CaseNumberSearch";
        private const string spCaseNumberSearchSAO = "Web_CaseNumberSearchSAO";
        private const string spCaseNumberSearchArresting = "Web_CaseNumberSearchArresting";
        private const string spCaseNumberSearchWarrant = "Web_CaseNumberSearchWarrant";
        #endregion Case number searches

        /// <summary>
        /// Passes the connection, user and cache straight to baseDal and keeps no state of its own.
        /// </summary>
        public dalSearch(ConnectionInfo connection, IUser user, ICache cache)
            : base(connection, user, cache) { }

        #region ISearch Members

        /// <summary>
        /// Asks the Web_IsNameSearch procedure whether the input should be treated as a name, and
        /// returns true only when the procedure's first row holds 1.
        /// </summary>
        public bool IsNameSearch(string input)
        {
            const string sql = "Web_IsNameSearch";
            using (var cmd = NewCommand(sql))
            {
                // Runs the query through the Dapper Query extension on the command's connection,
                // passing the input as the procedure's @input parameter. The command object itself
                // serves only to reach that connection.
                var result = cmd.Connection.Query<int>(sql,
                    new
                    {
                        input,
                    }, commandType: CommandType.StoredProcedure).FirstOrDefault();
                // FirstOrDefault yields 0 when the procedure returns no rows, so an empty result
                // counts as not a name search, as does any value other than 1.
                return (result == 1);

            }
        }

        /// <summary>
        /// Shared worker for the four public case-number searches. The number to match arrives
        /// already packed in aCmdParms under a procedure-specific parameter name. Everything else,
        /// including access flags and filter values, is bound identically for each procedure in
        /// spName.
        /// </summary>
        private CaseSearchResults CaseNumberSearch(int loggedInPartyId, string caseNumber,
            bool ViewCaseMarkedHiddenFromWeb, bool WebSearchJuvenile, bool ExcludeFromSearchresultsOnWeb,
            bool CasePartyAccess,
            SearchFilter filter,
            string spName,
            dalCmdParmsList aCmdParms)
        {
            CaseSearchResults results = new CaseSearchResults();

            // The command is disposed at the end of the block, after the reader has been fully
            // consumed into the results collection.
            using (var cmd = base.NewCommand(spName))
            {
                // Uses the timeout configured on the connection info rather than the fixed three
                // minutes that SearchNew and Search apply.
                cmd.CommandTimeout = _conn.CommandTimeout;

                // The logged-in party is sent on every search so the procedure can apply that
                // party's visibility rules alongside the boolean access flags below.
                cmd.NewParameter.Int32Parameter("@PartyID", loggedInPartyId);

                //Add Case Number
                aCmdParms.NewParameter(cmd);

                // These four flags describe what the caller may see and are passed through
                // unchanged. Which cases they expose is decided inside the procedure.
                cmd.NewParameter.BoolParameter("@ViewCaseMarkedHiddenFromWeb", ViewCaseMarkedHiddenFromWeb);
                cmd.NewParameter.BoolParameter("@WebSearchJuvenile", WebSearchJuvenile);
                cmd.NewParameter.BoolParameter("@ExcludeFromSearchResultsOnWeb", ExcludeFromSearchresultsOnWeb);
                cmd.NewParameter.BoolParameter("@CasePartyAccess", CasePartyAccess);

                // The AKA option is sent as an integer 1 or 0 rather than through BoolParameter.
                if (filter.PartyNameAKA)
                {
                    cmd.NewParameter.Int32Parameter("@ShowAkaNames", 1);
                }
                else
                {
                    cmd.NewParameter.Int32Parameter("@ShowAkaNames", 0);
                }

                // Birth year and division are sent as plain integers with no conversion to null,
                // so whatever default the filter holds reaches the procedure.
                cmd.NewParameter.Int32Parameter("@YearOfBirth", filter.PartyBirthYear);
                cmd.NewParameter.Int32Parameter("@DivisionId", filter.DivisionId);

                // DateTime.MinValue acts as the no-date marker. For example, an unset OpenFromDate
                // becomes a database null for @OpenDateFrom, while any real date is sent as a
                // DateTime. The same rule applies to the next three date bounds.
                if (filter.OpenFromDate == DateTime.MinValue)
                    cmd.NewParameter.NullParameter("@OpenDateFrom");
                else
                    cmd.NewParameter.DateTimeParameter("@OpenDateFrom", filter.OpenFromDate);

                if (filter.OpenToDate == DateTime.MinValue)
                    cmd.NewParameter.NullParameter("@OpenDateTo");
                else
                    cmd.NewParameter.DateTimeParameter("@OpenDateTo", filter.OpenToDate);

                if (filter.ClosedFromDate == DateTime.MinValue)
                    cmd.NewParameter.NullParameter("@CloseDateFrom");
                else
                    cmd.NewParameter.DateTimeParameter("@CloseDateFrom", filter.ClosedFromDate);

                if (filter.ClosedToDate == DateTime.MinValue)
                    cmd.NewParameter.NullParameter("@CloseDateTo");
                else
                    cmd.NewParameter.DateTimeParameter("@CloseDateTo", filter.ClosedToDate);

                // The party-type switches map one to one onto the procedure's Show flags.
                cmd.NewParameter.BoolParameter("@ShowAllPartyTypes", filter.AllPartyTypes);
                cmd.NewParameter.BoolParameter("@ShowAttorneys", filter.Attorney);
                cmd.NewParameter.BoolParameter("@ShowJudges", filter.Judge);
                cmd.NewParameter.BoolParameter("@ShowPlaintiffs", filter.Plaintiff);
                cmd.NewParameter.BoolParameter("@ShowDefendants", filter.Defendant);
                // Court types become one space-separated string, and any commas inside an element
                // are also turned into spaces. For example, elements "1" and "2,3" are joined to
                // "1 2,3" and then sent as "1 2 3".
                cmd.NewParameter.StringParameter("@CourtTypes", string.Join(" ", filter.CourtTypes).Replace(",", " "));

                using (var reader = cmd.ExecuteReader())
                {
                    // Converts every row of the reader into a CaseSearchResult inside a new
                    // CaseSearchResults. Rows are read before the reader and command are disposed.
                    results = Utl.ReaderToCoreObjectCollection<CaseSearchResults, CaseSearchResult>(reader);
                }
            }

            return results;

        }

        public CaseSearchResults CaseNumberSearch(
            int loggedInPartyId,
            string caseNumber,
            bool ViewCaseMarkedHiddenFromWeb,
            bool WebSearchJuvenile,
            bool ExcludeFromSearchresultsOnWeb,
            bool CasePartyAccess,
            SearchFilter filter)
        {
            dalCmdParmsList aCmdParms = new dalCmdParmsList();
            // The parameter list carries the one value that differs between the case-number
            // searches. The worker adds it to the command after @PartyID.
            aCmdParms.Add(parmTypes.STRING, "@CaseNumber", caseNumber);
            return this.CaseNumberSearch(loggedInPartyId, caseNumber,
            ViewCaseMarkedHiddenFromWeb, WebSearchJuvenile, ExcludeFromSearchresultsOnWeb,
            CasePartyAccess,
            filter, spCaseNumberSearch, aCmdParms);
        }

        public Benchmark.Core.CaseSearchResults CaseNumberSearchSAO(
            int loggedInPartyId,
            string caseNumberSAO,
            bool ViewCaseMarkedHiddenFromWeb,
            bool WebSearchJuvenile,
            bool ExcludeFromSearchresultsOnWeb,
            bool CasePartyAccess,
            SearchFilter filter)
        {
            dalCmdParmsList aCmdParms = new dalCmdParmsList();
            aCmdParms.Add(parmTypes.STRING, "@SAOCaseNumber", caseNumberSAO);
            return this.CaseNumberSearch(loggedInPartyId, caseNumberSAO,
            ViewCaseMarkedHiddenFromWeb, WebSearchJuvenile, ExcludeFromSearchresultsOnWeb,
            CasePartyAccess, filter, spCaseNumberSearchSAO, aCmdParms);
        }

        public Benchmark.Core.CaseSearchResults CaseNumberSearchAgency(
            int loggedInPartyId,
            string agencyCaseNumber,
            bool ViewCaseMarkedHiddenFromWeb,
            bool WebSearchJuvenile,
            bool ExcludeFromSearchresultsOnWeb,
            bool CasePartyAccess,
            SearchFilter filter)
        {
            dalCmdParmsList aCmdParms = new dalCmdParmsList();
            aCmdParms.Add(parmTypes.STRING, "@ArrestingCaseNumber", agencyCaseNumber);
            return this.CaseNumberSearch(loggedInPartyId, agencyCaseNumber,
            ViewCaseMarkedHiddenFromWeb, WebSearchJuvenile, ExcludeFromSearchresultsOnWeb,
            CasePartyAccess, filter, spCaseNumberSearchArresting, aCmdParms);
        }

        public Benchmark.Core.CaseSearchResults CaseNumberSearchWarrant(
            int loggedInPartyId,
            string warrantNumber,
            bool ViewCaseMarkedHiddenFromWeb,
            bool WebSearchJuvenile,
            bool ExcludeFromSearchresultsOnWeb,
            bool CasePartyAccess,
            SearchFilter filter)
        {
            dalCmdParmsList aCmdParms = new dalCmdParmsList();
            aCmdParms.Add(parmTypes.STRING, "@WarrantNumber", warrantNumber);
            return this.CaseNumberSearch(loggedInPartyId, warrantNumber,
            ViewCaseMarkedHiddenFromWeb, WebSearchJuvenile, ExcludeFromSearchresultsOnWeb,
            CasePartyAccess, filter, spCaseNumberSearchWarrant, aCmdParms);
        }

        /// <summary>
        /// Lists cases for one given party, as seen by the logged-in party. Unlike the other
        /// searches it also sends explicit sealed, expunged and confidential access flags.
        /// </summary>
        public CaseSearchResults CasesForPartySearch(int loggedInPartyId,
            int casesForPartyId,
            bool ViewCaseMarkedHiddenFromWeb,
            bool WebSearchJuvenile,
            bool ExcludeFromSearchresultsOnWeb,
            bool CasePartyAccess,
            SearchFilter filter,
            bool sealedCaseAccess,
            bool expungedCaseAccess,
            bool confidentialCaseAccess)
        {
            CaseSearchResults results = new CaseSearchResults();

            using (var cmd = base.NewCommand(spCasesForPartySearch))
            {
                cmd.CommandTimeout = _conn.CommandTimeout;

                cmd.NewParameter.Int32Parameter("@PartyID", loggedInPartyId);
                // @CasesForPartyID names the party whose cases are listed, while @PartyID names
                // the viewer whose rights limit the results.
                cmd.NewParameter.Int32Parameter("@CasesForPartyID", casesForPartyId);

                cmd.NewParameter.BoolParameter("@ViewCaseMarkedHiddenFromWeb", ViewCaseMarkedHiddenFromWeb);
                cmd.NewParameter.BoolParameter("@WebSearchJuvenile", WebSearchJuvenile);
                // These three access flags are sent only by this search and SearchNew. The
                // case-number and name searches leave them out.
                cmd.NewParameter.BoolParameter("@SealedCaseAccess", sealedCaseAccess);
                cmd.NewParameter.BoolParameter("@ExpungedCaseAccess", expungedCaseAccess);
                cmd.NewParameter.BoolParameter("@ConfidentialCaseAccess", confidentialCaseAccess);
                cmd.NewParameter.BoolParameter("@ExcludeFromSearchResultsOnWeb", ExcludeFromSearchresultsOnWeb);
                cmd.NewParameter.BoolParameter("@CasePartyAccess", CasePartyAccess);

                // Court types come from the current user's CourtTypeId values rather than from the
                // filter, joined with spaces and with any commas replaced by spaces, as in the
                // other searches.
                cmd.NewParameter.StringParameter("@CourtTypes", string.Join(" ", _user.CourtTypes.Select(x => x.CourtTypeId)).Replace(",", " "));

                using (var reader = cmd.ExecuteReader())
                {
                    results = Utl.ReaderToCoreObjectCollection<CaseSearchResults, CaseSearchResult>(reader);
                }
            }

            return results;

        }

        /// <summary>
        /// Searches by party name. The three name parts go to separate parameters, and the filter
        /// is bound exactly as in the case-number worker.
        /// </summary>
        public CaseSearchResults NameSearch(
            int loggedInPartyId,
            string lastOrBusinessName, string firstName, string middleName,
            bool ViewCaseMarkedHiddenFromWeb,
            bool WebSearchJuvenile,
            bool ExcludeFromSearchresultsOnWeb,
            bool CasePartyAccess,
            SearchFilter filter)
        {
            CaseSearchResults results = new CaseSearchResults();

            using (var cmd = base.NewCommand(spNameSearch))
            {
                cmd.CommandTimeout = _conn.CommandTimeout;

                cmd.NewParameter.Int32Parameter("@PartyID", loggedInPartyId);

                // Name parts are passed as given, with no trimming or splitting. Any matching or
                // wildcard rules belong to Web_NameSearch.
                cmd.NewParameter.StringParameter("@LastOrBusinessName", lastOrBusinessName);
                cmd.NewParameter.StringParameter("@FirstName", firstName);
                cmd.NewParameter.StringParameter("@MiddleName", middleName);
                cmd.NewParameter.BoolParameter("@ViewCaseMarkedHiddenFromWeb", ViewCaseMarkedHiddenFromWeb);
                cmd.NewParameter.BoolParameter("@WebSearchJuvenile", WebSearchJuvenile);
                cmd.NewParameter.BoolParameter("@ExcludeFromSearchResultsOnWeb", ExcludeFromSearchresultsOnWeb);
                cmd.NewParameter.BoolParameter("@CasePartyAccess", CasePartyAccess);

                // AKA names are again sent as an integer 1 or 0.
                if (filter.PartyNameAKA)
                {
                    cmd.NewParameter.Int32Parameter("@ShowAkaNames", 1);
                }
                else
                {
                    cmd.NewParameter.Int32Parameter("@ShowAkaNames", 0);
                }

                cmd.NewParameter.Int32Parameter("@YearOfBirth", filter.PartyBirthYear);
                cmd.NewParameter.Int32Parameter("@DivisionId", filter.DivisionId);

                // The DateTime.MinValue checks here mirror those in the case-number worker, so an
                // unset bound reaches the procedure as null.
                if (filter.OpenFromDate == DateTime.MinValue)
                    cmd.NewParameter.NullParameter("@OpenDateFrom");
                else
                    cmd.NewParameter.DateTimeParameter("@OpenDateFrom", filter.OpenFromDate);

                if (filter.OpenToDate == DateTime.MinValue)
                    cmd.NewParameter.NullParameter("@OpenDateTo");
                else
                    cmd.NewParameter.DateTimeParameter("@OpenDateTo", filter.OpenToDate);

                if (filter.ClosedFromDate == DateTime.MinValue)
                    cmd.NewParameter.NullParameter("@CloseDateFrom");
                else
                    cmd.NewParameter.DateTimeParameter("@CloseDateFrom", filter.ClosedFromDate);

                if (filter.ClosedToDate == DateTime.MinValue)
                    cmd.NewParameter.NullParameter("@CloseDateTo");
                else
                    cmd.NewParameter.DateTimeParameter("@CloseDateTo", filter.ClosedToDate);

                cmd.NewParameter.BoolParameter("@ShowAllPartyTypes", filter.AllPartyTypes);
                cmd.NewParameter.BoolParameter("@ShowAttorneys", filter.Attorney);
                cmd.NewParameter.BoolParameter("@ShowJudges", filter.Judge);
                cmd.NewParameter.BoolParameter("@ShowPlaintiffs", filter.Plaintiff);
                cmd.NewParameter.BoolParameter("@ShowDefendants", filter.Defendant);
                // The court type string is built the same way as in the case-number worker, with
                // spaces as separators.
                cmd.NewParameter.StringParameter("@CourtTypes", string.Join(" ", filter.CourtTypes).Replace(",", " "));

                using (var reader = cmd.ExecuteReader())
                {
                    results = Utl.ReaderToCoreObjectCollection<CaseSearchResults, CaseSearchResult>(reader);
                }
            }

            return results;

        }

        public CaseSearchResults PartyOpenCasesSearch(int loggedInPartyId,
            string partyIds,
            int start,
            int end)
        {
            CaseSearchResults results = new CaseSearchResults();

            // Only three parameters are bound here. No access flags or filter values are sent.
            using (var cmd = base.NewCommand(spMyOpenCases))
            {
                cmd.CommandTimeout = _conn.CommandTimeout;

                cmd.NewParameter.Int32Parameter("@LoggedInPartyId", loggedInPartyId);
                cmd.NewParameter.Int32Parameter("@start", start);
                cmd.NewParameter.Int32Parameter("@end", end);

                using (var reader = cmd.ExecuteReader())
                {
                    results = Utl.ReaderToCoreObjectCollection<CaseSearchResults, CaseSearchResult>(reader);
                }
            }

            return results;
        }

        /// <summary>
        /// Runs the dynamic case search procedure from a CaseSearchFilter. Nullable and empty
        /// values are left out entirely, so the procedure's own parameter defaults apply to them.
        /// </summary>
        public CaseSearchResults SearchNew(CaseSearchFilter filter)
        {
            const string sql = "Web_CaseSearchDynamic_2_8";

            using (var cmd = this.NewCommand(sql))
            {
                // A fixed three-minute timeout is used here instead of the connection's configured
                // value.
                cmd.CommandTimeout = 3 * 60;

                cmd.NewParameter.Int32Parameter("@PartyId", filter.partyId);

                // For a name search, the search text is expected as three parts separated by "|||"
                // in the order last or business name, middle, first. For example,
                // "Smith|||Ann|||Jo" binds Smith, Ann as middle name and Jo as first name. With
                // fewer than two separators, the indexing below throws IndexOutOfRangeException.
                if (filter.searchParam == "Name")
                {
                    string[] arr_name = filter.search.Split(new string[] { "|||" }, StringSplitOptions.None);

                    cmd.NewParameter.StringParameter("@LastOrBusinessName", arr_name[0]);
                    cmd.NewParameter.StringParameter("@MiddleName", arr_name[1]);
                    cmd.NewParameter.StringParameter("@FirstName", arr_name[2]);
                }
                else
                {
                    // For any other search kind, searchParam itself becomes the parameter name.
                    // For example, a searchParam of CaseNumber binds the search text as
                    // @CaseNumber. An empty searchParam adds no search parameter at all.
                    if (!string.IsNullOrEmpty(filter.searchParam))
                    {
                        cmd.NewParameter.StringParameter("@" + filter.searchParam, filter.search);
                    }
                }
                // Each nullable date, year and number is bound only when it has a value. This
                // keeps absent filters out of the call rather than sending nulls.
                if (filter.openedFrom != null)
                {
                    cmd.NewParameter.DateTimeParameter("@OpenedFrom", filter.openedFrom.Value);
                }
                if (filter.openedTo != null)
                {
                    cmd.NewParameter.DateTimeParameter("@OpenedTo", filter.openedTo.Value);
                }
                if (filter.closedFrom != null)
                {
                    cmd.NewParameter.DateTimeParameter("@ClosedFrom", filter.closedFrom.Value);
                }
                if (filter.closedTo != null)
                {
                    cmd.NewParameter.DateTimeParameter("@ClosedTo", filter.closedTo.Value);
                }
                if (filter.partyBirthYear != null)
                {
                    cmd.NewParameter.Int32Parameter("@PartyBirthYear", filter.partyBirthYear.Value);
                }
                if (filter.partyDOB != null)
                {
                    cmd.NewParameter.DateTimeParameter("@PartyDOB", filter.partyDOB.Value);
                }
                // A list value is skipped when it is empty or, once trimmed, is only a single
                // comma. For example, " , " is skipped and "1,2" is sent as given. The same rule
                // applies to case types, divisions and statutes.
                if (!string.IsNullOrEmpty(filter.courtTypes))
                {
                    if (filter.courtTypes.Trim() != ",")
                    {
                        cmd.NewParameter.StringParameter("@CourtTypes", filter.courtTypes);
                    }
                }
                if (!string.IsNullOrEmpty(filter.caseTypes))
                {
                    if (filter.caseTypes.Trim() != ",")
                    {
                        cmd.NewParameter.StringParameter("@CaseTypes", filter.caseTypes);
                    }
                }
                if (!string.IsNullOrEmpty(filter.divisions))
                {
                    if (filter.divisions.Trim() != ",")
                    {
                        cmd.NewParameter.StringParameter("@Divisions", filter.divisions);
                    }
                }
                if (!string.IsNullOrEmpty(filter.statutes))
                {
                    if (filter.statutes.Trim() != ",")
                    {
                        cmd.NewParameter.StringParameter("@Statutes", filter.statutes);
                    }
                }

                // Access and visibility flags are always sent, whatever search kind is chosen.
                cmd.NewParameter.BoolParameter("@ShowPartyHideFromWeb", filter.showPartyHideFromWeb);
                cmd.NewParameter.BoolParameter("@ShowHideFromWeb", filter.showHideFromWeb);
                cmd.NewParameter.BoolParameter("@SealedCaseAccess", filter.sealedCaseAccess);
                cmd.NewParameter.BoolParameter("@ExpungedCaseAccess", filter.expungedCaseAccess);
                cmd.NewParameter.BoolParameter("@ConfidentialCaseAccess", filter.confidentialCaseAccess);
                cmd.NewParameter.BoolParameter("@ShowWebJuvenile", filter.showWebJuvenile);
                cmd.NewParameter.BoolParameter("@IsJudge", filter.isJudge);
                cmd.NewParameter.BoolParameter("@CasePartyAccess", filter.casePartyAccess);

                // Unlike the older searches, the AKA option is sent here as a boolean.
                cmd.NewParameter.BoolParameter("@ShowAkaNames", filter.showAkaNames);
                cmd.NewParameter.BoolParameter("@ShowAttorneys", filter.showAttorneys);
                cmd.NewParameter.BoolParameter("@ShowJudges", filter.showJudges);
                cmd.NewParameter.BoolParameter("@ShowPlaintiffs", filter.showPlaintiffs);
                cmd.NewParameter.BoolParameter("@ShowDefendants", filter.showDefendants);

                // These string values are always bound, with no empty-value check, unlike the
                // comma-list values above.
                cmd.NewParameter.StringParameter("@CaseStatus", filter.caseStatus);
                cmd.NewParameter.StringParameter("@PropertyAddress", filter.propertyAddress);
                cmd.NewParameter.StringParameter("@PropertyCity", filter.propertyCity);
                cmd.NewParameter.StringParameter("@PropertyZip", filter.propertyZip);
                // Subdivision and law firm are bound as integer ids, and only when present.
                if (filter.propertySubDivision != null)
                {
                    cmd.NewParameter.Int32Parameter("@PropertySubDivision", filter.propertySubDivision.Value);
                }
                if (filter.electionDemandFrom != null)
                {
                    cmd.NewParameter.DateTimeParameter("@ElectionDemandFrom", filter.electionDemandFrom.Value);
                }
                if (filter.electionDemandTo != null)
                {
                    cmd.NewParameter.DateTimeParameter("@ElectionDemandTo", filter.electionDemandTo.Value);
                }
                if (filter.lawFirm != null)
                {
                    cmd.NewParameter.Int32Parameter("@LawFirm", filter.lawFirm.Value);
                }
                // The balance bounds are bound as decimals, and each bound is added independently,
                // so a range may be open on either side.
                if (filter.unpaidPrincipleBalanceFrom != null)
                {
                    cmd.NewParameter.DecimalParameter("@UnpaidPrincipleBalanceFrom", filter.unpaidPrincipleBalanceFrom.Value);
                }
                if (filter.unpaidPrincipleBalanceTo != null)
                {
                    cmd.NewParameter.DecimalParameter("@UnpaidPrincipleBalanceTo", filter.unpaidPrincipleBalanceTo.Value);
                }
                cmd.NewParameter.StringParameter("@AttorneyFileNumber", filter.attorneyFileNumber);
                // These flags ask the procedure to include extra result columns.
                cmd.NewParameter.BoolParameter("@ShowCurrentAuctionDateColumn", filter.ShowCurrentAuctionDateColumn);
                cmd.NewParameter.BoolParameter("@ShowDateOfElectionAndDemandColumn", filter.ShowDateOfElectionAndDemandColumn);
                cmd.NewParameter.BoolParameter("@ShowOriginalNoteAmountColumn", filter.ShowOriginalNoteAmountColumn);
                cmd.NewParameter.BoolParameter("@ShowPropertyAddressColumn", filter.ShowPropertyAddressColumn);

                // The collection is returned from inside the using blocks. The reader and command
                // are still disposed once the rows have been read.
                using (var reader = cmd.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<CaseSearchResults, CaseSearchResult>(reader);
                }
            }
        }

        public CaseSearchResults Search(int loggedInPartyId, string sql, List<string> paramList)
        {
            using (var cmd = this.NewSqlCommand(sql))
            {
                cmd.CommandTimeout = _conn.CommandTimeout;

                // @LoggedInPartyId is always bound before the caller's parameters, so the supplied
                // SQL can refer to it.
                cmd.NewParameter.Int32Parameter("@LoggedInPartyId", loggedInPartyId);
                foreach (string keyValue in paramList)
                {
                    // Only the value is trimmed. The name is used exactly as it appears before the
                    // first "|".
                    var keyAndValue = keyValue.Split("|".ToCharArray());
                    cmd.NewParameter.StringParameter(keyAndValue[0], keyAndValue[1].Trim());
                }

                // This three-minute value replaces the connection timeout set above and is the one
                // in force when the reader executes.
                cmd.CommandTimeout = 3 * 60;
                using (var reader = cmd.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<CaseSearchResults, CaseSearchResult>(reader);
                }
            }
        }

        #endregion

        /// <summary>
        /// Satisfies the Cache member of IDAL explicitly by returning the base class's cache.
        /// </summary>
        ICache IDAL.Cache => base.Cache;
    }
}

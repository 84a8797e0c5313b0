/*
 * Builds and runs case searches for the signed-in user, choosing which rows they may see and how
 * each returned case is shown. Every database call goes through BaseBussinessHelper.Execute with
 * the injected ISearch repositories, and User comes from BaseBusiness. One path assembles SQL
 * text: PerformSearch calls BaseQuery, which unions two BaseSelectWhere queries. Each
 * BaseSelectWhere adds the WHERE text from BaseQueryWhere, AddPermissionsToQuery, AddSearchFilter
 * and the court and case type filters, and collects "@name|value" parameter strings in one shared
 * list. The other path, GetCasesForSearchNew, packs the request and the user's permission flags
 * into a CaseSearchFilter for the repository's SearchNew. Both entry points write a log entry
 * before searching, update it afterwards, and pass each returned row through ProcessSearchResult.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Benchmark.Core;

namespace Benchmark.Business
{
    /// <summary>
    /// The Search class deals with the business layer for case searches.
    /// </summary>
    public class Search : BaseBusiness
    {
        /// <summary>
        /// Repositories handed to BaseBussinessHelper.Execute on every data call in this class;
        /// each call passes a lambda naming the ISearch method to run.
        /// </summary>
        private IEnumerable<ISearch> _searchRep;
        /// <summary>
        /// Stores the repositories here and passes the connection, user, log, settings and cache on
        /// to BaseBusiness.
        /// </summary>
        public Search(ConnectionInfo connection, IUser user, IEnumerable<ISearch> searchRep, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
             _searchRep = searchRep;
        }

        /// <summary>
        /// Adds permission filters to search query
        /// This should likely be private, but unit tests need visibility
        /// </summary>
        /// <param name="sql"></param>
        /// <param name="User"></param>
        /// <returns></returns>
        public static string AddPermissionsToQuery(StringBuilder sql, IUser User)
        {
            //APPLY USER SECURITY

            //Case Security:
            //Case Security of 0 (non-sealed cases) are always displayed
            //Case Security of 1 (sealed cases) are hidden unless the user is granted permissions.
            //Case Security of 3 (hide from web cases) are shown only to those who have permissions
            if (User.ViewCaseMarkedHideFromWeb)
                sql.AppendLine(" AND CaseSecurity IN (0,3)");
            else
                sql.AppendLine(" AND CaseSecurity = 0");

            //Court Type Security:
            //ProzJuvenileConsidered:   If this field is not checked, the system will disregard any parties marked as
            //                          under 18 and return search results regardless.
            //                          If not checked and party is under 18, prevent image access.
            if (!User.WebSearchJuvenile)
            {
                // When the case's court type has ConsiderJuvenile = 0 the CASE yields 0 and the
                // row passes. Otherwise it counts the case's parties whose fnGetCasePartyAge is
                // under 18, and the row passes only when that count is 0. The aliases c and ct
                // must exist in the surrounding query.
                sql.AppendLine(" AND (CASE ct.ConsiderJuvenile WHEN 0 THEN 0 ELSE (SELECT COUNT(*) FROM tblCaseParty cp2 WITH (NOLOCK) WHERE cp2.CaseID=c.CaseID AND dbo.fnGetCasePartyAge(cp2.CasePartyID)<18) END)=0");
                if (!User.WebViewImagesAlways)
                {
                    sql.AppendLine(
                        "");
                }
                // the above WebViewImagesAlways is blank, yet it is left intact to be used
                // at a later date once juvenile images are to be filtered
            }
                // ProzJuvenileConsidered:   If this field is checked, the case search should not display any cases
                //                           where any of the parties are under the age of 18.
                //                           If checked and user can view images always, allow images to be viewed
            else if (!User.WebViewImagesAlways)
            {
                sql.AppendLine(
                    "");
            }
            //Case Status: Cases with an invalid status are not shown
            sql.AppendLine(" AND c.CaseStatus NOT LIKE '%PEND%' AND c.CaseStatus NOT LIKE '%EFILEP%'");

            // Text is appended to the caller's builder, so the returned string holds whatever the
            // builder already contained, followed by these clauses.
            return sql.ToString();
        }

        /// <summary>
        /// Produces the same security clauses as the static overload, but reads the base User and
        /// starts from an empty builder. The builder is returned so BaseQueryWhere can append it
        /// after its own filters.
        /// </summary>
        public StringBuilder AddPermissionsToQuery(SearchResult result, SearchType searchType, List<string> paramList)
        {
            StringBuilder sql = new StringBuilder();
            //APPLY USER SECURITY

            //Case Security:
            //Case Security of 0 (non-sealed cases) are always displayed
            //Case Security of 1 (sealed cases) are hidden unless the user is granted permissions.
            //Case Security of 3 (hide from web cases) are shown only to those who have permissions
            if (User.ViewCaseMarkedHideFromWeb)
                sql.AppendLine(" AND CaseSecurity IN (0,3)");
            else
                sql.AppendLine(" AND CaseSecurity = 0");

            //Court Type Security:
            //ProzJuvenileConsidered:   If this field is not checked, the system will disregard any parties marked as
            //                          under 18 and return search results regardless.
            //                          If not checked and party is under 18, prevent image access.
            if (!User.WebSearchJuvenile)
            {
                // Same juvenile rule as the static overload: rows pass if the court type ignores
                // juveniles or no party on the case is under 18.
                sql.AppendLine(" AND (CASE ct.ConsiderJuvenile WHEN 0 THEN 0 ELSE (SELECT COUNT(*) FROM tblCaseParty cp2 WITH (NOLOCK) WHERE cp2.CaseID=c.CaseID AND dbo.fnGetCasePartyAge(cp2.CasePartyID)<18) END)=0");
                if (!User.WebViewImagesAlways)
                {
                    sql.AppendLine(
                        "");
                }
                // the above WebViewImagesAlways is blank, yet it is left intact to be used
                // at a later date once juvenile images are to be filtered
            }
            // ProzJuvenileConsidered:   If this field is checked, the case search should not display any cases
            //                           where any of the parties are under the age of 18.
            //                           If checked and user can view images always, allow images to be viewed
            else if (!User.WebViewImagesAlways)
            {
                sql.AppendLine(
                    "");
            }
            //Case Status: Cases with an invalid status are not shown
            sql.AppendLine(" AND c.CaseStatus NOT LIKE '%PEND%' AND c.CaseStatus NOT LIKE '%EFILEP%'");

            return sql;
        }

        public StringBuilder AddSearchFilter(SearchResult result, SearchType searchType, List<string> paramList)
        {
            StringBuilder sql = new StringBuilder();
            switch (searchType)
            {
                case SearchType.BookingNumberSearch:
                    result.SearchTypeDescription = "Booking #";
                    // Prefix match: an argument "12" matches booking numbers "12", "120" and
                    // "1299". The value is result.SearchArgument, which the entry points
                    // upper-case.
                    sql.AppendLine(" AND c.CaseID IN (SELECT CaseID from tblCase WITH(NOLOCK) where BookingNumber LIKE @BookingNumber + '%')");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "BookingNumber", result.SearchArgument)))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "BookingNumber", result.SearchArgument));
                    }
                    break;
                case SearchType.OBTSNumberSearch:
                    result.SearchTypeDescription = "OBTS #";
                    // Reads the @TEMP_OBTS table variable. PerformSearch declares and fills it
                    // ahead of the base query only for OBTSNumberSearch, and it must sit in the
                    // same batch for this reference to resolve.
                    sql.AppendLine(" AND c.CaseID IN (SELECT CaseID FROM @TEMP_OBTS)");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "OBTSNumber", result.SearchArgument)))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "OBTSNumber", result.SearchArgument));
                    }
                    break;
                case SearchType.AttorneyBarNumber:
                    result.SearchTypeDescription = "Attorney Bar #";
                    // Filters on the party alias p, so only rows whose party's bar number starts
                    // with the argument remain.
                    sql.AppendLine(" AND p.BarNumber LIKE @AttorneyBarNumber + '%'");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "AttorneyBarNumber", result.SearchArgument)))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "AttorneyBarNumber", result.SearchArgument));
                    }
                    break;
                case SearchType.CitationSearch:
                    result.SearchTypeDescription = "Citation #";
                    sql.AppendLine(" AND c.CaseID IN (SELECT CaseID FROM tblCitation WITH(NOLOCK) where CitationNumber LIKE @CitationNumber + '%')");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "CitationNumber", result.SearchArgument)))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "CitationNumber", result.SearchArgument));
                    }

                    break;
                case SearchType.VehicleTag:
                    result.SearchTypeDescription = "Citation Vehicle Tag #";
                    // Prefix match on the citation's vehicle tag; any citation on the case
                    // qualifies the case.
                    sql.AppendLine(" AND c.CaseID IN (SELECT CaseID FROM tblCitation WHERE VehicleTagNumber LIKE @VehicleTagNumber + '%')");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "VehicleTagNumber", result.SearchArgument)))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "VehicleTagNumber", result.SearchArgument));
                    }
                    break;
                // Sets only the description; the rows are limited by the other WHERE clauses
                // alone.
                case SearchType.OpenCases:
                    result.SearchTypeDescription = "My Open Cases";
                    break;
            }

            return sql;
        }

        /// <summary>
        /// Builds the WHERE part shared by both SELECTs of BaseQuery. The order is: judge
        /// exclusion, party types, alias names, date and birth-year ranges, division, security,
        /// then the search-type clause. Clauses and parameter entries go into paramList as they are
        /// produced.
        /// </summary>
        public StringBuilder BaseQueryWhere(SearchResult result, SearchType searchType, List<string> paramList)
        {
            StringBuilder sql = new StringBuilder();

            // The always-true start lets every later clause begin with AND, whichever of them are
            // present.
            sql.AppendLine("WHERE 1 = 1");

            //We need to exclude certain persons from the party tab
            //not so concerned about having data in the case search from these people
            if (!User.IsJudge)
                sql.AppendLine(" AND ISNULL(cpt.ExcludeFromSearchResultsOnWeb, 0) = 0");

            //The following code must be checked. When "All Party Types" is unchecked
            // (result.Filter.AllPartyTypes || (result.Filter.Plaintiff && result.Filter.Defendant && result.Filter.Judge && result.Filter.Attorney))
            // are checked, the party type filter causes no records to be returned by the search query.
            // The following 4 checkboxes are checked by default:
            // Plaintiff
            // Defendant
            // Judge
            // Attorney
            if (!(result.Filter.AllPartyTypes || (result.Filter.Plaintiff && result.Filter.Defendant && result.Filter.Judge && result.Filter.Attorney)))
            {
                // Turns the checked boxes into an IN list of parameter names. For example,
                // Plaintiff and Judge checked gives "AND cpt.CasePartyType IN
                // (@PartyTypePLTF,@PartyTypeJDG)". The clause has no leading space and relies on
                // the preceding AppendLine's line break.
                sql.AppendLine("AND cpt.CasePartyType IN (" + string.Join(",", new[] { result.Filter.Plaintiff ? "@PartyTypePLTF" : null, result.Filter.Defendant ? "@PartyTypeDEF" : null, result.Filter.Judge ? "@PartyTypeJDG" : null, result.Filter.Attorney ? "@PartyTypeATT" : null }.Where(x => x != null)) + ")");

                // Each checked type maps its parameter to a fixed code (PLTF, DEF, JDG, ATT); the
                // Contains check skips it when the second SELECT adds the same entry.
                if (result.Filter.Plaintiff && !paramList.Contains(string.Format("@{0}|{1}", "PartyTypePLTF", "PLTF")))
                {
                    paramList.Add(string.Format("@{0}|{1}", "PartyTypePLTF", "PLTF"));
                }

                if (result.Filter.Defendant && !paramList.Contains(string.Format("@{0}|{1}", "PartyTypeDEF", "DEF")))
                {
                    paramList.Add(string.Format("@{0}|{1}", "PartyTypeDEF", "DEF"));
                }

                if (result.Filter.Judge && !paramList.Contains(string.Format("@{0}|{1}", "PartyTypeJDG", "JDG")))
                {
                    paramList.Add(string.Format("@{0}|{1}", "PartyTypeJDG", "JDG"));
                }

                if (result.Filter.Attorney && !paramList.Contains(string.Format("@{0}|{1}", "PartyTypeATT", "ATT")))
                {
                    paramList.Add(string.Format("@{0}|{1}", "PartyTypeATT", "ATT"));
                }
            }

            // Without AKA, only rows whose PartyNameType is 0 or NULL remain. A party with one
            // primary name and two aliases then contributes one row instead of three.
            if (result.Filter.PartyNameAKA == false)
            {
                sql.AppendLine(" AND ISNULL(pn.PartyNameType, 0) = 0 ");
            }

            // Date and birth-year filters apply unless SearchType equals "Party" in any letter
            // case. GetCasesForSearch sets SearchType from filter.Type.ToString().
            if (!string.Equals(result.SearchType, "Party", StringComparison.CurrentCultureIgnoreCase))
            {
                //Opened Date Filter
                if (result.Filter.OpenFromDate > DateTime.MinValue)
                {
                    // DateTime.MinValue (the default) means "not set". The value is passed as
                    // ToShortDateString text, so it drops the time and follows the current
                    // culture's date format.
                    sql.AppendLine("AND c.CaseOpenDate >= @OpenDateFrom");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "OpenDateFrom", result.Filter.OpenFromDate.ToShortDateString())))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "OpenDateFrom", result.Filter.OpenFromDate.ToShortDateString()));
                    }
                }

                // Upper bound on open date. A set date has no time of day in its parameter text,
                // so it compares against midnight of that day.
                if (result.Filter.OpenToDate > DateTime.MinValue)
                {
                    sql.AppendLine("AND c.CaseOpenDate <= @OpenDateTo");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "OpenDateTo", result.Filter.OpenToDate.ToShortDateString())))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "OpenDateTo", result.Filter.OpenToDate.ToShortDateString()));
                    }
                }

                //Closed Date Filter
                if (result.Filter.ClosedFromDate > DateTime.MinValue)
                {
                    // Closed-date range works like the opened-date range, on c.CaseCloseDate.
                    sql.AppendLine("AND c.CaseCloseDate >= @CloseDateFrom");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "CloseDateFrom", result.Filter.ClosedFromDate.ToShortDateString())))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "CloseDateFrom", result.Filter.ClosedFromDate.ToShortDateString()));
                    }
                }

                if (result.Filter.ClosedToDate > DateTime.MinValue)
                {
                    sql.AppendLine("AND c.CaseCloseDate <= @CloseDateTo");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "CloseDateTo", result.Filter.ClosedToDate.ToShortDateString())))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "CloseDateTo", result.Filter.ClosedToDate.ToShortDateString()));
                    }
                }

                //DOB Filter
                if (result.Filter.PartyBirthYear > 0)
                {
                    // ISNULL turns a missing DOB into year 0. Because this block runs only when
                    // PartyBirthYear is greater than 0, parties without a DOB never match.
                    sql.AppendLine("AND ISNULL(YEAR(p.DOB),0) = @PartyBirthYear");
                    if (!paramList.Contains(string.Format("@{0}|{1}", "PartyBirthYear", result.Filter.PartyBirthYear.ToString())))
                    {
                        paramList.Add(string.Format("@{0}|{1}", "PartyBirthYear", result.Filter.PartyBirthYear.ToString()));
                    }
                }
            }

            if (result.Filter.DivisionId > 0)
            {
                // The division id is written into the text as an integer, so no paramList entry is
                // made for it.
                sql.AppendLine(string.Format("and c.divisionid = {0}", result.Filter.DivisionId));
            }

            //APPLY USER SECURITY
            sql.AppendLine(AddPermissionsToQuery(result, searchType, paramList).ToString());

            //APPLY FILTERS
            sql.AppendLine(AddSearchFilter(result, searchType, paramList).ToString());
            // The returned text still needs the FROM and joins from BaseSelectWhere, because it
            // uses the aliases c, p, pn, cpt and ct.
            return sql;
        }

        /// <summary>
        /// Builds one complete SELECT: fixed columns, the joins that define every alias the WHERE
        /// pieces use, the WHERE from BaseQueryWhere, and, when filterCourtTypeAndCaseType is true,
        /// the court and case type IN lists.
        /// </summary>
        public StringBuilder BaseSelectWhere(SearchResult result, SearchType searchType, List<string> paramList, bool filterCourtTypeAndCaseType)
        {
            StringBuilder sql = new StringBuilder();

            //Query that always get executed
            sql.AppendLine(
                "SELECT DISTINCT c.UniformCaseNumber, c.CaseID,c.CaseNumber,c.CaseOpenDate,dbo.fnGetLookupDescription(c.CaseStatus, 'CaseStatus') as CaseStatus,CitationNumber,dbo.fnGetDisplayNameByPartyId(p.PartyId) AS DisplayName,cpt.[Description] AS CasePartyType, p.DOB, p.PartyId ");
            sql.AppendLine(", NameType = CASE WHEN ISNULL(pn.PartyNameType, 0) = 0 THEN '' ELSE '(Alias)' END ");
            sql.AppendLine(", c.BookingNumber ");
            // Counts the signed-in user's own party rows on the case; User.PartyId is written into
            // the text as a number. ProcessSearchResult later uses InvolvedInCase to decide
            // e-filing.
            sql.AppendLine(", InvolvedInCase = (SELECT COUNT(CasePartyID) FROM tblCaseParty WITH(NOLOCK) WHERE CaseId = c.CaseId AND PartyId = " + User.PartyId.ToString() + ")");
            sql.AppendLine(", p.BarNumber AS AttorneyBarNumber");
            // Picks a single OBTS number from the case's charges, so cases with several charges
            // still give one value per row.
            sql.AppendLine(", (SELECT TOP 1 OBTSNumber FROM tblCaseCharge WITH(NOLOCK) where tblCaseCharge.CaseID = c.CaseID) AS OBTSNumber");
            sql.AppendLine(" FROM");
            sql.AppendLine("tblCase AS c WITH (NOLOCK) ");
            sql.AppendLine("INNER JOIN tblCaseParty AS cp WITH (NOLOCK) ON c.CaseID = cp.CaseID ");
            sql.AppendLine("INNER JOIN tblParty AS p WITH (NOLOCK) ON cp.PartyID = p.PartyID ");
            // The inner join gives one row per name of each party; parties without a name row drop
            // out. The NameType column marks non-primary names as "(Alias)".
            sql.AppendLine("INNER JOIN tblPartyName AS pn WITH (NOLOCK) ON p.PartyID = pn.PartyID ");
            sql.AppendLine("LEFT OUTER JOIN tblCasePartyType AS cpt WITH (NOLOCK) ");
            // The party-type match also depends on the case's court type. As a left join it keeps
            // unmatched rows with NULL cpt columns, and ISNULL in BaseQueryWhere then reads those
            // as not excluded.
            sql.AppendLine("ON cp.CasePartyType = cpt.CasePartyType AND cpt.CourtTypeID = c.CourtTypeID");
            sql.AppendLine("LEFT OUTER JOIN tblCourtType AS ct WITH (NOLOCK) ON ct.CourtTypeID = c.CourtTypeID ");
            sql.AppendLine("LEFT OUTER JOIN tblCaseType AS cat WITH (NOLOCK) ON cat.CaseTypeID = c.CaseTypeID ");
            // A case with several citations yields one row per citation through CitationNumber;
            // DISTINCT only merges rows whose selected columns are all equal.
            sql.AppendLine("LEFT OUTER JOIN tblCitation AS cit WITH (NOLOCK) ON c.CaseID = cit.CaseID");

            sql.AppendLine(BaseQueryWhere(result, searchType, paramList).ToString());
            if (filterCourtTypeAndCaseType)
            {
                // The court type and case type filters are appended after the WHERE, so their
                // leading ANDs restrict the rows returned.
                sql.AppendLine(FilterCourtTypes(result).ToString());
                // Placed after the WHERE text, so the leading AND of each filter adds to the same
                // condition.
                sql.AppendLine(FilterCaseTypes(result).ToString());
            }

            return sql;
        }


        /// <summary>
        /// Lists every case type the user holds, then closes with 0. Types 4 and 7 give " AND
        /// cat.CaseTypeID IN (4,7,0) ". With no types the builder stays empty and no case-type
        /// restriction is added. The cast throws InvalidCastException if User.CaseTypes is not a
        /// List&lt;CourtCaseType&gt; at run time.
        /// </summary>
        public StringBuilder FilterCaseTypes(SearchResult result)
        {
            StringBuilder filter = new StringBuilder();
            foreach (CourtCaseType caseType in (List<CourtCaseType>)User.CaseTypes)
            {
                // An empty builder marks the first item, which opens the clause; later items are
                // preceded by a comma.
                if (filter.Length == 0)
                {
                    filter.Append(" AND cat.CaseTypeID IN (");
                }
                else
                {
                    filter.Append(",");
                }
                filter.Append(caseType.CaseTypeId);
            }

            if (filter.Length > 0)
                filter.Append(",0) ");

            return filter;
        }


        /// <summary>
        /// When not all court types are chosen, uses the ids picked in the request; otherwise uses
        /// every court type the user holds. In the picked case, each entry that int.TryParse cannot
        /// read becomes 0, so ["2","x"] gives "IN (\n2,0)".
        /// </summary>
        public StringBuilder FilterCourtTypes(SearchResult result)
        {
            StringBuilder filter = new StringBuilder();
            //Filter Court Type
            if (!result.Filter.AllCourtTypes)
            {
                filter.AppendLine(" AND ct.CourtTypeId IN (");
                filter.Append(string.Join(",", result.Filter.CourtTypes.Select(x =>
                {
                    int courtTypeId;
                    int.TryParse(x, out courtTypeId);
                    return courtTypeId;
                })));
                filter.Append(")");
            }
            else
            {
                filter.AppendLine(" AND ct.CourtTypeId IN (");
                // Each user court type is written with a trailing comma and the final 0 closes the
                // list. Types 1 and 3 give "1,3,0)"; a user with none gives "0)".
                foreach (CourtCaseCourtType item in User.CourtTypes)
                {
                    filter.AppendFormat("{0},", item.CourtTypeId.ToString());
                }
                filter.Append("0)");
            }
            // Ends the filter with a line break so the next appended clause starts on its own
            // line.
            filter.AppendLine("");

            return filter;
        }

        /// <summary>
        /// Performs the search specified by the filter.
        /// </summary>
        /// <param name="filter"></param>
        /// <returns></returns>
        public SearchResult GetCasesForSearch(CaseSearchFilter filter)
        {
            // Older entry point. In its switch it dispatches only DesignatedPartySearch; any other
            // type leaves result.Cases as SearchResult built it.
            var result = new SearchResult();
            // Runs before the try, so a null filter.search throws to the caller before any log
            // entry is written.
            result.SearchArgument = filter.search.ToUpper();
            result.Filter.SPN = filter.spn;
            result.Page = 1;
            // With Page fixed at 1, a page size of 1000 returns up to the first thousand rows in
            // one page.
            result.PageSize = 1000; //temporarily turn off paging


            var sw = new System.Diagnostics.Stopwatch();
            sw.Start();

            result.SearchType = filter.Type.ToString();

            //create log
            var log = this.CreateLogEntry("CASE SEARCH");
            log.AddParam("SearchType", result.SearchType);

            // Written before the search so an entry exists even if the search fails;
            // UpdateLogEntry later records the outcome on this same entry.
            this.WriteLogEntry(log);

            try
            {
                var searchType = filter.Type;
                switch (searchType)
                {
                    case SearchType.DesignatedPartySearch:
                        result.SearchTypeDescription = "Cases for Party";
                        // CasesForPartySearch converts SearchArgument with Convert.ToInt32, so a
                        // non-numeric argument throws FormatException, which the catch below
                        // handles.
                        this.CasesForPartySearch(result);
                        break;
                }
                
                log.ActionResult = "SUCCESS";
                // Records the number of rows and the elapsed time so far; the stopwatch keeps
                // running until the finally block.
                log.Result = string.Format("Cases Found: {0}, Search Time (ms): {1}", result.Cases.Count.ToString(), sw.ElapsedMilliseconds.ToString());
                this.UpdateLogEntry(log);
            }
            catch (Exception err)
            {
                // Errors are logged and not rethrown. Cases is replaced by a list holding one
                // empty CaseSearchResult, and that placeholder still passes through
                // ProcessSearchResult below.
                log.ActionResult = "ERROR";
                log.ErrorInfo = err.ToString();
                this.UpdateLogEntry(log);

                //for the UI to display a message
                result.Cases = new CaseSearchResults();
                result.Cases.Add(new CaseSearchResult());
            }
            finally
            {
                // Runs for success and failure alike, so SearchTimeMs is always filled.
                sw.Stop();
                result.SearchTimeMs = sw.ElapsedMilliseconds;
            }

            // A general DOB permission. The loop combines it with each row's CourtTypeWebViewDOB
            // using |, so either one grants the full date.
            bool canViewDob = this.User.CanAccess("WebViewDOB");
            var eFileDocuments = this.User.eFileDocuments;
            var eFileExistingCase = this.User.eFileExistingCase;
            var eFileExistingCaseNotInvolved = this.User.eFileExistingCaseNotInvolved;
            var eFileNewCase = this.User.eFileNewCase;

            // Process the data
            foreach (var item in result.Cases)
            {
                ProcessSearchResult(item, item.CourtTypeWebViewDOB | canViewDob, eFileDocuments, eFileExistingCase, eFileExistingCaseNotInvolved);
            }
            return result;
        }
        /// <summary>
        /// Asks the repository whether the input counts as a name search; the rule itself lives in
        /// the repository.
        /// </summary>
        public bool IsNameSearch(string input)
        {
            return BaseBussinessHelper.Execute<ISearch, bool>(_searchRep, x => x.IsNameSearch(input));
        }
        

        /// <summary>
        /// Newer entry point. It normalises the request, narrows the types and divisions to those
        /// the user holds, and hands everything to the repository's SearchNew. It then works out
        /// page counts and prepares each row for display. Unlike GetCasesForSearch, errors are
        /// logged and rethrown.
        /// </summary>
        public SearchResult GetCasesForSearchNew(CaseSearchFilter filter)
        {

            // Built directly with the Action set; it is written before the try, so an entry exists
            // for failed searches too.
            var log = new LogEntry();
            log.Action = "CASE SEARCH";
            log.AddParam("Search", filter.search);
            this.WriteLogEntry(log);

            try
            {
                SearchResult result = new SearchResult();
                result.Page = filter.page;
                result.PageSize = filter.pageSize;
                // Inside the try, so a null filter.search is logged as an error and rethrown.
                result.SearchArgument = filter.search.ToUpper();
                result.SearchTypeDescription = filter.Type.ToString();

                var sw = new System.Diagnostics.Stopwatch();
                sw.Start();
                
                // The repository receives the search type name by default, "Name" for a packed
                // party name, or null for SingleParameter.
                string searchParam = filter.Type.ToString();
                //format search param based on search type
                if (filter.Type == SearchType.PartyName)
                {
                    searchParam = "Name"; // the repository unpacks last|||middle|||first under "Name"
                    string @lastName = null, @firstName = null, @middleName = null;
                    // ParseNameArguments only changes the three names when the argument has a
                    // comma; without one, lastName stays null.
                    ParseNameArguments(filter.search, ref lastName, ref @firstName, ref @middleName);

                    // Overwrites the caller's filter.search, in last|||middle|||first order.
                    // "Smith, John Paul" becomes "Smith|||Paul|||John". "Smith" (no comma) becomes
                    // "Smith||| |||".
                    filter.search = @lastName == null ? filter.search + "|||" + " " + "|||" : (lastName + "|||" + middleName + "|||" + firstName);
                }
                else if (filter.Type == SearchType.SingleParameter)
                    searchParam = null;

                // Reads party type codes from a comma list and keeps positive integers only. "1,
                // 3,x,0" gives [1,3]: int.TryParse accepts " 3", turns "x" into 0, and the > 0
                // test drops the zeros.
                var partyT = (filter.partyTypes ?? "").Trim().Split(new[] { ',' }, System.StringSplitOptions.RemoveEmptyEntries).Select(x=>
                {
                    var outR = 0;
                    int.TryParse(x, out outR);
                    return outR;
                }).Where(x=>x > 0).ToList();
                
                // Process the filter parameters
                result.Filter.ClosedFromDate = filter.closedFrom.GetValueOrDefault();
                // GetValueOrDefault gives DateTime.MinValue for a missing date, which
                // BaseQueryWhere treats as no filter.
                result.Filter.ClosedToDate = filter.closedTo.GetValueOrDefault();
                result.Filter.OpenFromDate = filter.openedFrom.GetValueOrDefault();
                result.Filter.OpenToDate = filter.openedTo.GetValueOrDefault();
                result.Filter.PartyBirthYear = filter.partyBirthYear.GetValueOrDefault();              
                result.Filter.PartyDOB = filter.partyDOB.GetValueOrDefault();
                // A null list becomes an empty array. RemoveEmptyEntries drops the blanks from
                // doubled commas, so "2,,5" gives ["2","5"].
                result.Filter.CaseTypes = filter.caseTypes == null ? new string[] { } : filter.caseTypes.Trim().Split(new[] { ',' }, System.StringSplitOptions.RemoveEmptyEntries);
                result.Filter.CourtTypes = filter.courtTypes == null ? new string[] { } : filter.courtTypes.Trim().Split(new[] { ',' }, System.StringSplitOptions.RemoveEmptyEntries);
                result.Filter.PartyTypes = filter.partyTypes == null ? new string[] { } : filter.partyTypes.Trim().Split(new[] { ',' }, System.StringSplitOptions.RemoveEmptyEntries);
                result.Filter.Divisions = filter.divisions == null ? new string[] { } : filter.divisions.Trim().Split(new[] { ',' }, System.StringSplitOptions.RemoveEmptyEntries);
                result.Filter.Statutes = filter.statutes == null ? new string[] { } : filter.statutes.Trim().Split(new[] { ',' }, System.StringSplitOptions.RemoveEmptyEntries);
                
                // Code mapping used here and in the repository filter: 1 plaintiff, 2 defendant, 3
                // judge, 4 attorney, 5 alias names.
                result.Filter.Attorney = partyT.Contains(4);
                result.Filter.Judge = partyT.Contains(3);
                result.Filter.PartyNameAKA = partyT.Contains(5);
                result.Filter.Plaintiff = partyT.Contains(1);
                result.Filter.Defendant = partyT.Contains(2);
                
                result.Filter.CaseStatus = filter.caseStatus;
                result.Filter.PropertyAddress = filter.propertyAddress;
                result.Filter.PropertyCity = filter.propertyCity;
                result.Filter.PropertyZip = filter.propertyZip;
                result.Filter.PropertySubDivision = filter.propertySubDivision.GetValueOrDefault();
                result.Filter.ElectionDemandFrom = filter.electionDemandFrom.GetValueOrDefault();
                result.Filter.ElectionDemandTo = filter.electionDemandTo.GetValueOrDefault();
                result.Filter.LawFirm = filter.lawFirm.GetValueOrDefault();                
                result.Filter.UnpaidPrincipleBalanceFrom = filter.unpaidPrincipleBalanceFrom.GetValueOrDefault();
                result.Filter.UnpaidPrincipleBalanceTo = filter.unpaidPrincipleBalanceTo.GetValueOrDefault();
                result.Filter.AttorneyFileNumber = filter.attorneyFileNumber;

                #region Filter User Case Type, Court Type, and Division Values

                // Keeps only requested ids the user holds, compared as strings; Intersect also
                // drops duplicates. Requesting "2,5,9" when the user holds 2 and 9 leaves "2,9",
                // and a request for none of them leaves an empty string.
                result.Filter.CaseTypes = result.Filter.CaseTypes.Intersect(User.CaseTypes.Select(x => x.CaseTypeId.ToString())).ToArray();
                result.Filter.CourtTypes = result.Filter.CourtTypes.Intersect(User.CourtTypes.Select(x => x.CourtTypeId.ToString())).ToArray();
                result.Filter.Divisions = result.Filter.Divisions.Intersect(User.Divisions.Select(x => x.DivisionId.ToString())).ToArray();
                var caseTypes = string.Join(",", result.Filter.CaseTypes);
                var courtTypes = string.Join(",", result.Filter.CourtTypes);
                var divisions = string.Join(",", result.Filter.Divisions);

                // Maps the remaining ids back to the user's own codes and names so the repository
                // gets both forms.
                var courtTypeCodes = User.CourtTypes.Join(result.Filter.CourtTypes, ct => ct.CourtTypeId.ToString(), id => id, (ct, id) => ct.CourtType);
                var caseTypeCodes = User.CaseTypes.Join(result.Filter.CaseTypes, ct => ct.CaseTypeId.ToString(), id => id, (ct, id) => ct.CaseType);
                var divisionCodes = User.Divisions.Join(result.Filter.Divisions, ct => ct.DivisionId.ToString(), id => id, (ct, id) => ct.DivisionName);

                #endregion


                // Request values are combined with the user's permission flags. Dates and other
                // optional values go through as the nullable originals from filter, while court
                // types, case types and divisions are the narrowed strings built above.
                result.Cases = BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.SearchNew(new CaseSearchFilter()
                {
                    searchParam = searchParam,
                    search = filter.search,
                    openedFrom = filter.openedFrom,
                    openedTo = filter.openedTo,
                    closedFrom = filter.closedFrom,
                    closedTo = filter.closedTo,
                    courtTypes = courtTypes,
                    caseTypes = caseTypes,
                    divisions = divisions,
                    statutes = filter.statutes,
                    partyBirthYear = filter.partyBirthYear,
                    partyDOB = filter.partyDOB,
                    partyId = User.PartyId,
                    showHideFromWeb = User.ViewCaseMarkedHideFromWeb,
                    showPartyHideFromWeb = User.CasePartyAccessHideFromWeb,
                    showWebJuvenile = User.WebSearchJuvenile,
                    isJudge = User.IsJudge,
                    casePartyAccess = User.WebCasePartyAccess,
                    showAkaNames = partyT.Contains(5),
                    showJudges = partyT.Contains(3),
                    showAttorneys = partyT.Contains(4),
                    showPlaintiffs = partyT.Contains(1),
                    showDefendants = partyT.Contains(2),
                    sealedCaseAccess = this.User.CanAccess("WebSealedCaseAccess"),
                    expungedCaseAccess = this.User.CanAccess("WebExpungedCaseAccess"),
                    confidentialCaseAccess = this.User.CanAccess("WebConfidentialCaseAccess"),
                    Type = filter.Type,
                    CourtTypeCodes = courtTypeCodes,
                    CaseTypeCodes = caseTypeCodes,
                    DivisionCodes = divisionCodes,

                    caseStatus = filter.caseStatus,
                    propertyAddress = filter.propertyAddress,
                    propertyCity = filter.propertyCity,
                    propertyZip = filter.propertyZip,
                    propertySubDivision = filter.propertySubDivision,
                    electionDemandFrom = filter.electionDemandFrom,
                    electionDemandTo = filter.electionDemandTo,
                    // attorney filter
                    lawFirm = filter.lawFirm,                    
                    unpaidPrincipleBalanceFrom = filter.unpaidPrincipleBalanceFrom,
                    unpaidPrincipleBalanceTo = filter.unpaidPrincipleBalanceTo,
                    attorneyFileNumber = filter.attorneyFileNumber,
                    ShowCurrentAuctionDateColumn = User.CanAccess("WebViewCurrentAuctionDate"),
                    ShowDateOfElectionAndDemandColumn = User.CanAccess("WebViewDateOfElectionAndDemand"),
                    ShowOriginalNoteAmountColumn = User.CanAccess("WebViewOriginalNoteAmount"),
                    ShowPropertyAddressColumn = User.CanAccess("WebViewPropertyAddress")
                }));
                result.SearchType = filter.Type.ToString();

                if (result.Cases.Count > 0)
                {
                    result.TotalRows = result.Cases.Count;
                    // Rounds up: 45 rows at page size 20 gives 3 pages. A PageSize of 0 throws
                    // DivideByZeroException, which the catch logs and rethrows.
                    result.Pages = (int)Math.Ceiling((decimal)result.TotalRows / (decimal)result.PageSize);
                }
                else
                {
                    // An empty result still reports one page here; the older search helpers report
                    // 0.
                    result.Pages = 1;
                }

                result.SearchArgumentOriginal = filter.original;

                bool canViewDob = this.User.CanAccess("WebViewDOB");
                var eFileDocuments = this.User.eFileDocuments;
                var eFileExistingCase = this.User.eFileExistingCase;
                var eFileExistingCaseNotInvolved = this.User.eFileExistingCaseNotInvolved;
                var eFileNewCase = this.User.eFileNewCase;

                // Process the data
                foreach (var item in result.Cases)
                {
                    // The per-court permission name is "WebViewDOB" followed by the row's
                    // CourtType text; either that permission or the general one shows the full
                    // date.
                    ProcessSearchResult(item, this.User.CanAccess("WebViewDOB" + item.CourtType) | canViewDob, eFileDocuments, eFileExistingCase, eFileExistingCaseNotInvolved);
                }
                sw.Stop();
                result.SearchTimeMs = sw.ElapsedMilliseconds;
                return result;
            }
            catch (Exception err)
            {
                log.ActionResult = "ERROR";
                log.ErrorInfo = err.ToString();

                // A bare throw keeps the original stack trace; the finally still updates the log
                // entry with the error details.
                throw;
            }
            finally
            {
                this.UpdateLogEntry(log);
            }
        }

        /// <summary>
        /// Performs a search for the user's open cases. If party IDs are passed in, the User object
        /// is ignored and just those cases are loaded. If no party ids are passed in, then the User object
        /// is used.
        /// </summary>
        /// <param name="page"></param>
        /// <param name="pageSize"></param>
        /// <param name="getAllRows"></param>
        /// <param name="partyIds"></param>
        /// <returns></returns>
        public SearchResult GetMyOpenCases(int page, int pageSize, bool getAllRows, string partyIds)
        {
            // Runs an OpenCases search through GetCasesForSearchNew with all the user's court
            // types, case types and divisions, and all party type codes 1 to 5. Because every id
            // comes from the user, the narrowing step keeps them all. When partyIds is null or
            // empty, the user's own PartyId becomes the search value.
            CaseSearchFilter myFilters = new CaseSearchFilter
            {
                Type = SearchType.OpenCases,
                search = string.IsNullOrEmpty(partyIds) ? User.PartyId.ToString() : partyIds,
                courtTypes = string.Join(",", User.CourtTypes.Select(x => x.CourtTypeId.ToString()).ToArray()),
                caseTypes = string.Join(",", User.CaseTypes.Select(x => x.CaseTypeId.ToString()).ToArray()),
                partyTypes = "1,2,3,4,5",
                divisions = string.Join(",", User.Divisions.Select(x => x.DivisionId.ToString()).ToArray()),
                page = page,
                pageSize = pageSize
            };
            return this.GetCasesForSearchNew(myFilters);
        }

        /// <summary>
        /// Joins two copies of the same SELECT with UNION, which removes rows that appear in both.
        /// Both copies share paramList, which is why the filter builders check for an entry before
        /// adding it.
        /// </summary>
        private string BaseQuery(SearchResult result, SearchType searchType, List<string> paramList)
        {
            StringBuilder sql = new StringBuilder();
            // Stops SQL Server from sending row-count messages for the statements in the batch.
            sql.AppendLine("SET NOCOUNT ON;");
            sql.AppendLine(BaseSelectWhere(result, searchType, paramList, true).ToString());
            if (User.WebCasePartyAccess)
            {
                // Appended right after the first SELECT's WHERE text, so it narrows only the first
                // SELECT to the user's own party rows.
                sql.Append(" AND (cp.PartyID = @WebCasePartyID) ");
                paramList.Add(string.Format("@{0}|{1}", "WebCasePartyID", User.PartyId));
            }
            sql.AppendLine(" UNION ");
            sql.AppendLine(BaseSelectWhere(result, searchType, paramList, true).ToString());

            // This clause is appended after each SELECT, so it joins the WHERE of both.
            if (User.WebCasePartyAccess)
            {
                // Narrows the second SELECT the same way, with the party id written as a number
                // instead of the @WebCasePartyID parameter.
                sql.Append(" AND (cp.PartyID = " + User.PartyId.ToString() + ") ");
            }

            return sql.ToString();
        }

        /// <summary>
        /// Performs a search for a case by Case Number.
        /// </summary>
        /// <param name="result"></param>
        /// <param name="searchType"></param>
        private void CaseNumberSearch(SearchResult result, SearchType searchType = SearchType.CaseNumberSearch)
        {
            // Each case-number variant sets its description and calls the matching repository
            // method with the user's security flags and result.Filter. Types not listed leave
            // result.Cases untouched before the count below.
            switch (searchType)
            {
                case SearchType.CaseNumberSearch:
                    result.SearchTypeDescription = "Case #";
                    result.Cases = BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.CaseNumberSearch(User.PartyId, result.SearchArgument, User.ViewCaseMarkedHideFromWeb, User.WebSearchJuvenile, User.IsJudge, User.WebCasePartyAccess, result.Filter));
                break;
                case SearchType.SAOCaseNumberSearch:
                    result.SearchTypeDescription = "SAO Case #";
                    result.Cases = BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.CaseNumberSearchSAO(User.PartyId, result.SearchArgument, User.ViewCaseMarkedHideFromWeb, User.WebSearchJuvenile, User.IsJudge, User.WebCasePartyAccess, result.Filter));
                break;
                case SearchType.ArrestingAgencyCaseNumberSearch:
                    result.SearchTypeDescription = "Arresting Case #";
                    result.Cases = BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.CaseNumberSearchAgency(User.PartyId, result.SearchArgument, User.ViewCaseMarkedHideFromWeb, User.WebSearchJuvenile, User.IsJudge, User.WebCasePartyAccess, result.Filter));
                break;
                case SearchType.WarrantCaseNumberSearch:
                    result.SearchTypeDescription = "Warrant Case #";
                    result.Cases = BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.CaseNumberSearchWarrant(User.PartyId, result.SearchArgument, User.ViewCaseMarkedHideFromWeb, User.WebSearchJuvenile, User.IsJudge, User.WebCasePartyAccess, result.Filter));
                break;
            }

            if (result.Cases.Count() > 0)
            {
                result.TotalRows = result.Cases.Count;
                // Integer division plus one: 45 rows at page size 20 gives 2 + 1 = 3. PageSize 0
                // throws DivideByZeroException.
                result.Pages = (result.TotalRows / result.PageSize) + 1;
            }
            else
            {
                result.Pages = 0;
            }
        }
        /// <summary>
        /// The search argument must hold a numeric party id; Convert.ToInt32 throws on anything
        /// else. The user's own PartyId is passed separately, together with the sealed, expunged
        /// and confidential access permissions.
        /// </summary>
        public void CasesForPartySearch(SearchResult result)
        {
            result.Cases = BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.CasesForPartySearch(User.PartyId, Convert.ToInt32(result.SearchArgument), User.ViewCaseMarkedHideFromWeb, User.WebSearchJuvenile, User.IsJudge, User.WebCasePartyAccess, result.Filter, User.CanAccess("WebSealedCaseAccess"), User.CanAccess("WebExpungedCaseAccess"), User.CanAccess("WebConfidentialCaseAccess")));

            if (result.Cases.Count() > 0)
            {
                result.TotalRows = result.Cases.Count;
                // Same page rule as the other older helpers: TotalRows / PageSize + 1, or 0 pages
                // when nothing is found.
                result.Pages = (result.TotalRows / result.PageSize) + 1;
            }
            else
            {
                result.Pages = 0;
            }
        }
        private void NameSearch(SearchResult result)
        {
            // Uses getAllRows = false.
            NameSearch(result, false);
        }

        private void NameSearch(SearchResult result, bool getAllRows)
        {
            // Defaults make an argument without a comma a last name only: "SMITH" searches last
            // "SMITH" with empty first and middle names.
            string lastName = result.SearchArgument;
            string firstName = string.Empty;
            string middleName = string.Empty;

            ParseNameArguments(result.SearchArgument, ref @lastName, ref @firstName, ref @middleName);
            result.Cases = BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.NameSearch(User.PartyId, @lastName, @firstName, @middleName, User.ViewCaseMarkedHideFromWeb, User.WebSearchJuvenile, User.IsJudge, User.WebCasePartyAccess, result.Filter));
            if (result.Cases.Count() > 0)
            {
                result.TotalRows = result.Cases.Count;
                result.Pages = (result.TotalRows / result.PageSize) + 1;
            }
            else
            {
                result.Pages = 0;
            }

        }

        private void ParseNameArguments(string arg, ref string @lastName, ref string @firstName, ref string @middleName)
        {
            if (arg.Contains(","))
            {
                lastName = arg.Substring(0, arg.IndexOf(Convert.ToChar(","))).Trim();
                firstName = arg.Substring(arg.IndexOf(Convert.ToChar(",")) + 1, arg.Length - arg.IndexOf(Convert.ToChar(",")) - 1).Trim();
                if (firstName.Contains(" "))
                {
                    middleName = firstName.Substring(firstName.IndexOf(Convert.ToChar(" ")), firstName.Length - firstName.IndexOf(Convert.ToChar(" "))).Trim();
                    firstName = firstName.Substring(0, firstName.IndexOf(Convert.ToChar(" "))).Trim();
                }
            }
        }

        private CaseSearchResults PartyOpenCasesSearch(int start, int end, string partyIds)
            {
            // Passes the row range start to end and the party id list to the repository, together
            // with the user's PartyId.
            return BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.PartyOpenCasesSearch(User.PartyId, partyIds, start, end));
            }

        private void PerformSearch(SearchResult result, SearchType searchType)
        {
            // Uses getAllRows = false.
            PerformSearch(result, searchType, false);
        }

        /// <summary>
        /// Assembles and runs a full SQL batch for the older search types, collecting parameter
        /// entries in a fresh list that BaseQuery and its helpers fill.
        /// </summary>
        private void PerformSearch(SearchResult result, SearchType searchType, bool getAllRows)
        {
            StringBuilder sql = new StringBuilder();

            List<string> paramList = new List<string>();

            if (searchType == SearchType.OBTSNumberSearch)
            {
                // Declares and fills @TEMP_OBTS in the same batch before the base query, so the
                // OBTS clause from AddSearchFilter can read it.
                sql.AppendLine(@"
                        DECLARE @TEMP_OBTS TABLE
                        (
                            CaseID INT
                        )
                    INSERT @TEMP_OBTS SELECT distinct CaseID from tblCaseCharge WITH(NOLOCK) where OBTSNumber LIKE @OBTSNumber + '%'
                ");
            }

            sql.AppendLine(BaseQuery(result, searchType, paramList));

            //Paging
            int start = (result.Page * result.PageSize) - result.PageSize;
            int end = start + result.PageSize;

            if (getAllRows)
            {
                // getAllRows widens the range to rows 0 through 10000.
                start = 0;
                end = 10000;
            }

            // Sends the finished text and the "@name|value" entries to the repository's Search.
            result.Cases = PerformSearch(sql.ToString(), paramList);

            if (result.Cases.Count() > 0)
            {
                result.TotalRows = result.Cases.Count;
                result.Pages = (result.TotalRows / result.PageSize) + 1;
            }
            else
            {
                result.Pages = 0;
            }
        }

        /// <summary>
        /// Execute the query against the database.
        /// </summary>
        private CaseSearchResults PerformSearch(string sql, List<string> paramList)
        {

            try
            {
                // Only SqlException is caught. Other exceptions from the repository reach the
                // caller unchanged.
                return BaseBussinessHelper.Execute<ISearch, CaseSearchResults>(_searchRep, x => x.Search(User.PartyId, sql.ToString(), paramList));
            }
            catch (System.Data.SqlClient.SqlException ex)
            {
                // The new exception's message is the database message, a line break, and the full
                // SQL text. The SqlException is not attached as its inner exception.
                throw new Exception(string.Concat( ex.Message, "\r\n", sql));
            }
        }
        /// <summary>
        /// Sets the date of birth shown for a row and whether the user may e-file on that case.
        /// </summary>
        private void ProcessSearchResult(CaseSearchResult item, bool showFullDateOfBirth, bool eFile, bool eFileExisting, bool eFileExistingCaseNotInvolved)
        {
            if (showFullDateOfBirth)
            {
                // DateTime.MinValue marks an unknown DOB and shows as blank.
                item.DisplayDOB = item.DOB > DateTime.MinValue ? item.DOB.ToShortDateString() : "";
            }
            else
            {
                // Without full DOB rights only the year shows: 1980-05-02 displays "1980". An
                // unset DOB has year 1 and shows blank.
                item.DisplayDOB = item.DOB.Year > 1 ? item.DOB.Year.ToString() : "";
            }
            // Both e-file flags must be true. Then a user involved in the case may e-file, and an
            // uninvolved user may only if eFileExistingCaseNotInvolved is set.
            if (eFile & eFileExisting)
            {
                if (item.InvolvedInCase)
                {
                    item.CanEfile = true;
                }
                else if (eFileExistingCaseNotInvolved)
                {
                    item.CanEfile = true;
                }
                else
                {
                    item.CanEfile = false;
                }
            }
            else
            {
                item.CanEfile = false;
            }

            if (item.CanEfile)
            {
                // A granted e-file right is withdrawn when the case type or court type access
                // value is -2, or when the user may not e-file on existing cases of this court
                // type.
                item.CanEfile = item.CaseTypeAccess != -2 && item.CourtTypeAccess != -2 && this.User.CanEFileOnExistingCaseForCourtType(item.CourtType);
            }
        }
    }
}

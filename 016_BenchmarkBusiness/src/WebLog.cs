/*
 * Runs paged, filtered searches over the web request log table and records each search as an entry
 * in the application's own log. GetLogEntriesForSearch copies the arguments into a result object's
 * filter and creates a log entry through WriteEntry before querying. It then builds a
 * parameterised SQL statement and runs it through PerformSearch. Afterwards it fills in that same
 * entry object through UpdateEntry with either a success summary or the error text. Paging works
 * on row numbers computed inside the query, and the total row count comes back on every returned
 * row.
 */
using Benchmark.Core;
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Text;

namespace Benchmark.Business
{
    /// <summary>
    /// Business object for searching web log rows, built through the base constructor. It reaches
    /// storage and logging only through the Log set and BaseBussinessHelper.
    /// </summary>
    public sealed class WebLog : BaseBusiness
    {
        /// <summary>
        /// Instantiate a new object from the WebLog class.  This
        /// constructor overload exists to allow business type
        /// objects to be instantiated from another business
        /// layer object.
        /// </summary>
        /// <param name="info">ADO .NET connection information</param>
        /// <param name="user">User object representing the caller</param>
        /// <param name="log">Objects of type ILog. If this parameter is
        /// not null it represents log object of the caller that will
        /// get pushed down into the business layer object.</param>
        /// <param name="settings">Settings object.  If the value of
        /// this parameter is not null, it represents the settings object
        /// of the caller.  It will be pushed down to the business layer
        /// object.</param>
        /// <param name="cache">Cache object.  If the value of
        /// this parameter is not null, it represents a cache of
        /// objects.  It will be pushed down into the business
        /// layer object.</param>
        public WebLog(ConnectionInfo info, IUser user, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(info, user, log, settings, cache)
        { }

        /// <summary>
        /// Get a list of log entries for search.
        /// </summary>
        /// <param name="connection">ConnectionInfo</param>
        /// <param name="user">IUser</param>
        /// <param name="createdFromDate">Date</param>
        /// <param name="createdToDate">Date</param>
        /// <param name="partyID">integer</param>
        /// <param name="webLogID">integer</param>
        /// <param name="actionName">string</param>
        /// <param name="actionParameters">string</param>
        /// <param name="actionResult">string</param>
        /// <param name="results">string</param>
        /// <param name="errorInfo">string</param>
        /// <param name="userAgent">string</param>
        /// <param name="userHostAddress">string</param>
        /// <param name="userHostName">string</param>
        /// <param name="rawURL">string</param>
        /// <param name="url">string</param>
        /// <param name="urlReferrer">string</param>
        /// <param name="applicationPath">string</param>
        /// <param name="sessionID">string</param>
        /// <param name="displayName">string</param>
        /// <param name="userLogin">string</param>
        /// <param name="page">integer</param>
        /// <param name="pageSize">integer</param>
        /// <param name="maxResults">integer</param>
        /// <returns>WebLogSearchResultFilter</returns>
        public WebLogSearchResultFilter GetLogEntriesForSearch(ConnectionInfo connection, IUser user, int page, int pageSize, int maxResults, DateTime? createdFromDate = null, DateTime? createdToDate = null, int? partyID = null, int? webLogID = null, string actionName = null,
                                                               string actionParameters = null, string actionResult = null, string results = null, string errorInfo = null, string userAgent = null, string userHostAddress = null, string userHostName = null, string rawURL = null,
                                                               string url = null, string urlReferrer = null, string applicationPath = null, string sessionID = null, string displayName = null, string userLogin = null)
        {
            // The result object carries the paging inputs, the filter, the rows found and the
            // timing, and is returned even when the search fails.
            WebLogSearchResultFilter data = new WebLogSearchResultFilter();
            data.Page = page;
            data.PageSize = pageSize;
            data.Filter.CreatedFromDate = createdFromDate ?? Convert.ToDateTime("1/1/1753 0:00:00 AM"); // earliest possible date for sql server
            // When no upper bound is given it becomes the end of today, built as today's short
            // date string plus "11:59:59 PM" and parsed back with the current culture's rules.
            data.Filter.CreatedToDate = createdToDate ?? Convert.ToDateTime(DateTime.Now.ToShortDateString() + " 11:59:59 PM");
            data.Filter.ActionName = actionName;
            data.Filter.ActionParameters = actionParameters;
            data.Filter.ActionResult = actionResult;
            data.Filter.Results = results;
            data.Filter.ErrorInfo = errorInfo;
            data.Filter.UserAgent = userAgent;
            data.Filter.UserHostAddress = userHostAddress;
            data.Filter.UserHostName = userHostName;
            data.Filter.UserLogin = userLogin;
            data.Filter.RawURL = rawURL;
            data.Filter.Url = url;
            data.Filter.UrlReferrer = urlReferrer;
            data.Filter.ApplicationPath = applicationPath;
            // A missing party or log id becomes 0 in the filter, so 0 cannot tell "not given"
            // apart from "given as zero"; the log entry records HasValue separately for that
            // reason.
            data.Filter.PartyId = partyID ?? 0;
            data.Filter.SessionId = sessionID;
            data.Filter.DisplayName = displayName;
            data.Filter.WebLogId = webLogID ?? 0;

            System.Diagnostics.Stopwatch sw = new System.Diagnostics.Stopwatch();
            sw.Start();

            // One entry object spans the whole search: it is created here and completed later by
            // UpdateEntry with the outcome.
            LogEntry entry = new LogEntry { Action = "WEB LOG SEARCH" };
            entry.AddParam("UseWebLogID", webLogID.HasValue.ToString());
            entry.AddParam("WebLogID", data.Filter.WebLogId);
            entry.AddParam("CreatedRange", data.Filter.CreatedRange);
            // Null filter texts are logged as empty strings, so a logged blank may mean either
            // null or empty.
            entry.AddParam("ActionName", data.Filter.ActionName == null ? string.Empty : data.Filter.ActionName);
            entry.AddParam("ActionParameters", data.Filter.ActionParameters == null ? string.Empty : data.Filter.ActionParameters);
            entry.AddParam("ActionResult", data.Filter.ActionResult == null ? string.Empty : data.Filter.ActionResult);
            entry.AddParam("Results", data.Filter.Results == null ? string.Empty : data.Filter.Results);
            entry.AddParam("ErrorInfo", data.Filter.ErrorInfo == null ? string.Empty : data.Filter.ErrorInfo);
            entry.AddParam("UsePartyID", partyID.HasValue.ToString());
            entry.AddParam("PartyID", data.Filter.PartyId);
            entry.AddParam("DisplayName", data.Filter.DisplayName == null ? string.Empty : data.Filter.DisplayName);
            entry.AddParam("SessionID", data.Filter.SessionId == null ? string.Empty : data.Filter.SessionId);
            entry.AddParam("UserAgent", data.Filter.UserAgent == null ? string.Empty : data.Filter.UserAgent);
            entry.AddParam("UserHostAddress", data.Filter.UserHostAddress == null ? string.Empty : data.Filter.UserHostAddress);
            entry.AddParam("UserHostName", data.Filter.UserHostName == null ? string.Empty : data.Filter.UserHostName);
            entry.AddParam("RawURL", data.Filter.RawURL == null ? string.Empty : data.Filter.RawURL);
            entry.AddParam("Url", data.Filter.Url == null ? string.Empty : data.Filter.Url);
            entry.AddParam("UrlReferrer", data.Filter.UrlReferrer == null ? string.Empty : data.Filter.UrlReferrer);
            entry.AddParam("ApplicationPath", data.Filter.ApplicationPath == null ? string.Empty : data.Filter.ApplicationPath);
            entry.AddParam("UserLogin", data.Filter.UserLogin == null ? string.Empty : data.Filter.UserLogin);
            // The entry is written before the query runs, so a search that throws is still on
            // record.
            WriteEntry(connection, user, entry);

            try
            {
                StringBuilder sql = new StringBuilder();
                List<string> paramList = new List<string>();

                sql.AppendLine("SELECT * FROM ");
                // The inner query numbers rows from the highest WebLogId down and attaches the
                // total count to every row. maxResults is formatted into the SQL text rather than
                // passed as a parameter.
                sql.AppendLine(string.Format("(SELECT TOP {0}  COUNT(*) OVER () AS TotalRowCount, ROW_NUMBER() OVER(ORDER BY wl.WebLogId DESC ) AS RowNumber, ", maxResults.ToString()));
                sql.AppendLine("wl.WebLogId, wl.Action, wl.ActionParameters, wl.ActionResult, wl.Results, wl.ErrorInfo, wl.PartyId, wl.DisplayName, ");
                sql.AppendLine("wl.SessionId, wl.UserAgent, wl.UserHostAddress, wl.UserHostName, wl.RawURL, wl.Url, wl.UrlReferrer, wl.ApplicationPath, ");
                sql.AppendLine("wl.CreateByUserID, wl.CreateDate, wl.ModifyByUserID, wl.ModifyDate ");
                sql.AppendLine("FROM ");
                sql.AppendLine("tblWebLog AS wl WITH (NOLOCK) ");


                // A positive log id selects that single row and ignores every other filter. A zero
                // or negative id falls through to the general filters below.
                if ((webLogID.HasValue) && (webLogID.Value > 0))
                {
                    sql.AppendLine("WHERE ");
                    sql.AppendLine("wl.WebLogId = @WebLogId");
                    paramList.Add("@WebLogId|" + data.Filter.WebLogId);
                }
                else
                {
                    // Filtering by login joins the party table. Because the WHERE clause tests
                    // p.UserLogin, log rows with no matching party drop out.
                    if (!string.IsNullOrEmpty(data.Filter.UserLogin))
                    {
                        sql.AppendLine("LEFT OUTER JOIN tblParty p ON wl.PartyId = p.PartyId ");
                        sql.AppendLine("WHERE p.UserLogin LIKE '%' + @UserLogin + '%' ");
                        paramList.Add("@UserLogin|" + data.Filter.UserLogin);
                        // This branch ends with "AND" and the other ends with "WHERE", so the date
                        // condition below can follow either one.
                        sql.AppendLine("AND ");
                    }
                    else
                    {
                        sql.AppendLine("WHERE ");
                    }

                    // Each optional filter uses the form "@X IS NULL OR …" and its parameter is
                    // always added, so every placeholder in the text has an entry in paramList.
                    // Each entry is a "name|value" string.
                    sql.AppendLine("(@CreatedFromDate IS NULL OR wl.CreateDate >= CONVERT(DATETIME, @CreatedFromDate)) ");
                    // The dates are sent as text in the current culture's short date and short
                    // time forms, and CONVERT turns them back into DATETIME on the server.
                    paramList.Add("@CreatedFromDate|" + data.Filter.CreatedFromDate.ToShortDateString() + " " + data.Filter.CreatedFromDate.ToShortTimeString());
                    sql.AppendLine("AND (@CreatedToDate IS NULL OR wl.CreateDate <= CONVERT(DATETIME, @CreatedToDate)) ");
                    paramList.Add("@CreatedToDate|" + data.Filter.CreatedToDate.ToShortDateString() + " " + data.Filter.CreatedToDate.ToShortTimeString());
                    // Text filters are substring matches through LIKE, so % or _ typed by the
                    // caller act as wildcards. A null filter concatenates to just "@ActionName|",
                    // and how that value reaches SQL depends on Search.
                    sql.AppendLine("AND (@ActionName IS NULL OR wl.Action LIKE '%' + @ActionName + '%') ");
                    paramList.Add("@ActionName|" + data.Filter.ActionName);
                    sql.AppendLine("AND (@ActionParameters IS NULL OR wl.ActionParameters LIKE '%' + @ActionParameters + '%') ");
                    paramList.Add("@ActionParameters|" + data.Filter.ActionParameters);
                    sql.AppendLine("AND (@ActionResult IS NULL OR wl.ActionResult LIKE '%' + @ActionResult + '%') ");
                    paramList.Add("@ActionResult|" + data.Filter.ActionResult);
                    sql.AppendLine("AND (@Results IS NULL OR wl.Results LIKE '%' + @Results + '%') ");
                    paramList.Add("@Results|" + data.Filter.Results);
                    sql.AppendLine("AND (@ErrorInfo IS NULL OR wl.ErrorInfo LIKE '%' + @ErrorInfo + '%') ");
                    paramList.Add("@ErrorInfo|" + data.Filter.ErrorInfo);
                    sql.AppendLine("AND (@UserAgent IS NULL OR wl.UserAgent LIKE '%' + @UserAgent + '%') ");
                    paramList.Add("@UserAgent|" + data.Filter.UserAgent);
                    sql.AppendLine("AND (@UserHostAddress IS NULL OR wl.UserHostAddress LIKE '%' + @UserHostAddress + '%') ");
                    paramList.Add("@UserHostAddress|" + data.Filter.UserHostAddress);
                    sql.AppendLine("AND (@UserHostName IS NULL OR wl.UserHostName LIKE '%' + @UserHostName + '%') ");
                    paramList.Add("@UserHostName|" + data.Filter.UserHostName);
                    sql.AppendLine("AND (@RawURL IS NULL OR wl.RawURL LIKE '%' + @RawURL + '%') ");
                    paramList.Add("@RawURL|" + data.Filter.RawURL);
                    sql.AppendLine("AND (@Url IS NULL OR wl.Url LIKE '%' + @Url + '%') ");
                    paramList.Add("@Url|" + data.Filter.Url);
                    sql.AppendLine("AND (@UrlReferrer IS NULL OR wl.UrlReferrer LIKE '%' + @UrlReferrer + '%') ");
                    paramList.Add("@UrlReferrer|" + data.Filter.UrlReferrer);
                    sql.AppendLine("AND (@ApplicationPath IS NULL OR wl.ApplicationPath LIKE '%' + @ApplicationPath + '%') ");
                    paramList.Add("@ApplicationPath|" + data.Filter.ApplicationPath);
                    sql.AppendLine("AND (@DisplayName IS NULL OR wl.DisplayName LIKE '%' + @DisplayName + '%') ");
                    paramList.Add("@DisplayName|" + data.Filter.DisplayName);
                    sql.AppendLine("AND (@SessionId IS NULL OR wl.SessionId LIKE '%' + @SessionId + '%') ");
                    paramList.Add("@SessionId|" + data.Filter.SessionId);
                    // The party condition is added only for a party id above zero; a null, zero or
                    // negative id leaves rows unfiltered by party.
                    if (partyID.HasValue)
                    {
                        if (partyID > 0)
                        {
                            sql.AppendLine("AND (@PartyId IS NULL OR wl.PartyId = @PartyId) ");
                            paramList.Add("@PartyId|" + data.Filter.PartyId);
                        }
                    }
                }

                // For page 3 with a page size of 20, fromRow is 40 and toRow is 60, so rows 41 to
                // 60 are kept. Page 1 gives 0 to 20, and page 0 gives a negative range that
                // matches nothing.
                int fromRow = (data.Page * data.PageSize) - data.PageSize;
                int toRow = fromRow + data.PageSize;

                // The outer query closes the derived table, trims it to the requested page and
                // sorts it again by WebLogId from high to low.
                sql.AppendLine(string.Format(") AS DT WHERE RowNumber > {0} AND RowNumber <= {1} ORDER BY WebLogId DESC", fromRow, toRow));

                data.LogEntries = PerformSearch(connection, sql.ToString(), paramList);

                // The total is read from the first row, which holds the same COUNT(*) OVER ()
                // value as every other row. With no rows returned, Pages is 0.
                if (data.LogEntries.Count() > 0)
                {
                    data.TotalRows = data.LogEntries[0].TotalRowCount;
                    // This is rounding-up division: 45 rows at 20 per page gives (45 + 19) / 20 =
                    // 3 pages. A page size of 0 gives an empty row range, so this line is not
                    // reached with a zero divisor.
                    data.Pages = (data.TotalRows + data.PageSize - 1) / data.PageSize;
                }
                else
                {
                    data.Pages = 0;
                }

                entry.ActionResult = "SUCCESS";
                // The time in this message is read before UpdateEntry runs, so it covers the query
                // but not the final log update.
                entry.Result = string.Format("Log Entries Found: {0}, Search Time (ms): {1}", data.LogEntries.Count.ToString(), sw.ElapsedMilliseconds.ToString());
                UpdateEntry(connection, entry);
            }
            catch (Exception ex)
            {
                // Any failure, including the wrapped SqlException from PerformSearch that carries
                // the SQL text, is stored in ErrorInfo. The caller then gets an empty result set
                // instead of an exception.
                entry.ActionResult = "ERROR";
                entry.ErrorInfo = ex.ToString();
                UpdateEntry(connection, entry);
                data.LogEntries = new WebLogSearchResults();
            }
            finally
            {
                sw.Stop();
                // SearchTimeMs is taken after the log update in both paths, so it can be larger
                // than the time written into the entry.
                data.SearchTimeMs = sw.ElapsedMilliseconds;
            }

            return data;



        }

        /// <summary>
        /// Update an entry in the log.
        /// </summary>
        /// <param name="connection">ConnectionInfo</param>
        /// <param name="entry">LogEntry</param>
        /// <returns>void</returns>
        public void UpdateEntry(ConnectionInfo connection, LogEntry entry)
        {
            // Passes the Log set and an action to BaseBussinessHelper.Execute, and the action
            // calls UpdateEntry with the same entry object that WriteEntry created.
            BaseBussinessHelper.Execute(Log, x => x.UpdateEntry(entry));
        }


        /// <summary>
        /// Write an entry to the log.
        /// </summary>
        /// <param name="connection">ConnectionInfo</param>
        /// <param name="user">IUser</param>
        /// <param name="entry">LogEntry</param>
        /// <returns>void</returns>
        public void WriteEntry(ConnectionInfo connection, IUser user, LogEntry entry)
        {
            // Same pattern as UpdateEntry, but the action calls CreateEntry. It must run before
            // UpdateEntry for a given entry.
            BaseBussinessHelper.Execute(Log, x => x.CreateEntry(entry));
        }

        /// <summary>
        /// Splits text of the form "Last, First Middle" into its parts. For "Alpha, Beta Gamma" it
        /// sets lastName to "Alpha", firstName to "Beta" and middleName to "Gamma". Without a comma
        /// all three refs keep their incoming values, and a null arg throws on Contains.
        /// </summary>
        private void ParseNameArguments(string arg, ref string lastName, ref string firstName, ref string middleName)
        {
            if (arg.Contains(","))
            {
                lastName = arg.Substring(0, arg.IndexOf(Convert.ToChar(","))).Trim();
                // Takes everything after the first comma and trims it, so "Alpha,  Beta" yields
                // "Beta".
                firstName = arg.Substring(arg.IndexOf(Convert.ToChar(",")) + 1, arg.Length - arg.IndexOf(Convert.ToChar(",")) - 1).Trim();
                if (firstName.Contains(" "))
                {
                    // The middle name is everything after the first space, so "A, B C D" gives "C
                    // D". The middle name has to be taken before firstName is shortened on the
                    // next line, because it is cut from the longer value.
                    middleName = firstName.Substring(firstName.IndexOf(Convert.ToChar(" ")), firstName.Length - firstName.IndexOf(Convert.ToChar(" "))).Trim();
                    firstName = firstName.Substring(0, firstName.IndexOf(Convert.ToChar(" "))).Trim();
                }
            }
        }

        /// <summary>
        /// Runs the built SQL and parameter list through the Log set's Search. It returns whatever
        /// that call yields.
        /// </summary>
        private WebLogSearchResults PerformSearch(ConnectionInfo connection, string sql, List<string> paramList)
        {
            try
            {
                return BaseBussinessHelper.Execute(Log, x => x.Search(sql, paramList));
            }
            catch (SqlException sqlEx)
            {
                // Rewraps a SqlException as a plain Exception whose message is the database
                // message, a CRLF and the full SQL text. Other exception types pass through
                // unchanged.
                throw new Exception(sqlEx.Message + "\r\n" + sql);
            }
        }
    }
}

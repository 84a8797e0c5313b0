/*
 * Searches a web log table with optional filters and paging, and records each search as a log
 * entry of its own. GetLogEntriesForSearch fills a filter object, with defaults for missing dates
 * and ids. It writes an entry through the ILog service, builds a T-SQL query whose parameters
 * travel as "name|value" strings, runs it through PerformSearch, and then updates that same entry
 * with the outcome. WriteEntry must run before UpdateEntry, since both act on the one entry
 * object. Exceptions raised after the entry is written are caught and recorded, and the caller
 * then gets the filter with an empty result set.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using Benchmark.Core;
using Benchmark.Business;
using System.Linq.Expressions;
using System.Data.SqlClient;

namespace Benchmark.Business
{
    /// <summary>
    /// Business object over the log store; every database call goes through the Log member via
    /// BaseBussinessHelper.Execute.
    /// </summary>
    public sealed class EFileLog : BaseBusiness
    {
        /// <summary>
        /// Hands every dependency to BaseBusiness unchanged; the class keeps no state of its own.
        /// </summary>
        public EFileLog(Core.ConnectionInfo connection, Core.IUser user, IEnumerable<ILog> log, ISetting settings, ICache cache)
            : base(connection, user, log, settings, cache)
        {
        }

        /// <summary>
        /// Returns one page of matching log rows. Page is 1-based and maxResults caps how many rows
        /// the query numbers before paging. The returned filter also carries totals and the elapsed
        /// time.
        /// </summary>
        public EFileLogSearchResultFilter GetLogEntriesForSearch(
            Core.IUser user,
            int page,
            int pageSize,
            int maxResults,
            DateTime? createdFromDate = null,
            DateTime? createdToDate = null,
            int? partyID = null,
            int? eFileLogId = null,
            string actionName = null,
            string actionParameters = null,
            string actionResult = null,
            string results = null,
            string errorInfo = null,
            string userAgent = null,
            string userHostAddress = null,
            string userHostName = null,
            string rawURL = null,
            string url = null,
            string urlReferrer = null,
            string applicationPath = null,
            string sessionID = null,
            string displayName = null,
            string userLogin = null
            )
        {
            var filter = new EFileLogSearchResultFilter();
            filter.Page = page;
            filter.PageSize = pageSize;

            // 1/1/1753 is the earliest value a SQL Server DATETIME accepts, so a missing from-date
            // puts no lower limit on the search.
            filter.Filter.CreatedFromDate = createdFromDate.HasValue ? createdFromDate.Value : Convert.ToDateTime("1/1/1753 0:00:00 AM");
            // A missing to-date becomes the end of today, built as text from the current culture's
            // short date and parsed back.
            filter.Filter.CreatedToDate = createdToDate.HasValue ? createdToDate.Value : Convert.ToDateTime(DateTime.Now.ToShortDateString() + " 11:59:59 PM");
            filter.Filter.ActionName = actionName;
            filter.Filter.ActionParameters = actionParameters;
            filter.Filter.ActionResult = actionResult;
            filter.Filter.Results = results;
            filter.Filter.ErrorInfo = errorInfo;
            filter.Filter.UserAgent = userAgent;
            filter.Filter.UserHostAddress = userHostAddress;
            filter.Filter.UserHostName = userHostName;
            filter.Filter.UserLogin = userLogin;
            filter.Filter.RawURL = rawURL;
            filter.Filter.Url = url;
            filter.Filter.UrlReferrer = urlReferrer;
            filter.Filter.ApplicationPath = applicationPath;
            // A missing party id is stored as 0; the UsePartyID parameter logged below tells
            // whether one was actually given.
            filter.Filter.PartyId = partyID.HasValue ? partyID.Value : 0;
            filter.Filter.SessionId = sessionID;
            filter.Filter.DisplayName = displayName;
            // Same rule as PartyId: a missing id becomes 0, and UseEFileLogID records whether it
            // was supplied.
            filter.Filter.EFileLogId = eFileLogId.HasValue ? eFileLogId.Value : 0;

            // Timing starts before the audit entry is written, so both reported times include that
            // write.
            var stopWatch = new System.Diagnostics.Stopwatch();
            stopWatch.Start();

            // Audit entry for this search; null text filters are logged as empty strings so every
            // parameter appears.
            var entry = new EFileLogEntry();
            entry.Action = "EFILE LOG SEARCH";
            entry.AddParam("UseEFileLogID", eFileLogId.HasValue.ToString());
            entry.AddParam("EFileLogID", filter.Filter.EFileLogId);
            entry.AddParam("CreatedRange", filter.Filter.CreatedRange);
            entry.AddParam("ActionName", filter.Filter.ActionName == null ? string.Empty : filter.Filter.ActionName);
            entry.AddParam("ActionParameters", filter.Filter.ActionParameters == null ? string.Empty : filter.Filter.ActionParameters);
            entry.AddParam("ActionResult", filter.Filter.ActionResult == null ? string.Empty : filter.Filter.ActionResult);
            entry.AddParam("Results", filter.Filter.Results == null ? string.Empty : filter.Filter.Results);
            entry.AddParam("ErrorInfo", filter.Filter.ErrorInfo == null ? string.Empty : filter.Filter.ErrorInfo);
            entry.AddParam("UsePartyID", partyID.HasValue.ToString());
            entry.AddParam("PartyID", filter.Filter.PartyId);
            entry.AddParam("DisplayName", filter.Filter.DisplayName == null ? string.Empty : filter.Filter.DisplayName);
            entry.AddParam("SessionID", filter.Filter.SessionId == null ? string.Empty : filter.Filter.SessionId);
            entry.AddParam("UserAgent", filter.Filter.UserAgent == null ? string.Empty : filter.Filter.UserAgent);
            entry.AddParam("UserHostAddress", filter.Filter.UserHostAddress == null ? string.Empty : filter.Filter.UserHostAddress);
            entry.AddParam("UserHostName", filter.Filter.UserHostName == null ? string.Empty : filter.Filter.UserHostName);
            entry.AddParam("RawURL", filter.Filter.RawURL == null ? string.Empty : filter.Filter.RawURL);
            entry.AddParam("Url", filter.Filter.Url == null ? string.Empty : filter.Filter.Url);
            entry.AddParam("UrlReferrer", filter.Filter.UrlReferrer == null ? string.Empty : filter.Filter.UrlReferrer);
            entry.AddParam("ApplicationPath", filter.Filter.ApplicationPath == null ? string.Empty : filter.Filter.ApplicationPath);
            entry.AddParam("UserLogin", filter.Filter.UserLogin == null ? string.Empty : filter.Filter.UserLogin);
            // This call sits outside the try block, so if it fails the exception reaches the
            // caller and no search runs.
            WriteEntry(user, entry);

            try
            {
                StringBuilder sb = new StringBuilder();
                List<String> paramList = new List<String>();

                // An inner derived table numbers the matching rows by WebLogId, newest first, and
                // the outer query keeps one page of them. COUNT(*) OVER () puts the full match
                // count on every row.
                sb.AppendLine("SELECT * FROM ");
                sb.AppendLine(string.Format("(SELECT TOP {0}  COUNT(*) OVER () AS TotalRowCount, ROW_NUMBER() OVER(ORDER BY wl.WebLogId DESC ) AS RowNumber, ", maxResults.ToString()));
                sb.AppendLine("wl.WebLogId, wl.Action, wl.ActionParameters, wl.ActionResult, wl.Results, wl.ErrorInfo, wl.PartyId, wl.DisplayName, ");
                sb.AppendLine("wl.SessionId, wl.UserAgent, wl.UserHostAddress, wl.UserHostName, wl.RawURL, wl.Url, wl.UrlReferrer, wl.ApplicationPath, ");
                sb.AppendLine("wl.CreateByUserID, wl.CreateDate, wl.ModifyByUserID, wl.ModifyDate ");
                sb.AppendLine("FROM ");
                sb.AppendLine("tblWebLog AS wl WITH (NOLOCK) ");

                // A positive id searches for that single row and ignores every other filter, the
                // dates included; 0 or a negative id falls through to the filtered search.
                if (eFileLogId.HasValue && eFileLogId.Value > 0)
                {
                    sb.AppendLine("WHERE ");
                    sb.AppendLine("wl.WebLogId = @WebLogId");
                    paramList.Add(string.Format("@WebLogId|{0}", filter.Filter.EFileLogId));
                }
                else
                {
                    // Filtering by login joins tblParty. Rows whose PartyId matches no party have
                    // a null UserLogin, so the LIKE condition drops them.
                    if (!string.IsNullOrEmpty(filter.Filter.UserLogin))
                    {
                        sb.AppendLine("LEFT OUTER JOIN tblParty p ON wl.PartyId = p.PartyId ");
                        sb.AppendLine("WHERE p.UserLogin LIKE '%' + @UserLogin + '%' ");
                        paramList.Add(string.Format("@UserLogin|{0}", filter.Filter.UserLogin));
                        sb.AppendLine("AND ");
                    }
                    else
                    {
                        // Both branches end with a keyword that the date condition can follow,
                        // because every later condition starts with AND.
                        sb.AppendLine("WHERE ");
                    }

                    // Each optional filter is written as "@X IS NULL OR ...", so the condition
                    // does nothing when the parameter reaches the database as NULL.
                    sb.AppendLine("(@CreatedFromDate IS NULL OR wl.CreateDate >= CONVERT(DATETIME, @CreatedFromDate)) ");
                    // Dates go as text with the precision of the culture's short time pattern;
                    // under h:mm tt the default to-date 23:59:59 is sent as 11:59 PM.
                    paramList.Add(string.Format("@CreatedFromDate|{0}", filter.Filter.CreatedFromDate.ToShortDateString() + " " + filter.Filter.CreatedFromDate.ToShortTimeString()));

                    sb.AppendLine("AND (@CreatedToDate IS NULL OR wl.CreateDate <= CONVERT(DATETIME, @CreatedToDate)) ");
                    paramList.Add(string.Format("@CreatedToDate|{0}", filter.Filter.CreatedToDate.ToShortDateString() + " " + filter.Filter.CreatedToDate.ToShortTimeString()));

                    // Wrapping the value in '%' turns each text filter into a contains match; any
                    // % or _ inside the value also acts as a wildcard.
                    sb.AppendLine("AND (@ActionName IS NULL OR wl.Action LIKE '%' + @ActionName + '%') ");
                    paramList.Add(string.Format("@ActionName|{0}", filter.Filter.ActionName));

                    sb.AppendLine("AND (@ActionParameters IS NULL OR wl.ActionParameters LIKE '%' + @ActionParameters + '%') ");
                    paramList.Add(string.Format("@ActionParameters|{0}", filter.Filter.ActionParameters));

                    sb.AppendLine("AND (@ActionResult IS NULL OR wl.ActionResult LIKE '%' + @ActionResult + '%') ");
                    paramList.Add(string.Format("@ActionResult|{0}", filter.Filter.ActionResult));

                    sb.AppendLine("AND (@Results IS NULL OR wl.Results LIKE '%' + @Results + '%') ");
                    paramList.Add(string.Format("@Results|{0}", filter.Filter.Results));

                    sb.AppendLine("AND (@ErrorInfo IS NULL OR wl.ErrorInfo LIKE '%' + @ErrorInfo + '%') ");
                    paramList.Add(string.Format("@ErrorInfo|{0}", filter.Filter.ErrorInfo));

                    sb.AppendLine("AND (@UserAgent IS NULL OR wl.UserAgent LIKE '%' + @UserAgent + '%') ");
                    paramList.Add(string.Format("@UserAgent|{0}", filter.Filter.UserAgent));

                    sb.AppendLine("AND (@UserHostAddress IS NULL OR wl.UserHostAddress LIKE '%' + @UserHostAddress + '%') ");
                    paramList.Add(string.Format("@UserHostAddress|{0}", filter.Filter.UserHostAddress));

                    sb.AppendLine("AND (@UserHostName IS NULL OR wl.UserHostName LIKE '%' + @UserHostName + '%') ");
                    paramList.Add(string.Format("@UserHostName|{0}", filter.Filter.UserHostName));

                    sb.AppendLine("AND (@RawURL IS NULL OR wl.RawURL LIKE '%' + @RawURL + '%') ");
                    paramList.Add(string.Format("@RawURL|{0}", filter.Filter.RawURL));

                    sb.AppendLine("AND (@Url IS NULL OR wl.Url LIKE '%' + @Url + '%') ");
                    paramList.Add(string.Format("@Url|{0}", filter.Filter.Url));

                    sb.AppendLine("AND (@UrlReferrer IS NULL OR wl.UrlReferrer LIKE '%' + @UrlReferrer + '%') ");
                    paramList.Add(string.Format("@UrlReferrer|{0}", filter.Filter.UrlReferrer));

                    sb.AppendLine("AND (@ApplicationPath IS NULL OR wl.ApplicationPath LIKE '%' + @ApplicationPath + '%') ");
                    paramList.Add(string.Format("@ApplicationPath|{0}", filter.Filter.ApplicationPath));

                    sb.AppendLine("AND (@DisplayName IS NULL OR wl.DisplayName LIKE '%' + @DisplayName + '%') ");
                    paramList.Add(string.Format("@DisplayName|{0}", filter.Filter.DisplayName));

                    sb.AppendLine("AND (@SessionId IS NULL OR wl.SessionId LIKE '%' + @SessionId + '%') ");
                    paramList.Add(string.Format("@SessionId|{0}", filter.Filter.SessionId));

                    // The party condition is added only for a positive id, so the default 0 leaves
                    // rows of every party in the result.
                    if (partyID.HasValue && partyID > 0)
                    {
                        sb.AppendLine("AND (@PartyId IS NULL OR wl.PartyId = @PartyId) ");
                        paramList.Add(string.Format("@PartyId|{0}", filter.Filter.PartyId));
                    }
                }

                // Rows are numbered from 1. For page 3 with pageSize 20, first is 40 and last is
                // 60, and the query keeps RowNumber 41 to 60.
                int first = (filter.Page * filter.PageSize) - filter.PageSize;
                int last = first + filter.PageSize;
                sb.AppendLine(string.Format(") AS DT WHERE RowNumber Between {0} AND {1} ORDER BY WebLogId DESC", first + 1, last));

                // The SQL text and the parameter list must match: every @name used above has
                // exactly one "name|value" entry.
                filter.LogEntries = PerformSearch(sb.ToString(), paramList);

                if (filter.LogEntries.Count() > 0)
                {
                    // The total is taken from the first row, because every row carries the same
                    // count; it is counted before TOP applies, so it is capped at maxResults.
                    filter.TotalRows = Math.Min(filter.LogEntries[0].TotalRowCount, maxResults);
                    // With TotalRows 45 and PageSize 20 this gives 45 / 20 + 1 = 3 pages; 40 rows
                    // also gives 3.
                    filter.Pages = (filter.TotalRows / filter.PageSize) + 1;
                }
                else
                {
                    // With no rows returned, TotalRows keeps whatever value the filter object was
                    // created with.
                    filter.Pages = 0;
                }

                entry.ActionResult = "SUCCESS";
                // This elapsed time is taken before UpdateEntry runs; SearchTimeMs, set in the
                // finally block, also covers that update.
                entry.Result = String.Format("Log Entries Found: {0}, Search Time (ms): {1}", filter.LogEntries.Count.ToString(), stopWatch.ElapsedMilliseconds.ToString());
                UpdateEntry(entry);
            }
            catch (Exception e)
            {
                // A failure anywhere in the search, including a rethrown SQL error carrying its
                // query text, is stored on the same entry instead of being thrown.
                entry.ActionResult = "ERROR";
                entry.ErrorInfo = e.ToString();
                UpdateEntry(entry);
                // Any partial results are replaced by an empty set, so callers can always read
                // LogEntries; Pages and TotalRows keep any values already set.
                filter.LogEntries = new EFileLogSearchResults();
            }
            finally
            {
                // Runs on both outcomes, so SearchTimeMs is always filled in.
                stopWatch.Stop();
                filter.SearchTimeMs = stopWatch.ElapsedMilliseconds;
            }

            return filter;
        }

        /// <summary>
        /// Runs the finished query through the ILog service. A SqlException is rethrown as a plain
        /// Exception whose message ends with the SQL text, so the error logged by the caller shows
        /// the failing query.
        /// </summary>
        private EFileLogSearchResults PerformSearch(string sql, List<string> paramList)
        {
            try
            {
                return BaseBussinessHelper.Execute<ILog, Core.EFileLogSearchResults>(Log, x => x.EFileLogSearch(sql, paramList));
            }
            catch (SqlException e)
            {
                throw new Exception(e.Message + "\r\n" + sql);
            }
        }

        /// <summary>
        /// Saves changes to an entry that WriteEntry created earlier; callers set ActionResult and
        /// Result or ErrorInfo first.
        /// </summary>
        public void UpdateEntry(EFileLogEntry entry)
        {
            BaseBussinessHelper.Execute<ILog>(Log, x => x.UpdateEFileEntry(entry));
        }

        /// <summary>
        /// Creates the stored entry through the ILog service; the same object is passed later to
        /// UpdateEntry.
        /// </summary>
        public void WriteEntry(IUser user, EFileLogEntry entry)
        {
            BaseBussinessHelper.Execute<ILog>(Log, x => x.CreateEFileEntry(entry));
        }
    }
}

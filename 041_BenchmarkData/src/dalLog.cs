/*
 * Writes and searches two kinds of log entry, general web entries and e-file entries, each with
 * its own insert and update stored procedure. Every create and update first asks
 * DataServiceSettings whether to forward the entry to a remote data service client, and only falls
 * back to the database when it says no. Creates write the generated key back onto the entry
 * object, and updates find the row by that key, so an entry must be created before it is updated.
 * The two search methods run caller-supplied SQL with name|value parameter strings and have no
 * remote branch.
 */
using System;
using System.Collections.Generic;
using System.Linq;

using Benchmark.Core;
using Benchmark.Core.Database;

using Dapper; // was FENRIZA.Shared.Dapper, the vendored copy of the Dapper package

namespace Benchmark.Data
{
    /// <summary>
    /// Shares connection, user and cache through baseDal; _user is the only inherited member read
    /// here, for the remote clients.
    /// </summary>
    public class dalLog : baseDal, ILog, IdalLogDataService
    {
        #region Constants

        /// <summary>
        /// Procedure names kept as constants so the create and update paths for each log kind stay
        /// paired.
        /// </summary>
        const string spInsert = "Web_InsertLogEntry";
        const string spUpdate = "Web_UpdateLogEntry";
        const string spEFileInsert = "Web_InsertEFileLogEntry";
        const string spEFileUpdate = "Web_UpdateEFileLogEntry";

        #endregion

        #region Constructors

        public dalLog(ConnectionInfo connection, IUser user, ICache cache) : base(connection, user, cache)
        { }

        #endregion

        #region Public Methods
        /// <summary>
        /// Runs the given SQL text directly, not a stored procedure, so the caller supplies the
        /// whole statement and the parameter names it uses.
        /// </summary>
        public EFileLogSearchResults EFileLogSearch(string sql, List<string> paramList)
        {
            EFileLogSearchResults searchResults = new EFileLogSearchResults();
            using(dalCommand cmd = this.NewSqlCommand(sql))
            {
                //Add parameters
                foreach(var paramValue in paramList)
                {
                    // Each entry must contain a '|': the text before it is the parameter name and
                    // the text after it is the value, e.g. "@Action| Login " gives @Action =
                    // "Login", while "@Action|  " sends null. Text after a second '|' is dropped,
                    // so "@A|x|y" gives "x".
                    var splitArray = paramValue.Split("|".ToCharArray());
                    cmd.NewParameter.StringParameter(splitArray[0], String.IsNullOrEmpty(splitArray[1].Trim()) ? null : splitArray[1].Trim());
                }

                using(var reader = cmd.ExecuteReader())
                {
                    // The mapper's collection replaces the empty one created above.
                    searchResults = Utl.ReaderToCoreObjectCollection<EFileLogSearchResults, EFileLogSearchResult>(reader);
                }
            }

            return searchResults;
        }

        /// <summary>
        /// Same parsing as EFileLogSearch, but maps rows into web log search results.
        /// </summary>
        public WebLogSearchResults Search(string sql, List<string> paramList)
        {
            WebLogSearchResults searchResults = new WebLogSearchResults();
            using(dalCommand cmd = this.NewSqlCommand(sql))
            {
                //Add parameters
                foreach(var paramValue in paramList)
                {
                    var splitArray = paramValue.Split("|".ToCharArray());
                    cmd.NewParameter.StringParameter(splitArray[0], String.IsNullOrEmpty(splitArray[1].Trim()) ? null : splitArray[1].Trim());
                }

                using(var reader = cmd.ExecuteReader())
                {
                    searchResults = Utl.ReaderToCoreObjectCollection<WebLogSearchResults, WebLogSearchResult>(reader);
                }
            }

            return searchResults;
        }

        /// <summary>
        /// Remote path returns early after handing the whole entry to the service; the database
        /// path sets EFileLogEntryId from the insert's scalar result.
        /// </summary>
        [DataService]
        public void CreateEFileEntry(EFileLogEntry e)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                dataService.CreateEFileEntry(e);
                return;
            }

            using(dalCommand cmd = this.NewCommand(spEFileInsert))
            {
                // E-file inserts carry EFileID and FilingNumber on top of the fields a general log
                // entry sends; FilingNumber goes as a 64-bit value.
                cmd.NewParameter.StringParameter("@Action", e.Action);
                cmd.NewParameter.StringParameter("@ActionParameters", e.Parameters);
                cmd.NewParameter.StringParameter("@ActionResult", e.ActionResult);
                cmd.NewParameter.StringParameter("@Results", e.Result);
                cmd.NewParameter.StringParameter("@ErrorInfo", e.ErrorInfo);
                cmd.NewParameter.Int32Parameter("@PartyId", e.PartyId);
                cmd.NewParameter.Int32Parameter("@EFileID", e.EFileID);
                cmd.NewParameter.Int64Parameter("@FilingNumber", e.FilingNumber);
                cmd.NewParameter.StringParameter("@DisplayName", e.DisplayName);
                cmd.NewParameter.StringParameter("@SessionId", e.SessionId);
                cmd.NewParameter.StringParameter("@UserAgent", e.UserAgent);
                cmd.NewParameter.StringParameter("@UserHostAddress", e.UserHostAddress);
                cmd.NewParameter.StringParameter("@UserHostName", e.UserHostName);
                cmd.NewParameter.StringParameter("@RawURL", e.RawUrl);
                cmd.NewParameter.StringParameter("@Url", e.Url);
                cmd.NewParameter.StringParameter("@UrlReferrer", e.UrlReferrer);
                cmd.NewParameter.StringParameter("@ApplicationPath", e.ApplicationPath);
                // Creator id is always sent as 0 here; the caller's user is not used for this
                // field.
                cmd.NewParameter.Int32Parameter("@CreateByUserId", 0);
                cmd.NewParameter.DateTimeParameter("@CreateDate", e.CreateDate);
                // The scalar result becomes the entry's id, which UpdateEFileEntry later sends as
                // @id to locate the row.
                e.EFileLogEntryId = cmd.ExecuteScalarInt();
                cmd.Connection.Close();
            }
        }

        /// <summary>
        /// Returns the same object it was given, with WebLogEntryId filled in by whichever path
        /// ran.
        /// </summary>
        [DataService]
        public LogEntry CreateEntry(LogEntry e)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                var entry = dataService.CreateEntry(e);
                // Only the id is copied back from the service's returned entry; every other field
                // of the caller's object stays as it was.
                e.WebLogEntryId = entry.WebLogEntryId;
                return e;
            }

            using(dalCommand cmd = this.NewCommand(spInsert))
            {
                cmd.NewParameter.StringParameter("@Action", e.Action);
                cmd.NewParameter.StringParameter("@ActionParameters", e.Parameters);
                cmd.NewParameter.StringParameter("@ActionResult", e.ActionResult);
                cmd.NewParameter.StringParameter("@Results", e.Result);
                cmd.NewParameter.StringParameter("@ErrorInfo", e.ErrorInfo);
                cmd.NewParameter.Int32Parameter("@PartyId", e.PartyId);
                cmd.NewParameter.StringParameter("@DisplayName", e.DisplayName);
                cmd.NewParameter.StringParameter("@SessionId", e.SessionId);
                cmd.NewParameter.StringParameter("@UserAgent", e.UserAgent);
                cmd.NewParameter.StringParameter("@UserHostAddress", e.UserHostAddress);
                cmd.NewParameter.StringParameter("@UserHostName", e.UserHostName);
                cmd.NewParameter.StringParameter("@RawURL", e.RawUrl);
                cmd.NewParameter.StringParameter("@Url", e.Url);
                cmd.NewParameter.StringParameter("@UrlReferrer", e.UrlReferrer);
                cmd.NewParameter.StringParameter("@ApplicationPath", e.ApplicationPath);
                cmd.NewParameter.Int32Parameter("@CreateByUserId", 0);
                cmd.NewParameter.DateTimeParameter("@CreateDate", e.CreateDate);
                // The id set here is what UpdateEntry passes as @id, so updating before creating
                // targets id 0 or whatever was preset.
                e.WebLogEntryId = cmd.ExecuteScalarInt();
            }
            return e;
        }

        /// <summary>
        /// Updates only the result, error, display and filing fields; action, request and session
        /// details stay as the insert wrote them.
        /// </summary>
        [DataService]
        public void UpdateEFileEntry(EFileLogEntry e)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                dataService.UpdateEFileEntry(e);
                return;
            }

            using(dalCommand cmd = this.NewCommand(spEFileUpdate))
            {
                cmd.NewParameter.StringParameter("@ActionResult", e.ActionResult);
                cmd.NewParameter.StringParameter("@Results", e.Result);
                cmd.NewParameter.StringParameter("@ErrorInfo", e.ErrorInfo);
                cmd.NewParameter.StringParameter("@DisplayName", e.DisplayName);
                cmd.NewParameter.Int32Parameter("@PartyId", e.PartyId);
                cmd.NewParameter.Int32Parameter("@EFileID", e.EFileID);
                cmd.NewParameter.Int64Parameter("@FilingNumber", e.FilingNumber);
                // The entry's CreateDate is sent as the modify date, so callers must set it to the
                // update time before calling.
                cmd.NewParameter.DateTimeParameter("@ModifyDate", e.CreateDate);
                cmd.NewParameter.Int32Parameter("@ModifyByUserID", 0);
                // Row lookup key, taken from the id assigned by CreateEFileEntry.
                cmd.NewParameter.Int32Parameter("@id", e.EFileLogEntryId);

                cmd.ExecuteNonQuery();
            }
        }

        /// <summary>
        /// Remote path forwards the entry unchanged; the database path truncates the result text
        /// before writing.
        /// </summary>
        [DataService]
        public void UpdateEntry(LogEntry e)
        {
            if(DataServiceSettings.ShouldUseBenchmarkDataService())
            {
                var dataService = new BenchmarkDataServiceClass(DataServiceSettings.BenchmarkDataServiceURL, _user);
                dataService.UpdateEntry(e);
                return;
            }

            using(dalCommand cmd = this.NewCommand(spUpdate))
            {
                cmd.NewParameter.StringParameter("@ActionResult", e.ActionResult);
                // Keeps at most the first 500 characters of Result, e.g. an 800-character result
                // is stored as its first 500; a null Result is sent as null rather than an empty
                // string.
                cmd.NewParameter.StringParameter("@Results", e.Result != null ? string.Join(",", string.Join("", e.Result.Take(500))) : null);
                cmd.NewParameter.StringParameter("@ErrorInfo", e.ErrorInfo);
                cmd.NewParameter.StringParameter("@DisplayName", e.DisplayName);
                cmd.NewParameter.Int32Parameter("@PartyId", e.PartyId);
                // As with e-file entries, CreateDate doubles as the modify date.
                cmd.NewParameter.DateTimeParameter("@ModifyDate", e.CreateDate);
                cmd.NewParameter.Int32Parameter("@ModifyByUserID", 0);
                cmd.NewParameter.Int32Parameter("@id", e.WebLogEntryId);

                cmd.ExecuteNonQuery();
            }
        }


        #endregion

        #region IDAL Methods

        /// <summary>
        /// Explicit IDAL member returning the baseDal cache.
        /// </summary>
        ICache IDAL.Cache
        {
            get { return base.Cache; }
        }

        #endregion
    }
}

/*
 * Looks up saved query definitions by id or key, fetches a query's list actions and runs
 * caller-supplied SQL text or procedure names, returning DataSet, DataTable or mapped core
 * collections. Parameters for the ad hoc methods arrive as "name|value" strings, and each method
 * parses them its own way. Every method creates and disposes its own command and reader inside
 * using blocks, so nothing is held between calls. The base class supplies the connection details
 * (_conn), user and cache given to the constructor. Utl helpers turn readers into Query objects
 * and collections.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using Benchmark.Core;
using Benchmark.Core.Database;

namespace Benchmark.Data
{
	/// <summary>
	/// Implements IQuery and IdalQueryDataService over baseDal; the explicit IDAL.Cache at the end
	/// exposes the base cache through the IDAL interface.
	/// </summary>
	public class dalQuery :
		baseDal ,
		IQuery ,
		IdalQueryDataService
	{
		#region Constructors
		public dalQuery( ConnectionInfo connection, IUser user, ICache cache ):
			base( connection, user, cache )
		{
		}
		#endregion

		#region Core Stored Procedures

		/// <summary>
		/// Procedure names passed to NewCommand: the first is used only by GetQuery, the second
		/// only by GetQueryByKey and the third only by GetQueryListActionsForQuery.
		/// </summary>
		private const string spQueryById = "Web_GetQueryById";
		private const string spQueryByKey = "Web_GetQueryByKey";
        private const string spGetListActionsForQuery = "Web_GetListActionsForQuery";

        #endregion

        #region QueryListActions

        /// <summary>
        ///		Retrieve a set of ListActions for the specified query.
        /// </summary>
        /// <param name="queryid"></param>
        /// <returns></returns>
        public QueryListActions GetQueryListActionsForQuery( int queryid )
        {
            // Command and reader are both disposed on leaving, so ReaderToCoreObjectCollection
            // must have built the whole collection before the return hands it out.
            using (var c = this.NewCommand(spGetListActionsForQuery))
            {
                c.NewParameter.Int32Parameter("@QueryId", queryid);
                using (var reader = c.ExecuteReader())
                {
                    return Utl.ReaderToCoreObjectCollection<QueryListActions, QueryListAction>(reader, true);
                }
            }
        }

        #endregion


        /// <summary>
        /// Returns the procedure's scalar result as an int through ExecuteScalarInt, with no
        /// further interpretation of the value.
        /// </summary>
        public int IsQuerySaveHeaderTemplate(  int id )
        {
            using( dalCommand c = this.NewCommand( "Web_IsQuerySaveHeaderTemplate" ) )
            {
                c.NewParameter.Int32Parameter( "@Id", id );
                return c.ExecuteScalarInt();
            }
        }


        #region GetDataSet
        /// <summary>
        /// This method returns a dataset 
        /// </summary>
        /// <param name="sql"></param>
        /// <returns></returns>
        public DataSet GetDataSet(string sql, string[] param)
        {
            // Builds its own SqlConnection from _conn.ConnectionString instead of using
            // dalCommand, and Fill adds one table per result set, so SQL that returns several
            // result sets yields several tables.
            DataSet ds = new DataSet();
            using (SqlDataAdapter da = new SqlDataAdapter())
            {
                using (SqlConnection connection = new SqlConnection(_conn.ConnectionString))
                using (SqlCommand cmd = new SqlCommand(sql, connection))
                {
                    cmd.CommandTimeout = _conn.CommandTimeout;
                    // Because the connection is already open, Fill leaves it open, and the using
                    // block closes it afterwards.
                    cmd.Connection.Open();

                    string paramType;
                    string paramValue = string.Empty;

                    // Each entry must be "name|value", so "CaseId|42" gives @CaseId = "42". An
                    // entry without "|" throws IndexOutOfRangeException, text after a second "|"
                    // is dropped, and a null array throws at the foreach.
                    foreach (string p in param)
                    {
                        paramType = "@" + p.Split("|".ToCharArray())[0];
                        paramValue = p.Split("|".ToCharArray())[1];
                        // A parameter is added only when its @name appears in the SQL, matched as
                        // a case-insensitive substring. For example, "PartyId|7" adds @PartyId for
                        // "WHERE PartyId = @partyid" but is skipped when the text never mentions
                        // it.
                        if (sql.ToLower().Contains(paramType.ToLower()))
                        {
                            // Every value is sent as VarChar whatever the column type, so SQL
                            // Server does any conversion.
                            cmd.Parameters.Add(paramType, SqlDbType.VarChar).Value = paramValue;
                        }
                    }

                    da.SelectCommand = cmd;
                    da.Fill(ds);
                }
            }
            return ds;
        }
        #endregion

        #region GetDataTable
        /// <summary>
        /// This method returns a datatable 
        /// </summary>
        /// <param name="sql"></param>
        /// <returns></returns>
        public System.Data.DataTable GetDataTable(string sql, string[] param)
        {
            System.Data.DataTable dt = new System.Data.DataTable();
            // Uses the same name|value parsing and SQL-text check as GetDataSet, but goes through
            // the base class's NewSqlCommand and StringParameter.
            using (dalCommand command = this.NewSqlCommand(sql))
            {
                command.CommandTimeout = _conn.CommandTimeout;
                string paramType;
                string paramValue = string.Empty;

                foreach (string p in param)
                {
                    paramType = "@" + p.Split("|".ToCharArray())[0];
                    paramValue = p.Split("|".ToCharArray())[1];
                    if (sql.ToLower().Contains(paramType.ToLower()))
                    {
                        command.NewParameter.StringParameter(paramType, paramValue);
                    }
                }

                using (DbDataReader sdr = command.ExecuteReader())
                {
                    // DataTable.Load reads the reader's current result set into dt, and the reader
                    // is closed before the command is disposed.
                    dt.Load(sdr);
                }
            }
            return dt;
        }
        #endregion

        #region GetDataTableSP
        /// <summary>
        /// This method returns a datatable 
        /// </summary>
        /// <param name="sql"></param>
        /// <returns></returns>
        public System.Data.DataTable GetDataTableSP(string sql, string[] param)
        {
            System.Data.DataTable dt = new System.Data.DataTable();


            // Here sql is a procedure name given to NewCommand, as with the constants above. No
            // check against its text is made, so every parsed pair is added unless the Web_GetCase
            // rule below filters it.
            using (dalCommand command = this.NewCommand(sql))
            {
                command.CommandTimeout = _conn.CommandTimeout;
                string paramType;
                string paramValue = string.Empty;

                foreach (string p in param)
                {
                    paramType = "@" + p.Split("|".ToCharArray())[0];
                    paramValue = p.Split("|".ToCharArray())[1];

                    // Web_GetCase gets only @CaseId and @PartyId, whatever else is passed; every
                    // other procedure gets every parameter passed.
                    if (string.Equals("Web_GetCase", sql, StringComparison.CurrentCultureIgnoreCase))
                    {
                        // The comparisons use the current culture and ignore case, so
                        // "web_getcase" and "@caseid" also match.
                        if (string.Equals("@CaseId", paramType, StringComparison.CurrentCultureIgnoreCase) ||
                            string.Equals("@PartyId", paramType, StringComparison.CurrentCultureIgnoreCase))
                        {
                            command.NewParameter.StringParameter(paramType, paramValue);
                        }
                    }
                    else
                    {
                        command.NewParameter.StringParameter(paramType, paramValue);
                    }
                }

                using (DbDataReader sdr = command.ExecuteReader())
                {
                    dt.Load(sdr);
                }
            }
            return dt;
        }
        #endregion

        #region GetQueries
        /// <summary>
        /// This method returns a collection of queries 
        /// </summary>
        /// <param name="sql"></param>
        /// <returns></returns>
        public Queries GetQueries(string sql, List<string> paramList)
        {
            Queries queries = new Queries();
            // Builds a text command from sql and adds every paramList entry with no check against
            // the text.
            using (dalCommand command = this.NewSqlCommand(sql))
            {
                command.CommandTimeout = _conn.CommandTimeout;

                foreach (string p in paramList)
                {
                    // Unlike the methods above, the name is used exactly as given with no "@"
                    // added, and the value is trimmed: "@Type| 3 " becomes parameter "@Type" with
                    // value "3".
                    string[] param = p.Split("|".ToCharArray());
                    command.NewParameter.StringParameter(param[0], param[1].Trim());
                }

                // This fixed 180-second value replaces the _conn.CommandTimeout set above, so it
                // is the timeout in force when the reader runs.
                command.CommandTimeout = 180;

                using (System.Data.Common.DbDataReader reader = command.ExecuteReader())
                {
                    queries = Utl.ReaderToCoreObjectCollection<Queries, Query>(reader, true);
                }
            }
            return queries;
        }
        #endregion

        #region IQuery Members

        public Query GetQueryByKey( string key )
		{
            // The new Query is overwritten by whatever ReaderToCoreObject yields from the reader.
            Query query = new Query();

            using (dalCommand command = this.NewCommand(spQueryByKey))
            {
                command.CommandTimeout = _conn.CommandTimeout;
                // The key goes in as the string parameter @QueryKey, while GetQuery does the
                // matching lookup by the integer @QueryId through the other procedure.
                command.NewParameter.StringParameter("@QueryKey", key);
                using (System.Data.Common.DbDataReader reader = command.ExecuteReader())
                {
                    query = Utl.ReaderToCoreObject<Query>(reader, true);
                }
            }
            return query;
        }


	    public Query GetQuery( int id )
	    {
            Query query = new Query();

            using (dalCommand command = this.NewCommand(spQueryById))
            {
                command.CommandTimeout = _conn.CommandTimeout;
                command.NewParameter.Int32Parameter("@QueryId", id);
                using (System.Data.Common.DbDataReader reader = command.ExecuteReader())
                {
                    query = Utl.ReaderToCoreObject<Query>(reader, true);
                }
            }
            return query;
	    }



		#endregion
		#region IDAL Members

		/// <summary>
		/// An explicit IDAL implementation, reachable only through an IDAL reference, that forwards
		/// to the base class's Cache.
		/// </summary>
		ICache IDAL.Cache
		{
			get
			{
				return base.Cache;
			}
		}
		#endregion
	}
}

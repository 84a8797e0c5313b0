/*
 * Base for data-access classes. It holds connection settings, the user, a cache and an optional
 * session, and it opens SQL Server commands whose connections are wrapped for Glimpse profiling.
 */
using System.Data;
using System.Data.SqlClient;
using Benchmark.Core.Attributes;
using Glimpse.Ado.AlternateType;


namespace Benchmark.Core.Database
{
	public abstract class dalBase
	{
		private readonly ICache _cache;
		private readonly ISession _session;
		public ConnectionInfo _conn;
		public IUser _user;

		/// <summary>
		/// Virtual get-only property that returns the default Options value unless a subclass
		/// overrides it.
		/// </summary>
		public virtual Options Option { get; }

		public ICache Cache
		{
			get { return _cache; }
		}

		public ISession Session
		{
			get { return _session; }
		}

		public dalBase(ConnectionInfo conn, IUser user, ICache cache)
		{
			_conn = conn;
			_user = user;
			_cache = cache;
		}

		public dalBase(ConnectionInfo conn, IUser user, ICache cache, ISession session) : this(conn, user, cache)
		{
			_session = session;
		}

		/// <summary>
		/// Opens the connection before returning. The caller owns the dalCommand and must dispose
		/// it, which also disposes the connection.
		/// </summary>
		public dalCommand NewSqlCommand(string sql)
    	{
            var connection = new GlimpseDbConnection(new SqlConnection(_conn.ConnectionString));

            var command = new SqlCommand(sql, (SqlConnection)connection.InnerConnection);
    		command.CommandTimeout = _conn.CommandTimeout;
			connection.Open();
    		return new dalCommand(command, connection);
    	}

		/// <summary>
		/// Same as NewSqlCommand, except that the SQL text is run as a stored procedure name.
		/// </summary>
		public dalCommand NewCommand(string sql)
		{
			var connection = new GlimpseDbConnection(new SqlConnection(_conn.ConnectionString));
			var com = new SqlCommand(sql, (SqlConnection)connection.InnerConnection);
			com.CommandTimeout = _conn.CommandTimeout;
			com.CommandType = CommandType.StoredProcedure;
			connection.Open();
			return new dalCommand(com, connection);
		}
	}
}

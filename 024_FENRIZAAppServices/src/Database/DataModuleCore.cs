/*
 * Base for data modules that issue commands through one DataConnection. The constructor that takes
 * a connection string creates and owns that connection; the other shares a connection the caller
 * supplies. Both command factories reopen a closed connection first, so commands still work after
 * a Disconnect.
 */
using System;
using System.Data;
using FENRIZA.AppServices;

namespace FENRIZA.AppServices.Database
{
	public class DataModuleCore : IDisposable
	{
		bool m_disposed = false;
		/// <summary>
		/// True only when this module built the connection itself; it decides whether Dispose may
		/// close it.
		/// </summary>
		bool m_internallyCreated = false;
		DataConnection m_connection = null;

		protected DataConnection Connection
		{
			get
			{
				return m_connection;
			}
			set
			{
				m_connection = value;
			}
		}

		public DataModuleCore(string connectionString)
		{
			m_connection = new DataConnection(connectionString);
			m_internallyCreated = true;
		}

		public DataModuleCore(DataConnection connection)
		{
			m_connection = connection;
		}

		~DataModuleCore()
		{
			this.Dispose(false);
		}
		
		public System.Data.ConnectionState ConnectionState
		{
			get { return m_connection.State;} 
		}

		protected DataCommand NewCommand(string procedureName)
		{		
			if (m_connection.State == ConnectionState.Closed)
			{
				m_connection.Connection.Open();
			}

			// The whole DataConnection is handed over here, while NewSqlCommand passes the inner
			// connection and transaction with CommandType.Text, as DataConnection.GetList does.
			return new DataCommand(procedureName, m_connection);
		}

		protected DataCommand NewSqlCommand(string sql)
		{		
			if (m_connection.State == ConnectionState.Closed)
			{
				m_connection.Connection.Open();
			}

			return new DataCommand(sql, m_connection.Connection, m_connection.Transaction, CommandType.Text);
		}

		
		public void Dispose()
		{
			this.Dispose(true);
			GC.SuppressFinalize(this);
		}

		public void Dispose(bool disposeManagedResources)
		{
			// process only if mananged and unmanaged resources have 
			// not been disposed of.
			if (!m_disposed)
			{
				if (disposeManagedResources)
				{
					// dispose managed resources
					if (m_internallyCreated && m_connection != null)
					{
						m_connection.Dispose();
						m_connection = null;
					}
				}
				m_disposed = true;
			}
		}

	}
}

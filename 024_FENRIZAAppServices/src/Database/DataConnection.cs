/*
 * Wraps one SQL Server connection and an optional transaction on it, opening the connection as
 * soon as the object is built and starting a transaction when the constructor is asked to. Commit
 * and Rollback act on the stored transaction, and GetList builds a text command that carries both
 * the connection and any current transaction. DataModuleCore reads Connection and Transaction the
 * same way to build its commands. Dispose releases the transaction before the connection.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Diagnostics;
using FENRIZA.AppServices;

namespace FENRIZA.AppServices.Database
{
	public class DataConnection : IDisposable
	{
		bool m_disposed = false;
		IDbConnection m_connection = null;
		IDbTransaction m_transaction = null;
		
		public IDbConnection Connection
		{
			get
			{
				return m_connection;
			}
		}

		public IDbTransaction Transaction
		{
			get
			{
				return m_transaction;
			}
		}

		public DataConnection(string connectionString) : 
			this(connectionString, false)
		{
		}

		private string m_connectionString = String.Empty;
		public DataConnection(string connectionString, bool beginTransaction)
		{
			m_connectionString = connectionString;
			
			// The connection is opened before any transaction because BeginTransaction refuses to
			// run while m_connection is null.
			this.Connect(m_connectionString);

			if (beginTransaction)
			{
				this.BeginTransaction();
			}
		}

		~DataConnection()
		{
			this.Dispose(false);
		}

		public void Connect(string connection)
		{
			try
			{
				if (m_connection != null)
				{
					m_connection.Dispose();
				}
				m_connection = new SqlConnection(connection);
				m_connection.Open();
			} 
			catch(Exception e ) 
			{ 
				// The whole exception, stack trace included, is logged, and a bare throw passes it
				// on unchanged to the caller.
				Trace.WriteLine( e.ToString() );
				throw;
			}
		}

		public System.Data.ConnectionState State
		{
			get { return m_connection.State;} 
		}

		public void Disconnect()
		{
			if(m_connection != null)
			{
				// Close keeps the connection object, so DataModuleCore can reopen it later when it
				// sees State as Closed.
				m_connection.Close();
			}
		}

		public void BeginTransaction()
		{
			if (m_connection == null)
			{
				throw new ApplicationException("There is no valid connection on which to transact");
			}
			
			// The transaction is stored so that commands built from this object, here and in
			// DataModuleCore, can enlist in it.
			m_transaction = m_connection.BeginTransaction();
		}

		public void Commit()
		{
			if (m_connection == null)
			{
				throw new ApplicationException("No valid connection exists");
			}
			if (m_transaction == null)
			{
				throw new ApplicationException("No valid transaction exists");
			}
			// Commit leaves m_transaction set, so Transaction still returns the committed object
			// until Dispose clears it.
			m_transaction.Commit();
		}

		public void Rollback()
		{
			if (m_connection == null)
			{
				throw new ApplicationException("No valid connection exists");
			}

			if (m_transaction == null)
			{
				throw new ApplicationException("No valid transaction exists");
			}
			
			m_transaction.Rollback();
		}
		
		public object[] GetList(string query, Type type)
		{
			DataCommand cmd = new DataCommand(query, this.Connection, this.Transaction, CommandType.Text);
			return cmd.GetList(type);
		}

		public void Dispose()
		{
			this.Dispose(true);
			GC.SuppressFinalize(this);
		}

		/// <summary>
		/// Only the public Dispose passes true; the finalizer passes false and so only marks the
		/// object disposed.
		/// </summary>
		protected virtual void Dispose(bool disposeManagedResources)
		{
			// process only if mananged and unmanaged resources have 
			// not been disposed of.
			if (!m_disposed)
			{
				if (disposeManagedResources)
				{
					// dispose managed resources
					if (m_transaction != null) 
					{	m_transaction.Dispose(); 
						m_transaction = null;
					}
					
					if (m_connection != null)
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

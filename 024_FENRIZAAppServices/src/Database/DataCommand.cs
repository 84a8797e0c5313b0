/*
 * Wraps one ADO.NET command together with three helpers: a DataParameter, a DataReader and a
 * DataOutputParameter. The constructor hands each helper the same command or its parameter
 * collection, so parameters added through one are seen by the others and at execution. Callers set
 * text and parameters, then run ExecuteNonQuery, one of the ExecuteScalar variants, ExecuteReader
 * or GetList. GetList turns each result row into an object by matching column names to writable
 * properties. A transaction can be passed in at construction or started on the command's own
 * connection, and Dispose releases the reader before the command.
 */
using System;
using System.Data;
using System.Collections;
using System.Diagnostics;
using System.Globalization;
using System.Reflection;

namespace FENRIZA.AppServices.Database
{
    public class DataCommand : IDisposable
    {
        /// <summary>
        /// Creates a command with no connection, so a SqlCommand is built directly; a connection
        /// must then be assigned through SqlCommand before executing.
        /// </summary>
        public DataCommand()
            : this("", null, null, CommandType.StoredProcedure)
        {
        }

        /// <summary>
        /// Copies both the connection and its current transaction from the DataConnection once. A
        /// transaction started on that object later is not seen by this command.
        /// </summary>
        public DataCommand(DataConnection connection)
            : this("", connection.Connection, connection.Transaction, CommandType.StoredProcedure)
        {
        }

        public DataCommand(string commandText, DataConnection connection)
            : this(commandText, connection.Connection, connection.Transaction, CommandType.StoredProcedure)
        {
        }

        public DataCommand(IDbConnection connection)
            : this("", connection, null, CommandType.StoredProcedure)
        {
        }

        public DataCommand(IDbConnection connection, IDbTransaction transaction)
            : this("", connection, transaction, CommandType.StoredProcedure)
        {
        }

        public DataCommand(string commandText, IDbConnection connection)
            : this(commandText, connection, null, CommandType.StoredProcedure)
        {
        }

        public DataCommand(string commandText, IDbConnection connection, CommandType type)
            : this(commandText, connection, null, type)
        {
        }

        /// <summary>
        /// The other constructors all end here, and those without an explicit type default to
        /// StoredProcedure. The command comes from the connection's own factory so it matches the
        /// provider; only a null connection falls back to SqlCommand.
        /// </summary>
        public DataCommand(string commandText, IDbConnection connection, IDbTransaction transaction, CommandType type)
        {
            m_command = connection != null ? connection.CreateCommand() : new System.Data.SqlClient.SqlCommand();
            m_command.CommandText = commandText;
            m_command.Connection = connection;
            m_command.Transaction = transaction;
            // Cached once. SetCommandText clears this collection rather than replacing it, so the
            // reference stays valid for the command's lifetime.
            m_parameters = m_command.Parameters;
            m_command.CommandType = type;
            // The helpers are created only after the command is configured, and all of them share
            // it.
            m_parameter = new DataParameter(m_command);
            m_reader = new DataReader(m_command);
            m_outputParameters = new DataOutputParameter(m_parameters);
        }

        /// <summary>
        /// The finalizer passes false, so it only sets the disposed flag; the reader and command
        /// are released only by an explicit Dispose.
        /// </summary>
        ~DataCommand()
        {
            this.Dispose(false);
        }

        public DataReader Reader
        {
            get { return m_reader; }
        }
        public DataOutputParameter Output
        {
            get { return m_outputParameters; }
        }

        public string CommandText
        {
            get { return m_command.CommandText; }
            // Routes through the three-flag SetCommandText with both flags on. Assigning text
            // clears all parameters, forces StoredProcedure, and throws DataException for null or
            // empty text. Set CommandType after CommandText, not before, or it is overwritten.
            set { this.SetCommandText(value, true, true); }
        }

        public CommandType CommandType
        {
            get { return m_command.CommandType; }
            set { m_command.CommandType = value; }
        }

        public IDbConnection Connection
        {
            get { return m_command.Connection; }
        }

        public IDataParameterCollection Parameters
        {
            get { return m_command.Parameters; }
        }

        /// <summary>
        /// Exposes the underlying command for settings not wrapped here, such as giving a
        /// connection to a command built without one.
        /// </summary>
        public IDbCommand SqlCommand
        {
            get { return m_command; }
        }

        public IDbTransaction Transaction
        {
            get { return m_command.Transaction; }
            set { m_command.Transaction = value; }
        }

        public DataParameter NewParameter
        {
            get { return m_parameter; }

        }

        public int CommandTimeout
        {
            get { return m_command.CommandTimeout; }
            set { m_command.CommandTimeout = value; }
        }

        public DataReader ExecuteReader()
        {
            // Runs through the shared DataReader and returns that same instance each time rather
            // than a new reader.
            m_reader.Execute();
            return m_reader;
        }

        public int ExecuteNonQuery()
        {
            return m_command.ExecuteNonQuery();
        }
        
        /// <summary>
        /// Parses the scalar's string form as a member name or numeric value of the given enum
        /// type, so a scalar of 2 becomes the value 2 of that enum. A null result returns
        /// defaultValue.
        /// </summary>
        public Enum ExecuteScalarEnum(Type type, Enum defaultValue)
        {
            object value = this.ExecuteScalar();

            if (value != null)
            {
                try
                {
                    return (Enum)Enum.Parse(type, value.ToString());
                }
                catch (InvalidCastException)
                {
                }
            }
            return defaultValue;
        }

        /// <summary>
        /// Returns -1 when the query yields no row (null) or a value Convert cannot cast, such as
        /// DBNull. A numeric string such as "42" converts to 42.
        /// </summary>
        public int ExecuteScalarInt()
        {
            int value = -1;
            object o = this.ExecuteScalar();
            try
            {
                if (o != null)
                    value = Convert.ToInt32(o, CultureInfo.InvariantCulture);
            }
            catch (InvalidCastException)
            {
            }
            return value;
        }

        /// <summary>
        /// Unlike ExecuteScalarInt, null goes straight to Convert, which returns 0 for it, so no
        /// row and a zero value both give 0. DBNull falls into the catch and also yields 0.
        /// </summary>
        public long ExecuteScalarInt64()
        {
            long value = 0;
            object o = this.ExecuteScalar();
            try
            {
                value = Convert.ToInt64(o, CultureInfo.InvariantCulture);
            }
            catch (InvalidCastException)
            {
            }
            return value;
        }

		 public object ExecuteScalar()
        {
            return m_command.ExecuteScalar();
        }

		public void SetCommandText(string commandText)
        {
            this.SetCommandText(commandText, true, true);
        }

        public void SetCommandText(string commandText, bool resetParameterList)
        {
            this.SetCommandText(commandText, resetParameterList, true);
        }

        /// <summary>
        /// Parameters are cleared and the type is set before the text is checked, so an invalid
        /// text still throws after both of those changes have been made.
        /// </summary>
        public void SetCommandText(string commandText, bool resetParameterList, bool setAsStoredProcedure)
        {
            if (resetParameterList)
                m_parameters.Clear();
            if (setAsStoredProcedure)
                m_command.CommandType = CommandType.StoredProcedure;
            if (commandText != null && commandText.Length > 0)
                m_command.CommandText = commandText;
            else
                throw new DataException("DBCommand.SetCommandText Exception: \nInvalid CommandText.\n");
        }

        /// <summary>
        /// Needs a non-null, open connection on the command. The new transaction replaces whatever
        /// the command held, and Commit and RollBack then act on it.
        /// </summary>
        public void BeginTransaction()
        {
            m_command.Transaction = m_command.Connection.BeginTransaction();
        }

        /// <summary>
        /// Requires a transaction attached by a constructor, the Transaction setter or
        /// BeginTransaction.
        /// </summary>
        public void Commit()
        {
            m_command.Transaction.Commit();
        }

        public void RollBack()
        {
            m_command.Transaction.Rollback();
        }

        /// <summary>
        /// Each row becomes a new instance of type, built with its public parameterless
        /// constructor. Every non-null column is written to the public property of the same name. A
        /// column with no such property, or one without a public setter, aborts the whole call. The
        /// reader is closed in finally whether mapping succeeds or throws.
        /// </summary>
        public object[] GetList(Type type)
        {
            ArrayList arrList = new ArrayList();
            object[] array = null;
            try
            {
                this.Reader.Execute();

                while (this.Reader.Read())
                {
                    // create new member
                    object value = Activator.CreateInstance(type);
                    // for each element in row array
                    for (int counter = 0; counter < this.Reader.Reader.FieldCount; counter++)
                    {
                        // get column name
                        string fieldName = this.Reader.Reader.GetName(counter);
                        // get column value
                        object columnValue = this.Reader.ReadColumn(fieldName);
                        // Null columns are skipped, leaving the property at whatever the
                        // constructor set.
                        if (columnValue != null)
                        {
                            PropertyInfo property = type.GetProperty(fieldName);
                            if (property == null)
                            {
                                throw new ApplicationException(String.Format(CultureInfo.CurrentUICulture, "Type ({0}) does not have property '{1}' as specified by query.", type.ToString(), fieldName));
                            }
                            MethodInfo setMethod = property.GetSetMethod();
                            if (setMethod == null)
                            {
                                throw new ApplicationException(String.
                                                                  Format(CultureInfo.CurrentUICulture, "Property '{1}' for type '{0}' is read-only.  Must have set component.", fieldName, type.ToString()));
                            }

                            // special switch -
                            // if type is uint, but the value is int - need to box sneaky
                            if (property.PropertyType == typeof(UInt32) &&
                                columnValue.GetType() == typeof(Int32))
                            {
                                // Reflection will not assign a boxed Int32 to a UInt32 property,
                                // so the value is converted first. A negative value such as -1
                                // throws OverflowException here.
                                columnValue =
                                    Convert.ToUInt32(columnValue, CultureInfo.CurrentUICulture);
                            }

                            // set field data on object/member
                            setMethod.Invoke(value, new[] { columnValue });
                        }
                    }
                    // add to temp array
                    arrList.Add(value);
                }

                // convert to array
                array = (object[])arrList.ToArray(type);
            }
            catch (SystemException excep)
            {
                // Both handlers write the exception to Trace before rethrowing it, so failures are
                // logged and still reach the caller.
                Trace.Write(excep.ToString());
                throw excep;
            }
            catch (Exception exception)
            {
                Trace.Write(exception.ToString());
                throw exception;
            }

            finally
            {
                this.Reader.Close();
            }
            return array;
        }

        #region IDisposable implementation. Code adapted from .NET Framework SDK

        public void Dispose()
        {
            Dispose(true);
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// m_disposed makes repeated calls do nothing. Managed members are set to null after
        /// disposal, so any later use of this instance's command members throws
        /// NullReferenceException.
        /// </summary>
        protected virtual void Dispose(bool disposeManagedResources)
        {
            if (!m_disposed)
            {
                if (disposeManagedResources)
                {
                    if (m_reader != null)
                    {
                        m_reader.Dispose();
                        m_reader = null;
                    }

                    if (m_command != null)
                    {
                        m_command.Dispose();
                        m_command = null;
                    }
                }
                m_disposed = true;
            }
        }

        #endregion

        private bool m_disposed;
        /// <summary>
        /// The single command that every helper and property works on; null after Dispose.
        /// </summary>
        private IDbCommand m_command;
        /// <summary>
        /// The same collection as m_command.Parameters, kept for clearing and for the
        /// output-parameter helper.
        /// </summary>
        private IDataParameterCollection m_parameters;
        private DataParameter m_parameter;
        private DataReader m_reader;
        private DataOutputParameter m_outputParameters;
    }
}

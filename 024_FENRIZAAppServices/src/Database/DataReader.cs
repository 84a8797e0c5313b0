/*
 * Wraps an IDbCommand and the IDataReader it produces, adding typed column reads by name that
 * substitute a default for DBNull. Execute closes any earlier reader and runs the command. Read
 * and NextResult then move through rows and result sets, and the Read* methods convert values in
 * the current row using the current UI culture. Most Read* methods check that the reader is open,
 * and any failure inside them is traced and rethrown as a DataException that carries the original
 * message. Dispose releases only the reader, not the command.
 */
using System;
using System.Diagnostics;
using System.Data;
using System.Globalization;

namespace FENRIZA.AppServices.Database
{
    public class DataReader : IDisposable
    {
        /// <summary>
        /// Set by Dispose so that a second call does nothing.
        /// </summary>
        private bool m_disposed;
        /// <summary>
        /// Null until Execute runs, and null again after Dispose(true).
        /// </summary>
        private IDataReader m_reader;		
        private IDbCommand m_command;

        public IDataReader Reader
        {
            get { return m_reader; }
        }
        public IDbCommand Command
        {
            get { return m_command; }
        }

        /// <summary>
        /// Only stores the command; nothing runs until Execute is called.
        /// </summary>
        public DataReader( IDbCommand command)
        {
            m_command = command;
        }

        /// <summary>
        /// Finalizer path: with false, Dispose touches no managed object and only marks the
        /// instance as disposed.
        /// </summary>
        ~DataReader()
        {
            Dispose( false );
        }

        /// <summary>
        /// Closing first shuts any reader left open by an earlier Execute before the command runs
        /// again. It returns this so calls can be chained, e.g. new DataReader(cmd).Execute().
        /// </summary>
        public DataReader Execute()
        {
            Close();
            m_reader = m_command.ExecuteReader();
            return this;
        }
        /// <summary>
        /// Closes without disposing, and does nothing if no reader was ever created or the reader
        /// is already closed.
        /// </summary>
        public void Close()
        {
            if (m_reader != null && !m_reader.IsClosed)
            {
                m_reader.Close();
            }
        }

        /// <summary>
        /// Reads one more row, and returns with or without data
        /// </summary>
        /// <returns></returns>
        public bool Read()
        {
            // Needs Execute first. It passes straight to the reader, without the open check and
            // exception wrapping that the Read* methods use.
            return m_reader.Read();
        }
        /// <summary>
        /// Advances to the next resultset, and returns with or without data
        /// </summary>
        /// <returns></returns>
        public bool NextResult()
        {
            return m_reader.NextResult();
        }

        /// <summary>
        /// Will return True if the current row has a null value for the specified columnName
        /// </summary>
        /// <param name="columnName"></param>
        /// <returns></returns>
        public bool IsDBNull(string columnName)
        {
            // Looks the column up by name in the current row; what an unknown name does is up to
            // the underlying reader.
            if( m_reader[ columnName] is DBNull )
            {
                return true;
            }
            return false;
        }

        public bool ReadBoolean(string columnName)
        {
            return ReadBoolean(columnName, false);
        }
        /// <summary>
        /// Pattern shared by the Read*(name, default) methods that follow: DBNull returns
        /// defaultValue, a closed reader or a failed conversion becomes a DataException, and values
        /// go through Convert with CultureInfo.CurrentUICulture.
        /// </summary>
        public bool ReadBoolean( string columnName, bool defaultValue)
        {
            bool retValue = defaultValue;
            try
            {
                if (!m_reader.IsClosed)
                {
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        retValue = Convert.ToBoolean( m_reader[columnName], CultureInfo.CurrentUICulture);
                    }
                }
                else
                {
                    // Thrown inside the try, so callers receive it wrapped in a DataException
                    // rather than as this Exception.
                    throw new Exception("Datareader Not Open");
                }
            }
            catch (Exception ex)
            {
                // Traces the full exception and then replaces it. Only the message text carries
                // over into the new DataException; the original is not attached as the inner
                // exception.
                Trace.WriteLine(ex.ToString());
                throw new DataException("DBCommand.Reader.ReadString Exception: " + ex.Message);
            }
            return retValue;
        }
		/// <summary>
		/// DBNull becomes string.Empty, not null.
		/// </summary>
		public string ReadString( string columnName)
        {
            return ReadString(columnName, string.Empty);
        }
        public string ReadString( string columnName, string defaultValue)
        {
            string retValue = defaultValue;
            try
            {
                if (!m_reader.IsClosed)
                {
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        retValue = Convert.ToString( m_reader[columnName], CultureInfo.CurrentUICulture);
                    }
                }
                else
                {
                    throw new Exception("Datareader Not Open");
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DBCommand.Reader.ReadString Exception: " + ex.Message);
            }
            return retValue;
        }
        /// <summary>
        /// The one-argument form returns -1 for DBNull, so a stored -1 and a null look the same to
        /// the caller.
        /// </summary>
        public int ReadInt32(string columnName)
        {
            return ReadInt32(columnName, -1);
        }
        public int ReadInt32( string columnName, int defaultValue)
        {
            int retValue = defaultValue; ;
            try
            {
                if (m_reader.IsClosed)
                {
                    throw new DataException("Datareader Not Open");
                }
                if (m_reader[columnName] != DBNull.Value)
                {
                    retValue = Convert.ToInt32(m_reader[columnName], CultureInfo.CurrentUICulture);
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DataReader.ReadInt Exception: " + ex.Message);
            }
            return retValue;
        }
        /// <summary>
        /// Same as ReadInt32: -1 stands for DBNull.
        /// </summary>
        public long ReadInt64(string columnName)
        {
            return ReadInt64(columnName, -1L);
        }
        public long ReadInt64(string columnName, long defaultValue)
        {
            long retValue = defaultValue;
            try
            {
                if (m_reader.IsClosed)
                {
                    throw new DataException("Datareader Not Open");
                }
                if (m_reader[columnName] != DBNull.Value)
                {
                    retValue = Convert.ToInt64(m_reader[columnName], CultureInfo.CurrentUICulture);
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DataReader.ReadInt Exception: " + ex.Message);
            }
            return retValue;
        }
        public decimal ReadDecimal(string columnName)
        {
            // DBNull reads as zero.
            return ReadDecimal(columnName, decimal.Zero);
        }
        public decimal ReadDecimal( string columnName, decimal defaultValue)
        {
            decimal retValue = defaultValue;
            try
            {
                if (m_reader.IsClosed)
                {
                    throw new DataException("Datareader Not Open");
                }
                if (m_reader[columnName] != DBNull.Value)
                {
                    retValue = Convert.ToDecimal(m_reader[columnName], CultureInfo.CurrentUICulture);
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DataReader.ReadDecimal Exception: " + ex.Message);
            }
            return retValue;
        }
        /// <summary>
        /// Reads a DBDate column value
        /// </summary>
        /// <param name="columnName"></param>
        /// <returns></returns>
        public DateTime ReadDateTime(string columnName)
        {
            // DBNull reads as DateTime.MinValue.
            return ReadDateTime(columnName, DateTime.MinValue);
        }
        public DateTime ReadDateTime(string columnName, DateTime defaultValue)
        {
            DateTime date = defaultValue;
            try
            {
                if (!m_reader.IsClosed)
                {
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        date = Convert.ToDateTime(m_reader[columnName], CultureInfo.CurrentUICulture );
                    }
                }
                else
                {
                    throw new ApplicationException("Datareader Not Open");
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DataReader.ReadDateTime Exception: " + ex.Message);
            }
            return date;
        }

        public byte[] ReadBytes(string columnName)
        {
            // DBNull gives null here, so callers must check the result.
            return ReadBytes(columnName, null );
        }
        public byte[] ReadBytes(string columnName, byte[] defaultValue)
        {
            byte[] retValue = defaultValue;
            try
            {
                if (!m_reader.IsClosed)
                {
                    if (m_reader[columnName] != DBNull.Value)
                    {
                       // A cast, not a conversion: a column holding anything other than a byte
                       // array throws InvalidCastException, which the catch turns into a
                       // DataException.
                       retValue = (byte[])m_reader[columnName];
                    }
                }
                else
                {
                    throw new ApplicationException("Datareader Not Open");
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DataReader.ReadBytes Exception: " + ex.Message);
            }
            return retValue;
        }
        /// <summary>
        /// Has no try/catch, unlike the other readers: the closed-reader check throws
        /// ApplicationException directly, and Enum.Parse errors pass through unchanged. The value
        /// is read as text, so it may be a member name or a number in text form. An empty string
        /// also returns defaultValue.
        /// </summary>
        public Enum ReadEnum(string columnName, Type enumType, Enum defaultValue)
        {
            if (m_reader.IsClosed)
            {
                throw new ApplicationException("DataReader not open");
            }
            if (m_reader[columnName] == DBNull.Value)
            {
                return defaultValue;
            }
            string strValue = ReadString(columnName, string.Empty);
            if (strValue.Length == 0)
            {
                return defaultValue;
            }
            // The two-argument Enum.Parse is case-sensitive.
            return (Enum)Enum.Parse(enumType, strValue);
        }

        /// <summary>
        /// Reads a datetime from an int
        /// </summary>
        /// <param name="columnName"></param>
        /// <returns></returns>
        public DateTime ReadDateInt(string columnName)
        {
            // For columns that hold dates packed as yyyymmdd integers; DBNull gives
            // DateTime.MinValue.
            return ReadDateInt(columnName, DateTime.MinValue);
        }
        public DateTime ReadDateInt(string columnName, DateTime defaultValue)
        {
            DateTime date = defaultValue;
            try
            {
                if (!m_reader.IsClosed)
                {
                    // DBNull leaves the given default value in place.
                    int dateInt = 0;
                    // Only a non-null value goes through DateTimeFromInt. DBNull keeps
                    // defaultValue, while a stored zero or negative number yields
                    // DateTime.MinValue whatever the default is.
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        dateInt = Convert.ToInt32(m_reader[columnName], CultureInfo.CurrentUICulture);
                        date = DateTimeFromInt(dateInt);
                    }
                }
                else
                {
                    throw new ApplicationException("Datareader Not Open");
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DataReader.ReadDateInt Exception: " + ex.Message);
            }
            return date;
        }
        /// <summary>
        /// Splits the number from the right. With dateInt = Y*10000 + M*100 + D, the first % 100
        /// gives D, the next gives M, and what remains is Y. Out-of-range parts make the DateTime
        /// constructor throw, and ReadDateInt wraps that in a DataException.
        /// </summary>
        private static DateTime DateTimeFromInt(int dateInt)
        {
            // Date format yyyymmdd

            if (dateInt <= 0)
            {
                return DateTime.MinValue;
            }

            int day = dateInt % 100; // get the day
            dateInt = dateInt / 100;
            int month = dateInt % 100;
            dateInt = dateInt / 100;
            int year = dateInt;

            return new DateTime(year, month, day);
        }
        /// <summary>
        /// The returned type follows the runtime type of the value. String, int, uint, DateTime,
        /// decimal and double values are converted and boxed, and DBNull becomes null. Any other
        /// type raises an error that reaches the caller as a DataException.
        /// </summary>
        public object ReadColumn(string columnName)
        {
            object returnValue = null;
            try
            {
                if (m_reader.IsClosed)
                {
                    throw new DataException("Datareader Not Open");
                }
                // The type comes from the current value itself, so a null field is seen as DBNull
                // and handled by that branch, whatever the column's declared type is.
                Type columnType = m_reader[columnName].GetType();
                if (columnType == typeof(string))
                {
                    if (m_reader[columnName] != DBNull.Value)
                    {

                        returnValue = Convert.ToString(m_reader[columnName], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(int))
                {
                    returnValue = 0;
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        returnValue = Convert.ToInt32(m_reader[columnName], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(UInt32))
                {
                    returnValue = (UInt32)0;
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        returnValue = Convert.ToUInt32(m_reader[columnName], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(DateTime))
                {
                    returnValue = default(DateTime);
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        returnValue = Convert.ToDateTime(m_reader[columnName], CultureInfo.CurrentUICulture);
                    }
                    else
                    {
                        returnValue = DateTime.MinValue;
                    }
                }
                else if (columnType == typeof(decimal))
                {
                    returnValue = 0;
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        returnValue = Convert.ToDecimal(m_reader[columnName], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(double))
                {
                    returnValue = (double)0;
                    if (m_reader[columnName] != DBNull.Value)
                    {
                        returnValue = Convert.ToDouble(m_reader[columnName], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(DBNull))
                {
                    returnValue = null;
                }
                else
                {
                    throw new ApplicationException(string.Format(CultureInfo.CurrentUICulture, "Unhandled database type ({0}) for column '{1}' in unknown query", columnType.ToString(), columnName));
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DBCommand.Reader.ReadDateTime Exception: " + ex.Message);
            }
            return returnValue;
        }
        /// <summary>
        /// Same dispatch as ReadColumn, but selects the column by its zero-based ordinal instead of
        /// by name.
        /// </summary>
        public object ReadColumnByIndex(int columnIndex)
        {
            object returnValue = null;
            try
            {
                if (m_reader.IsClosed)
                {
                    throw new DataException("Datareader Not Open");
                }
                Type columnType = m_reader[columnIndex].GetType();
                if (columnType == typeof(string))
                {
                    if (m_reader[columnIndex] != DBNull.Value)
                    {

                        returnValue = Convert.ToString(m_reader[columnIndex], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(int))
                {
                    returnValue = 0;
                    if (m_reader[columnIndex] != DBNull.Value)
                    {
                        returnValue = Convert.ToInt32(m_reader[columnIndex], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(UInt32))
                {
                    returnValue = (UInt32)0;
                    if (m_reader[columnIndex] != DBNull.Value)
                    {
                        returnValue = Convert.ToUInt32(m_reader[columnIndex], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(DateTime))
                {
                    returnValue = default(DateTime);
                    if (m_reader[columnIndex] != DBNull.Value)
                    {
                        returnValue = Convert.ToDateTime(m_reader[columnIndex], CultureInfo.CurrentUICulture);
                    }
                    else
                    {
                        returnValue = DateTime.MinValue;
                    }
                }
                else if (columnType == typeof(decimal))
                {
                    returnValue = 0;
                    if (m_reader[columnIndex] != DBNull.Value)
                    {
                        returnValue = Convert.ToDecimal( m_reader[columnIndex], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(double))
                {
                    returnValue = (double)0;
                    if (m_reader[columnIndex] != DBNull.Value)
                    {
                        returnValue = Convert.ToDouble(m_reader[columnIndex], CultureInfo.CurrentUICulture);
                    }
                }
                else if (columnType == typeof(DBNull))
                {
                    returnValue = null;
                }
                else
                {
                    throw new ApplicationException(string.Format(CultureInfo.CurrentUICulture, "Unhandled database type ({0}) for column '{1}' in unknown query", columnType.ToString(), columnIndex));
                }
            }
            catch (Exception ex)
            {
                Trace.WriteLine(ex.ToString());
                throw new DataException("DBCommand.Reader.ReadDateTime Exception: " + ex.Message);
            }
            return returnValue;
        }

        /// <summary>
        /// Dispose pattern: finalization is suppressed because the reader has already been released
        /// here.
        /// </summary>
        public void Dispose()
        {
            this.Dispose( true );
            GC.SuppressFinalize( this );
        }
        /// <summary>
        /// Only disposeManagedResources=true releases the reader. The flag is set on both paths, so
        /// repeated calls do nothing.
        /// </summary>
        protected virtual void Dispose( bool disposeManagedResources )
        {
            if (!m_disposed)
            {
                if (disposeManagedResources)
                {
                    if (m_reader != null)
                    {
                        m_reader.Dispose();
                        // Clearing the field means a later Close sees null and does not touch the
                        // released reader.
                        m_reader = null;
                    }
                }
                m_disposed = true;
            }
        }
    }
}

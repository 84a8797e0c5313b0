/*
 * Wraps a profiled command with helpers. dalParam fills in one new parameter per call, dalOutParam
 * reads output values back, and Dispose releases the connection together with the command.
 * Parameters must be added before execution, and output values only exist after it.
 */
using System;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using Glimpse.Ado.AlternateType;

namespace Benchmark.Core.Database

{
	public class dalCommand : GlimpseDbCommand, IDisposable
	{
		public dalCommand(DbCommand comd, GlimpseDbConnection conn) : base(comd, conn) { }

		/// <summary>
		/// Every read creates and attaches a new parameter, so reading this property twice adds two
		/// parameters. Use the returned dalParam once.
		/// </summary>
		public dalParam NewParameter
		{
			get
			{
				var p = base.CreateParameter();
				var dalparam = new dalParam(p);
				this.Parameters.Add(p);
				return dalparam;
			}
		}

		/// <summary>
		/// Returns a new reader over this command's parameters on each read.
		/// </summary>
		public dalOutParam Output
		{
			get { return new dalOutParam(this); }
		}

		/// <summary>
		/// Null gives false through Convert. DBNull, a non-convertible value or any execution error
		/// is swallowed and also gives false.
		/// </summary>
		public bool ExecuteScalarBool()
		{
			var ret = false;
			try
			{
				ret = Convert.ToBoolean(this.ExecuteScalar());
			}
			catch
			{
			}
			return ret;
		}

		/// <summary>
		/// Errors and DBNull both yield 0, so a failed query cannot be told apart from a zero
		/// result.
		/// </summary>
		public int ExecuteScalarInt()
		{
			var ret = 0;
			try
			{
				ret = Convert.ToInt32(this.ExecuteScalar());
			}
			catch
			{
			}
			return ret;
		}

		/// <summary>
		/// Disposes the connection first, then the command itself.
		/// </summary>
		public void Dispose()
		{
			Connection.Dispose();
			base.Dispose();
		}

    }

	public class dalOutParam
	{
		private DbCommand _com;

		public dalOutParam(DbCommand com)
		{
			_com = com;
		}

		public int GetOutInt32(string name)
		{
			int value = 0;
			try
			{
				value = Convert.ToInt32(_com.Parameters[name.Replace("@", "")].Value);
			}
			catch { }

			return value;
		}
	}

	public class dalParam
	{
		private DbParameter _param;

		public dalParam(DbParameter param)
		{
			_param = param;
		}

		public void Parameter(string param, object val)
		{
			_param.ParameterName = param.Replace("@", "");
			_param.Value = val;
		}

		public void Int32Parameter(string param, int val)
		{
			_param.DbType = DbType.Int32;
			_param.ParameterName = param.Replace("@", "");
			_param.Value = val;
		}

		public void Int64Parameter(string param, long val)
		{
			_param.DbType = DbType.Int64;
			_param.ParameterName = param.Replace("@", "");
			_param.Value = val;
		}

		/// <summary>
		/// A null string is stored as DBNull.Value.
		/// </summary>
		public void StringParameter(string param, string val)
		{
			_param.DbType = DbType.String;
			_param.ParameterName = param.Replace("@", "");
			if (val == null)
				_param.Value = DBNull.Value;
			else
				_param.Value = val;
		}

		public void DateTimeParameter(string param, DateTime val)
		{
			_param.DbType = DbType.DateTime;
			_param.ParameterName = param.Replace("@", "");
			_param.Value = val;
		}

		public void BoolParameter(string param, bool val)
		{
			_param.DbType = DbType.Boolean;
			_param.ParameterName = param.Replace("@", "");
			_param.Value = val;
		}

        /// <summary>
        /// This sets Value to DBNull.Value, and no DbType is set.
        /// </summary>
        public void NullParameter(string param)
        {
            _param.ParameterName = param.Replace("@", "");
            _param.Value = DBNull.Value;
        }

        public void DecimalParameter(string param, decimal val)
        {
            _param.DbType = DbType.Decimal;
            _param.ParameterName = param.Replace("@", "");
            _param.Value = val;
        }

        public void BinaryParameter(string param, byte[] val)
        {
            _param.DbType = DbType.Binary;
            _param.ParameterName = param.Replace("@", "");
            _param.Value = val;
        }

        /// <summary>
        /// Sets only the direction and type. Read the result with Output.GetOutInt32 after
        /// execution.
        /// </summary>
        public void Int32OutParameter(string param)
        {
            _param.DbType = DbType.Int32;
            _param.Direction = ParameterDirection.Output;
            _param.ParameterName = param.Replace("@", "");
        }

        public void Int32InOutParameter(string param, int val)
        {
            _param.DbType = DbType.Int32;
            _param.Direction = ParameterDirection.InputOutput;
            _param.ParameterName = param.Replace("@", "");
            _param.Value = val;
        }
    }
}

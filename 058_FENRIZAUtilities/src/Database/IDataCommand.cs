#pragma warning disable 1591

using System;
using System.Data;
using System.Data.SqlClient;

namespace FENRIZA.Utilities.Database {
	/// <summary>
	/// The interface exposed by the DataCommand class for the other DataModule classes to use.
	/// </summary>
	internal interface IDataCommand {
		#region Properties---------------------------------------------
		/// <summary>
		/// Gets a DataReader for the database. A new connection is made to retrieve the
		/// data from the database. The connection will be closed when the reader is closed.
		/// It is important to close the reader when you are done with it in order to make sure that
		/// the connection is closed.
		/// </summary>
		DataReader Reader { get; }

		/// <summary>
		/// When the command has been executed, the output contains any data that was returned
		/// from the database command.
		/// </summary>
		DataOutputParameter Output { get; }

		/// <summary>
		/// The text of the database command
		/// </summary>
		string CommandText { get; set; }

		/// <summary>
		/// Gets or sets the command type (Stored Procedure, Stored Function, Sql Text)
		/// </summary>
		CommandType CommandType { get; set; }

		/// <summary>
		/// The connection object for the database connection
		/// 
		/// USE WITH CAUTION.
		/// </summary>
		IDbConnection Connection { get; }

		/// <summary>
		/// This is a collection of all of the DataCommandParameters in the Command Object.
		/// </summary>
		IDataParameterCollection Parameters { get; }

		/// <summary>
		/// The underlying IDbCommand object
		/// </summary>
		IDbCommand SqlCommand { get; }

		/// <summary>
		/// The underlying IDbTransaction associated with the connection.
		/// </summary>
		IDbTransaction Transaction { get; set; }

		/// <summary>
		/// Gets a new DataCommandParameter object.
		/// </summary>
		DataParameter NewParameter { get; }

		/// <summary>
		/// Gets/sets the seconds that the command will wait to receive a response
		/// from the database.
		/// </summary>
		int CommandTimeout { get; set; }
		#endregion

		#region Methods-------------------------------------------------
		/// <summary>
		/// Executes the command and returns a DataReader object.
		/// </summary>
		/// <returns>Returns a DataReader for retrieving information from the database.</returns>
		DataReader ExecuteReader();

		/// <summary>
		/// Performs a database query and returns the number of rows affected.
		/// </summary>
		/// <returns>Returns the number of rows affection in a database query.</returns>
		int ExecuteNonQuery();

		/// <summary>
		/// Performs a database query that returns a single value to the caller from
		/// the first row and first column of the database results.  If the value returned
		/// is not nullable, then you can cast the value to the appropriate type.
		/// </summary>
		/// <param name="type">The type of Enum to be executed</param>
		/// <param name="defaultValue">The Enum to return if the Enum returned is not valid.</param>
		/// <returns>Returns the data type requested from the database value.</returns>
		System.Enum ExecuteScalarEnum(Type type, System.Enum defaultValue);

		/// <summary>
		/// Performs a database query that returns a single value to the caller from
		/// the first row and first column of the database results.
		/// </summary>
		/// <returns>Returns integer value from the database result.  Cast the value
		/// (object) to the database type even if the database result set can only
		/// return integer values.</returns>
		int ExecuteScalarInt();

		/// <summary> 
		/// Performs a database query that returns a single value to the caller from
		/// the first row and first column of the database results.
		/// </summary>
		/// <returns>Returns an Int64 value from the database result.  Cast the value
		/// (object) to the database type even if the database result set can only
		/// return Int64 values.</returns>
		long ExecuteScalarInt64();

		/// <summary>
		/// Performs a database query that returns a single value to the caller from
		/// the first row and first column of the database results.
		/// </summary>
		/// <returns>Returns the first column of the first row of the database result
		/// as an object type.</returns>
		object ExecuteScalar();

		/// <summary>
		/// Sets or resets the commands text to the expression passed in.
		/// </summary>
		/// <param name="commandText">The command text for the select statement.</param>
		void SetCommandText(string commandText);

		/// <summary>
		/// Sets or resets the commands text to the expression passed in.
		/// </summary>
		/// <param name="commandText">The command text for the select statement.</param>
		/// <param name="resetParameterList">WARNING:  When True this will clear the parameter list on the current command.
		/// False will not change the parameter list.</param>
		void SetCommandText(string commandText, bool resetParameterList);

		/// <summary>
		/// Resets the command text parameter to the expression provided and also
		/// allows the caller to signal that the command to be executed is a stored
		/// procedure.
		/// </summary>
		/// <param name="commandText">The command text for the select statement.</param>
		/// <param name="resetParameterList">WARNING:  When True this will clear the parameter list on the current command.
		/// False will not change the parameter list.</param>
		/// <param name="setAsStoredProcedure">WARNING:  When True this will set the CommandType to StoredProcedure.  If this is False,
		/// the method will not set the CommandType to Text.  If you wish the method to set the CommandType back to Text use
		/// the other overloads of this method to handle the behavior in the way you see fit.</param>
		void SetCommandText(string commandText, bool resetParameterList, bool setAsStoredProcedure);

		/// <summary>
		/// Defines an atomic database statement (i.e. Adds, Updates, and Deletes) that can
		/// be "thrown away" if a problem occurs half-way through a database operation when
		/// a certain "condition" is met.
		/// </summary>
		void BeginTransaction();

		/// <summary>
		/// Flush any changes made during a transaction out to the database.
		/// </summary>
		void Commit();

		/// <summary>
		/// Cancel any changes that have been made during a transaction.
		/// </summary>
		void RollBack();

		/// <summary>
		/// Returns a filled Array of Objects
		/// </summary>
		/// <param name="type">A Type Object for the Object that you want to create</param>
		/// <returns></returns>
		object[] GetList(Type type);
		#endregion

		/// <summary>
		/// Releases resources
		/// </summary>
		void Dispose();
	}
}

using System;
using System.Globalization ;
using System.Data ;

namespace FENRIZA.AppServices.Database
{
	/// <summary>
	/// Represents an output parameter to be used in a command object.
	/// </summary>
	public class DataOutputParameter
	{
		/// <summary>
		/// Holds a collection of IDataParameter objects.
		/// </summary>
		IDataParameterCollection m_parameters =null;

		/// <summary>
		/// Initializes a new instance of the DataOutputParameter class.
		/// </summary>
		/// <param name="parameters">A collection of calculated output parameters.</param>
		public DataOutputParameter(IDataParameterCollection parameters)
		{
			// The collection is kept by reference, so values read later reflect whatever the
			// command wrote after execution.
			m_parameters = parameters ;
		}

		/// <summary>
		/// Gets the return value of a stored procedure to which an output parameter was added.
		/// </summary>
		public int ReturnValue
		{
			// Reads the parameter named "RETURN_VALUE", which DataParameter.ReturnParameter
			// creates; without that call the lookup fails.
			get 
			{  
				// Any failure here, including a missing parameter or a non-numeric value, is
				// reported with the same null-value message and the original exception is
				// discarded.
				try {
					return Convert.ToInt32(((IDataParameter)m_parameters["RETURN_VALUE"]).Value,
						CultureInfo.CurrentUICulture);
				}
				catch  {
					throw new Exception("GetReturnValue: Stored procedure return value is null.\n");
				}
			}
		}

		/// <summary>
		/// Gets the SQL return code from a stored procedure.
		/// </summary>
		public string SqlReturnCode
		{
			get 
			{  
				try {
					// Requires an output parameter named "@errCode" on the command; a DBNull value
					// yields an empty string rather than an error.
					return( this.GetOutString("@errCode") );
				}
				catch {
					throw new Exception("GetSqlReturnVal: Stored procedure return value is null.\n");
				}
			}
		}

		/// <summary>
		/// Gets the SQL return message from a stored procedure.
		/// </summary>
		public string SqlReturnMessage
		{
			get 
			{  
				// Unlike SqlReturnCode this is not wrapped, so a missing "@errDesc" parameter
				// surfaces as the DataException thrown by GetOutString.
				return( this.GetOutString("@errDesc") ); 
			}
		}

		/// <summary>
		/// This method extracts a specified output parameter as int from a stored procedure.
		/// </summary>
		/// <param name="outParameterName">The name of the parameter as it exists in the stored procedure definition.</param>
		/// <example>GetOutInt32("@out_param");</example>
		/// <returns>An int base output parameter returned from a stored procedure.</returns>
		public int GetOutInt32( string outParameterName )
		{
			
			// -1 is returned unchanged when the parameter holds DBNull, so callers cannot tell a
			// database null from a real -1 output value.
			int outInt= -1 ;
			try 
			{
				// The parameter is looked up by name twice; a name that is not in the collection
				// fails here and surfaces as a DataException, not as a null value.
				if ( ((IDataParameter)m_parameters[outParameterName]).Value != DBNull.Value )
				{
					// Conversion uses the current UI culture, so a string value like "1,000"
					// parses differently depending on the thread's UI language.
					outInt = Convert.ToInt32(((IDataParameter)m_parameters[outParameterName]).Value, CultureInfo.CurrentUICulture );
				}		  
			}
			catch(Exception ex) 
			{ 
				//log error
				System.Diagnostics.Trace.WriteLine(ex.ToString());
				throw new DataException("DBCommand.Output.GetOutInt Exception: " + ex.Message );
			}
			
			return( outInt ) ;
		}		

		/// <summary>
		/// This method extracts a specified output parameter as string from a stored procedure.
		/// </summary>
		/// <param name="outParameterName">The name of the parameter as it exists in the stored procedure definition.</param>
		/// <example>GetOutString("@error_param");</example>
		/// <returns>A string base output parameter returned from a stored procedure.</returns>
		public string GetOutString( string outParameterName)
		{
			// A DBNull output comes back as string.Empty, so an empty string from the procedure
			// and a database null look the same to the caller.
			string outString= string.Empty ;
			try 
			{
				if ( ((IDataParameter)m_parameters[outParameterName]).Value != DBNull.Value )
				{
					outString = Convert.ToString(((IDataParameter)m_parameters[outParameterName]).Value, CultureInfo.CurrentUICulture );
				}		  
			}
			catch(Exception ex) 
			{ 
				System.Diagnostics.Trace.WriteLine(ex.ToString());
				throw new DataException("DBCommand.Output.GetOutString Exception: " + ex.Message );
			}
			
			return( outString ) ;
		}

		/// <summary>
		/// This method extracts a specified output parameter as DateTime from a stored procedure.
		/// </summary>
		/// <param name="outParameterName">The name of the parameter as it exists in the stored procedure definition.</param>
		/// <example>GetOutDateTime("@date_param");</example>
		/// <returns>A DateTime base output parameter returned from a stored procedure.</returns>
		public DateTime GetOutDateTime( string outParameterName)
		{
			// DateTime.MinValue stands for a database null; callers compare against it to detect a
			// missing date.
			DateTime outDateTime= DateTime.MinValue ;
			try 
			{
				if ( ((IDataParameter)m_parameters[outParameterName]).Value != DBNull.Value )
				{
					// A string value is parsed with the current UI culture, so "03/04/2024" gives
					// March 4 under one culture and April 3 under another.
					outDateTime = Convert.ToDateTime(((IDataParameter)m_parameters[outParameterName]).Value, CultureInfo.CurrentUICulture );
				}		  
			}
			catch(Exception ex) 
			{ 
				System.Diagnostics.Trace.WriteLine(ex.ToString());
				throw new DataException("DBCommand.Output.GetOutDateTime Exception: " + ex.Message );
			}
			
			return( outDateTime ) ;
		}


	}
}

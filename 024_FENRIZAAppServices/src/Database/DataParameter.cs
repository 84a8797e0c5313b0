using System;
using System.Data ;

namespace FENRIZA.AppServices.Database
{
	/// <summary>
	/// Used to create a parameter for an IDbCommand object. 
	/// </summary>
	/// <remarks>Adds the parameter created in the parameter collection for the parameter specified.</remarks>
	public class DataParameter
	{
		/// <summary>
		/// Holds an IDbCommand pre-configured to make calls.
		/// </summary>
		private IDbCommand m_command ;

		/// <summary>
		/// Initializes a new instance of the DataParameter class.
		/// </summary>
		/// <param name="command">An IDbCommand object already configured and instantiated.</param>
		public DataParameter(IDbCommand command)
		{
			// Every parameter built by this object is appended to this command's Parameters
			// collection, in the order the methods are called.
			m_command = command ;
		}

		#region Input Parameters
		
		#region Strings

		/// <summary>
		/// Create a new parameter as a string.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The value to pass in as the parameter.</param>
		public void StringParameter( string parameterName, string parameter )
		{
			// A size of 0 is passed through as the parameter Size; providers may then infer the
			// size from the value.
			StringParameter( parameterName, parameter, 0, ParameterDirection.Input ) ;
		}

		/// <summary>
		/// Create a new parameter as a string (With size).
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The value to pass in as the parameter.</param>
		/// <param name="parameterSize">The max size of this string.</param>
		public void StringParameter( string parameterName, string parameter, int parameterSize )
		{
			StringParameter( parameterName, parameter, parameterSize, ParameterDirection.Input ) ;
		}

		/// <summary>
		/// Create the "RETURN_VALUE" parameter as an int return value.
		/// </summary>
		public void ReturnParameter()
		{
			// The name "RETURN_VALUE" must match the key DataOutputParameter.ReturnValue reads, so
			// both sides change together.
			Int32Parameter( "RETURN_VALUE", 0, ParameterDirection.ReturnValue ) ;
		}

		/// <summary>
		/// Create a new parameter as a string return value.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterSize">The max size of this string.</param>
		public void StringReturnParameter( string parameterName, int parameterSize )
		{
			// Passes null as the value, but the value is only assigned for Input and InputOutput
			// directions, so it is never used here.
			StringParameter( parameterName, null, parameterSize, ParameterDirection.ReturnValue ) ;
		}
		
		/// <summary>
		/// Create a new parameter as a string.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterSize">The max size of this string.</param>
		/// <param name="direction">The direction of the parameter.</param>
		protected void StringParameter( string parameterName, string parameter, int parameterSize, ParameterDirection direction )
		{
			try
			{
				// The parameter is created by the command itself so it matches the command's
				// provider type.
				IDbDataParameter p = m_command.CreateParameter() ;
			
				p.ParameterName = parameterName ;
				p.DbType		= DbType.String ;
				// Size is the maximum length in characters for strings; an output string larger
				// than this is truncated by the provider.
				p.Size			= parameterSize ;
				p.Direction		= direction ;
			
				// The parameter is added before its value is set; the value assignment below still
				// applies because the same object is referenced in the collection.
				m_command.Parameters.Add( p ) ;
				
				// Output and ReturnValue parameters get no value because the database supplies it
				// after execution.
				if ((direction == ParameterDirection.Input) || 
					(direction == ParameterDirection.InputOutput))
				{
					// A null string must become DBNull.Value, since a null Value is treated by
					// providers as an unset parameter rather than a database NULL.
					if ( parameter != null )
					{ 
						p.Value = parameter ; 
					}
					else
					{
						p.Value = DBNull.Value ;
					}
				}
			}
			catch (Exception ex)
			{
				// Wraps the provider error in an ApplicationException that names the parameter,
				// keeping only the inner message.
				throw new ApplicationException( "DataCommand.NewParameter.StringParam Exception: \n" +
					"Unable to create new VarChar parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}

		#endregion Strings

		#region Output Parameters

		/// <summary>
		/// Create a new parameter with direction Output as a string.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterSize">The max size of this string.</param>
		public void StringOutParameter( string parameterName, int parameterSize )
		{
			// Output strings need a size so the provider can allocate a buffer for the returned
			// text.
			StringParameter( parameterName, null, parameterSize, ParameterDirection.Output ) ;
		}

		/// <summary>
		/// Create a new parameter with direction InputOutput and initial value parameter.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The base value of parameter.</param>
		/// <param name="parameterSize">The max size of this string.</param>
		public void StringInOutParameter( string parameterName, string parameter, int parameterSize )
		{
			StringParameter( parameterName, parameter, parameterSize, ParameterDirection.InputOutput ) ;
		}

		/// <summary>
		/// Create a new parameter with direction InputOutput and null vlaue.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterSize">The max size of this string.</param>
		public void StringInOutParameter( string parameterName, int parameterSize )
		{
			// The in-out value starts as DBNull because a null string is converted in the shared
			// builder.
			StringParameter( parameterName, null, parameterSize, ParameterDirection.InputOutput ) ;
		}

		#endregion Output Parameters

		#endregion Strings

		#region Byte Arrays

		#region Input Parameters

		/// <summary>
		/// Create a new parameter as a byte array.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The value to pass in as the parameter.</param>
		public void BinaryParameter( string parameterName, byte[] parameter )
		{
			BinaryParameter( parameterName, parameter, ParameterDirection.Input ) ;
		}

		#endregion Input Parameters

		#region Output Parameters

		/// <summary>
		/// Create a new parameter as a byte array with direction Output.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void BinaryOutParameter( string parameterName )
		{
			// Output binary parameters get no Size, so how much data comes back depends on the
			// provider's defaults.
			BinaryParameter( parameterName, null, ParameterDirection.Output ) ;
		}

		/// <summary>
		/// Create a new parameter as a byte array with a direction InputOutput.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The base value to pass in as the parameter.</param>
		public void BinaryInOutParameter( string parameterName, byte[] parameter )
		{
			BinaryParameter( parameterName, parameter, ParameterDirection.InputOutput ) ;
		}

		/// <summary>
		/// Create a new parameter as a byte array with a direction InputOutput.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void BinaryInOutParameter( string parameterName )
		{
			BinaryParameter( parameterName, null, ParameterDirection.InputOutput ) ;
		}

		#endregion Output Parameters

		/// <summary>
		/// Create a new parameter as a byte array.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The value to pass in as the parameter.</param>
		/// <param name="direction">The direction of the parameter.</param>
		public void BinaryParameter( string parameterName, byte[] parameter, ParameterDirection direction )
		{
			try
			{
				// Unlike the string builder, the value is set before the parameter is added to the
				// command.
				IDbDataParameter param = m_command.CreateParameter() ;
			
				param.ParameterName	= parameterName ;
				param.DbType		= DbType.Binary ;
				param.Direction		= direction ;
			
				if ((direction == ParameterDirection.Input) || 
					(direction == ParameterDirection.InputOutput))
				{
					// A null byte array is converted to DBNull, as in the string path.
					param.Value = ( parameter != null ) ? parameter : DBNull.Value ;
				}

				// Added last, so if setting a property throws, nothing is left in the command's
				// collection.
				m_command.Parameters.Add( param ) ;
			}
			catch (Exception ex)
			{
				throw new Exception( "DBCommand.NewParameter.BinaryParameter Exception: \n" +
					"Unable to create Int parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}

		#endregion Byte Arrays

		#region Ints

		/// <summary>
		/// Create a new parameter as a int.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The value to pass in as the parameter.</param>
		public void Int32Parameter( string parameterName, int parameter )
		{
			// Input ints always carry a value; there is no way through this overload to pass a
			// database null.
			Int32Parameter( parameterName, parameter, ParameterDirection.Input ) ;
		}

		/// <summary>
		/// Create a new return value parameter as an int.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <remarks>Int returnValParam does not require a parameter value due to it's return type.</remarks>
		public void NewInt32ReturnParameter( string parameterName )
		{
			// The 0 is ignored because ReturnValue parameters are never given a value.
			Int32Parameter( parameterName, 0, ParameterDirection.ReturnValue ) ;
		}


		#region Output Parameters

		/// <summary>
		/// Create a new parameter as a int with a direction Output.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void Int32OutParameter( string parameterName )
		{
			// The 0 placeholder is dropped for Output direction; the value comes from the
			// procedure.
			Int32Parameter( parameterName, 0, ParameterDirection.Output ) ;
		}

		/// <summary>
		/// Creates a new paramter as int with a direction InputOutput and an initial value parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the store procedure. Ex: "@result_param".</param>
		/// <param name="parameter">The base value of the parameter.</param>
		public void Int32InOutParameter( string parameterName, int parameter )
		{
			Int32Parameter( parameterName,  parameter, ParameterDirection.InputOutput ) ;
		}

		/// <summary>
		/// Creates a new paramter as int with a direction InputOutput.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the store procedure. Ex: "@result_param".</param>
		public void Int32InOutParameter( string parameterName )
		{
			// Starts the in-out value at 0, not DBNull, so the procedure sees a real zero on
			// input.
			Int32Parameter( parameterName, 0, ParameterDirection.InputOutput ) ;
		}
    
		#endregion Output Parameters

		/// <summary>
		/// Create a new parameter as a int.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The value to pass in as the parameter.</param>
		/// <param name="direction">The direction of the parameter.</param>
		protected void Int32Parameter( string parameterName, int parameter, ParameterDirection direction )
		{
			try
			{
				IDbDataParameter p = m_command.CreateParameter() ;
			
				p.ParameterName = parameterName ;
				p.DbType		= DbType.Int32 ;
				p.Direction		= direction ;
				
				// The parameter is in the command even if a later step fails, since the add
				// happens before the value is set.
				m_command.Parameters.Add( p ) ;

				if ((direction == ParameterDirection.Input) || 
					(direction == ParameterDirection.InputOutput))
				{
					// The int is boxed into Value; DbType was set above so the provider does not
					// infer a type from it.
					p.Value = parameter ;
				}
			}
			catch ( Exception ex )
			{
				throw new Exception( "DBCommand.NewParameter.Int32Param Exception: \n" +
					"Unable to create Int parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}

		#endregion Ints

		#region Int64 

		/// <summary>
		/// Create a new parameter as a long.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The value to pass in as the parameter.</param>
		public void Int64Parameter( string parameterName, long parameter )
		{
			Int64Parameter( parameterName, parameter, ParameterDirection.Input ) ;
		}

		/// <summary>
		/// Create a new return value parameter as a long.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <remarks>Int returnValParam does not require a parameter value due to it's return type.</remarks>
		public void NewInt64ReturnParameter( string parameterName )
		{
			// The 0 is ignored because ReturnValue parameters are never given a value.
			Int64Parameter( parameterName, 0, ParameterDirection.ReturnValue ) ;
		}


		#region Output Parameters

		/// <summary>
		/// Create a new parameter as a long with a direction Output.
		/// </summary>        
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void Int64OutParameter( string parameterName )
		{
			Int64Parameter( parameterName, 0, ParameterDirection.Output ) ;
		}

		/// <summary>
		/// Creates a new paramter as long with a direction InputOutput and an initial value parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the store procedure. Ex: "@result_param".</param>
		/// <param name="parameter">The base value of the parameter.</param>
		public void Int64InOutParameter(string parameterName, int parameter)
		{
			// Takes an int, which widens to long, so in-out values outside the Int32 range cannot
			// be passed through this overload.
			Int64Parameter( parameterName,  parameter, ParameterDirection.InputOutput ) ;
		}

		/// <summary>
		/// Creates a new paramter as long with a direction InputOutput.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the store procedure. Ex: "@result_param".</param>
		public void Int64InOutParameter(string parameterName)
		{
			// Starts the in-out value at 0, not DBNull, so the procedure sees a real zero on
			// input.
			Int64Parameter( parameterName, 0, ParameterDirection.InputOutput ) ;
		}

		#endregion Output Parameters

		/// <summary>
		/// Create a new parameter as a long.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameter">The value to pass in as the parameter.</param>
		/// <param name="direction">The direction of the parameter.</param>
		protected void Int64Parameter(string parameterName, long parameter, ParameterDirection direction)
		{
			try
			{
				IDbDataParameter p = m_command.CreateParameter() ;
			
				p.ParameterName = parameterName ;
				p.DbType		= DbType.Int64 ;
				p.Direction		= direction ;
				
				m_command.Parameters.Add( p ) ;

				if ((direction == ParameterDirection.Input) || 
					(direction == ParameterDirection.InputOutput))
				{
					p.Value = parameter ;
				}
			}
			catch ( Exception ex )
			{
				// The message text names Int32Param even though this builds an Int64 parameter, so
				// the parameter name is the reliable clue in logs.
				throw new Exception( "DBCommand.NewParameter.Int32Param Exception: \n" +
					"Unable to create Int parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}

		#endregion Int64

		#region NULL Parameters

		/// <summary>
		/// Create a new parameter with a null value.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="direction">The direction of the parameter.</param>
		protected void NullParameter(string parameterName, ParameterDirection direction)
		{
			// No DbType is set, so the provider's default type is used for this null parameter.
			try
			{
				IDbDataParameter p = m_command.CreateParameter() ;
			
				p.ParameterName = parameterName ;
				// DBNull is set for every direction, including Output, where the database
				// overwrites it after execution.
				p.Value			= DBNull.Value ;
				p.Direction		= direction ;
				m_command.Parameters.Add( p ) ;
			}
			catch (Exception ex)
			{
				throw new Exception( "DBCommand.NewParameter.NullParam Exception: \n" +
					"Unable to create null parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}

		/// <summary>
		/// Create a new parameter with a null value.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <remarks>Parameter Direction wiil be input.</remarks>
		public void NullParameter( string parameterName )
		{
			this.NullParameter( parameterName, ParameterDirection.Input ) ;
		}

		/// <summary>
		/// Create a new parameter with a null value for direction output.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void NullOutParameter( string parameterName )
		{
			// Output null parameters carry no Size or DbType, so the provider must infer how to
			// receive the value.
			this.NullParameter( parameterName, ParameterDirection.Output ) ;
		}

		/// <summary>
		/// Create a new parameter with a null value for direction in out.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void NullInOutParameter( string parameterName )
		{
			this.NullParameter( parameterName, ParameterDirection.InputOutput ) ;
		}

		#endregion

		#region Date Time

		#region Input Parameters

		/// <summary>
		/// Create a new date time parameter with a specified DateTime object.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="dtParameter">The DateTime parameter.</param>
		public void DateTimeParameter( string parameterName, DateTime dtParameter)
		{
			this.DateTimeParameter( parameterName, dtParameter, ParameterDirection.Input ) ;
		}

		/// <summary>
		/// Createa a new date time parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void DateTimeParameter( string parameterName)
		{
			// Despite taking no date, this sends a database NULL as input, not the current time or
			// MinValue.
			this.DateTimeParameter( parameterName, ParameterDirection.Input ) ;
		}

		#endregion

		#region Output Parameters

		/// <summary>
		/// Create a new date time parameter as a return value.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void DateTimeReturnParameter( string parameterName)
		{
			this.DateTimeParameter( parameterName, ParameterDirection.ReturnValue ) ;
		}

		/// <summary>
		/// Create a new date time parameter with direction InputOutput and initial value parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="dtParameter">The DateTime parameter.</param>
		public void DateTimeInOutParameter( string parameterName, DateTime dtParameter)
		{
			this.DateTimeParameter( parameterName, dtParameter, ParameterDirection.InputOutput ) ;
		}

		/// <summary>
		/// Create a new date time parameter with direction InputOutput.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void DateTimeInOutParameter( string parameterName)
		{
			this.DateTimeParameter( parameterName, ParameterDirection.InputOutput ) ;
		}

		/// <summary>
		/// Create a new date time parameter with direction Output.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void DateTimeOutParameter( string parameterName)
		{
			this.DateTimeParameter( parameterName, ParameterDirection.Output ) ;
		}

		#endregion

		#region Private
		
		/// <summary>
		/// Create a new date time parameter with a specified DateTime object.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="dtParameter">The DateTime parameter.</param>
		/// <param name="direction">The direction of the parameter.</param>
		protected void DateTimeParameter(string parameterName, DateTime dtParameter, ParameterDirection direction)
		{
			try
			{
				IDbDataParameter p = m_command.CreateParameter() ;
			
				p.ParameterName = parameterName ;
				// DbType.DateTime carries both the date and the time of day.
				p.DbType		= DbType.DateTime ;
				p.Direction		= direction ;
				m_command.Parameters.Add( p ) ;

				if ((direction == ParameterDirection.Input) || 
					(direction == ParameterDirection.InputOutput))
				{
					// DateTime is a value type, so a "no date" input has to go through the
					// overload without a date, which sends DBNull.
					p.Value = dtParameter ;
				}
			}
			catch ( Exception ex )
			{
				throw new Exception( "DBCommand.NewParameter.NewDateTimeParam Exception: \n" +
					"Unable to create DateTime parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}

		/// <summary>
		/// Createa a new date time parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="direction">The direction of the parameter.</param>
		protected void DateTimeParameter( string parameterName, ParameterDirection direction)
		{
			try
			{
				IDbDataParameter p = m_command.CreateParameter() ;
			
				p.ParameterName = parameterName ;
				p.DbType		= DbType.DateTime ;
				p.Direction		= direction ;
				m_command.Parameters.Add( p ) ;

				if ((direction == ParameterDirection.Input) || 
					(direction == ParameterDirection.InputOutput))
				{
					// Input and in-out parameters from this overload start as database NULL.
					p.Value = DBNull.Value ;
				}
			}
			catch ( Exception ex )
			{
				throw new Exception( "DBCommand.NewParameter.NewDateTimeParam Exception: \n" +
					"Unable to create DateTime parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}
		#endregion

		#endregion

		#region Bool Parameters
		
		#region Input Parameters

		/// <summary>
		/// Create a new bool parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterValue">The value for the parameter.</param>
		public void BoolParameter( string parameterName, bool parameterValue )
		{
			BoolParameter( parameterName, parameterValue, ParameterDirection.Input ) ;
		}

		#endregion Input Parameters

		#region Output Parameters

		/// <summary>
		/// Create a new bool parameter as return value.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void BoolReturnParameter( string parameterName )
		{
			// The true is ignored because ReturnValue parameters are never given a value.
			BoolParameter( parameterName, true, ParameterDirection.ReturnValue ) ;
		}

		/// <summary>
		/// Create a new bool parameter with direction InputOutput and initial value parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterValue">The value for the parameter.</param>
		public void BoolInOutParameter( string parameterName, bool parameterValue )
		{
			BoolParameter( parameterName, parameterValue, ParameterDirection.InputOutput ) ;
		}

		#endregion Output Parameters

		/// <summary>
		/// Create a new bool parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterValue">The value for the parameter.</param>
		/// <param name="direction">The direction of the parameter.</param>
		protected void BoolParameter( string parameterName, bool parameterValue, ParameterDirection direction )
		{
			try
			{
				IDbDataParameter p = m_command.CreateParameter() ;
			
				p.ParameterName = parameterName ;
				p.DbType		= DbType.Boolean ;
				p.Direction		= direction ;
			
				m_command.Parameters.Add( p );
				
				if ((direction == ParameterDirection.Input) || 
					(direction == ParameterDirection.InputOutput))
				{
					// The bool is boxed into Value; its mapping to a database bit depends on the
					// provider.
					p.Value = parameterValue ;
				}
			}
			catch ( Exception ex )
			{
				throw new Exception( "DBCommand.NewParameter.BoolParam Exception: \n" +
					"Unable to create new Bool parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}

		#endregion Bool Parameters

		#region Decimal Parameters
		
		#region Input Parameters

		/// <summary>
		/// Create a new decimal parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterValue">The value for the parameter.</param>
		public void DecimalParameter( string parameterName, decimal parameterValue )
		{
			DecimalParameter( parameterName, parameterValue, ParameterDirection.Input ) ;
		}

		#endregion Input Parameters

		#region Output Parameters

		/// <summary>
		/// Create a new decimal parameter as return value.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		public void DecimalReturnParameter( string parameterName )
		{
			// The 0.0M is ignored because ReturnValue parameters are never given a value.
			DecimalParameter( parameterName, 0.0M, ParameterDirection.ReturnValue ) ;
		}

		#endregion Output Parameters

		/// <summary>
		/// Create a new decimal parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterValue">The value for the parameter.</param>
		/// <param name="direction">The direction of the parameter.</param>
		protected void DecimalParameter( string parameterName, decimal parameterValue, ParameterDirection direction )
		{
			try
			{
				IDbDataParameter p = m_command.CreateParameter() ;
			
				p.ParameterName = parameterName ;
				// No Precision or Scale is set, so the provider's defaults decide how the decimal
				// is sent and how an output is rounded.
				p.DbType		= DbType.Decimal ;
				p.Direction		= direction ;
			
				m_command.Parameters.Add( p );
				
				if ((direction == ParameterDirection.Input) || 
					(direction == ParameterDirection.InputOutput))
				{
					p.Value = parameterValue ;
				}
			}
			catch ( Exception ex )
			{
				// The message mentions Bool although this builds a decimal parameter; rely on the
				// parameter name in the text.
				throw new Exception( "DBCommand.NewParameter.BoolParam Exception: \n" +
					"Unable to create new Bool parameter: " + parameterName + "\n" +
					ex.Message ) ;
			}
		}

		/// <summary>
		/// Create a new decimal parameter with direction InputOutput and initial value parameter.
		/// </summary>
		/// <param name="parameterName">The name of the parameter as it was defined in the stored procedure.</param>
		/// <param name="parameterValue">The value for the parameter.</param>
		public void DecimalInOutParameter( string parameterName, decimal parameterValue )
		{
			DecimalParameter( parameterName, parameterValue, ParameterDirection.InputOutput ) ;
		}

		#endregion Decimal Parameters

	}
}

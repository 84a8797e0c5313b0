Imports System.Data

''' <summary>
''' An interface encapsulating all the common methods used in conjunction
''' with database data access.  This interface is present so I can write 
''' my own proxy class for OracleCommand and SqlCommand
''' </summary>
Friend Interface IDataCommand


#Region " Properties "

    ''' <summary>
    ''' The reader
    ''' </summary>
    ''' <value>DataReader</value>
    ReadOnly Property Reader() As DataReader
    ''' <summary>
    ''' Only a getter is declared, so callers cannot replace the output holder; it is typed to this
    ''' library's DataOutputParameter rather than a System.Data parameter interface.
    ''' </summary>
    ReadOnly Property Output() As DataOutputParameter

    ''' <summary>
    ''' Gets or sets the Text command to run against the data source
    ''' </summary>
    ''' <value>Type: System.String The Text command to execute. The default is an empty string ("").</value>
    Property CommandText() As String

    ''' <summary>
    ''' Gets or sets a value indicating how the CommandText property is to be interpreted.
    ''' </summary>
    ''' <value>One of the CommandType values. The default value is Text.</value>
    Property CommandType() As CommandType

    ''' <summary>
    ''' Gets the IDbConnection used by this instance of the DataCommand.
    ''' </summary>
    ''' <value>The connection to the data source.</value>
    ReadOnly Property Connection() As IDbConnection

    ''' <summary>
    ''' Gets the IDataParameterCollection.
    ''' </summary>
    ''' <value>The parameters of the SQL statement or stored procedure.In VB.Net, 
    ''' Parameters can be retrieved using the command.Parameters(param name).Value syntax. 
    ''' In C#, the Parameters property is exposed as an indexer, so the object value 
    ''' can be retrieved using the command.Parameters[param name].Value syntax.</value>
    ReadOnly Property Parameters() As IDataParameterCollection

    ''' <summary>
    ''' Gets the actual database Command object (OracleCommand)
    ''' </summary>
    ''' <value>Actual OracleCommand</value>
    ReadOnly Property SqlCommand() As IDbCommand

    ''' <summary>
    ''' Gets or sets the IDbTransaction within which this command object executes.
    ''' </summary>
    ''' <value>The transaction object in which this command executes. The default value is Nothing.</value>
    Property Transaction() As IDbTransaction

    ''' <summary>
    ''' Provides a DataParameter object to be used with with the SQL
    ''' Command.Parameters.Add(DataParameter) method
    ''' After creating, don't forget to set its data value you can use the DataParameter.Value(object) 
    ''' or DataParameter.Value = protected members value to directly set the Value of this paramater
    ''' </summary>
    ReadOnly Property NewParameter() As DataParameter

    ''' <summary>
    ''' Gets or sets the wait time before terminating the attempt to execute a command and generating an error.
    ''' </summary>
    ''' <value>The time in seconds to wait for the command to execute. The default is 30 seconds. A value of 0 indicates
    ''' no limit. This should be used with a VERY catious Know that you are doing</value>
    Property CommandTimeout() As Integer

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Creates an IDbCommand object using the command text assigned to the instance 
    ''' of the object and assigns it to the DataReader
    ''' </summary>
    ''' <returns>The DataReader, wrapping the SqlDataReader</returns>
    Function ExecuteReader() As DataReader

    ''' <summary>
    ''' Executes a Transact-SQL statement against the connection and returns the 
    ''' number of rows affected
    ''' </summary>
    ''' <returns>Returns the number of rows affected by the statement</returns>
    Function ExecuteNonQuery() As Integer

    ''' <summary>
    ''' Executes the query, and returns the first column of the first row in the
    ''' resultset returned by the query as an enum value. Extra columns or rows are ignored.
    ''' </summary>
    ''' <param name="type">Type of the enum</param>
    ''' <param name="defaultValue">The value to return if there is no value</param>
    ''' <returns>An enum response</returns>
    Function ExecuteScalarEnum(ByVal type As Type, ByVal defaultValue As [Enum]) As [Enum]

    ''' <summary>
    ''' Executes the query, and returns the first column of the first row in the
    ''' resultset returned by the query. Extra columns or rows are ignored.
    ''' This method will throw an InvalidCastException if the column in result set 
    ''' is DBNull.
    ''' </summary>
    ''' <returns>An integer response</returns>
    Function ExecuteScalarInt() As Integer

    ''' <summary>
    ''' Executes the query, and returns the first column of the first row in the
    ''' resultset returned by the query. Extra columns or rows are ignored.
    ''' This method will throw an InvalidCastException if the column in result set 
    ''' is DBNull.
    ''' </summary>
    ''' <returns>A long integer response</returns>
    Function ExecuteScalarInt64() As Int64

    ''' <summary>
    ''' Executes the query, and returns the first column of the first row in the
    ''' resultset returned by the query. Extra columns or rows are ignored.
    ''' </summary>
    ''' <returns>An object with the requested return</returns>
    Function ExecuteScalar() As Object

    ''' <summary>
    ''' Assigns the CommandText property for the command object
    ''' </summary>
    ''' <param name="commandText">Value to be assigned to the CommandText property</param>
    Sub SetCommandText(ByVal commandText As String)

    ''' <summary>
    ''' Assigns the command text for executing dynamic SQL strings 
    ''' Deprecated - do not use, DynamicSQL is a SQL injection risk
    ''' </summary>
    ''' <param name="commandText">The actual SQL Statement</param>
    ''' <param name="resetParameterList">Should the parameter list be reset?</param>
    Sub SetCommandText(ByVal commandText As String, ByVal resetParameterList As Boolean)

    ''' <summary>
    ''' Overload to assign the parameters list and text for DynamicSQL
    '''  Deprecated - do not use, DynamicSQL is a SQL injection risk
    ''' </summary>
    ''' <param name="commandText">The actual SQL Statement</param>
    ''' <param name="resetParameterList">Should the parameter list be reset?</param>
    ''' <param name="setAsStoredProcedure">SHOULD ALWAYS BE "FALSE" OR OMITTED FOR DYNAMIC SQL</param>
    Sub SetCommandText(ByVal commandText As String, ByVal resetParameterList As Boolean, ByVal setAsStoredProcedure As Boolean)

    ''' <summary>
    ''' Creates and begins a new Database Transaction
    ''' </summary>
    Sub BeginTransaction()

    ''' <summary>
    ''' Commit the Database Transaction
    ''' </summary>
    Sub Commit()

    ''' <summary>
    ''' Rollback the Database Transaction
    ''' </summary>
    Sub RollBack()

    ''' <summary>
    ''' Gets the list using the DynamicBuilder 
    ''' Get your DataReader off of DataAccess.ExecuteDataReader(IDataCommand)
    ''' and pass it to one of the ReaderToCoreObject() Methods in DataUtilities.vb
    ''' </summary>
    ''' <param name="type">Type of the list</param>
    ''' <returns>A typecast(to Type) array of object generated from the class type passed to the method</returns>
    Function GetList(ByVal type As Type) As Object()

#End Region

#Region " Disposal "

    ''' <summary>
    ''' Disposal of the command.
    ''' </summary>
    Shadows Sub Dispose()

#End Region

End Interface

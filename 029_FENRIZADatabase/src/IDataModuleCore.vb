Imports System.Data

''' <summary>
''' Interface for the DataModuleCore to help with Mocking the DBAccess
''' </summary>
Public Interface IDataModuleCore

    ''' <summary>
    ''' Exposed as the System.Data.ConnectionState enum, so a mock can report Open or Closed
    ''' without holding a real connection.
    ''' </summary>
    ReadOnly Property ConnectionState() As ConnectionState

    ''' <summary>
    ''' Returns a new DataCommand that is linked to this connection
    ''' </summary>
    ''' <param name="procedureName">The name of the Stored Procedure to base the SqlCommand on</param>
    ''' <returns>new DataCommand()</returns>
    Function NewCommand(ByVal procedureName As String) As DataCommand

    ''' <summary>
    ''' Returns a new DataCommand that is linked to this connection
    ''' </summary>
    ''' <param name="sql">The SQL Statement for the SQL Command</param>
    ''' <returns>new DataCommand()</returns>
    Function NewSqlCommand(ByVal sql As String) As DataCommand

    ''' <summary>
    ''' Method to assist in clean up, so we dispose of the open connection
    ''' </summary>
    Sub Dispose()

End Interface

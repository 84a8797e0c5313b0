Option Strict On

Imports System.Data
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Globalization

Imports System.Reflection

Namespace SQL
    ''' <summary>
    ''' DBCommandWrapper
    ''' </summary>
    Public Class DataCommand
        Implements IDataCommand, IDisposable
#Region "Member Variables"
        ''' <summary>
        ''' Set once by Dispose(Boolean); any later Dispose call does nothing.
        ''' </summary>
        Private m_disposed As Boolean = False
        Private m_command As IDbCommand

        'Parameters
        Private m_parameters As IDataParameterCollection
        ''' <summary>
        ''' One DataParameter is bound to m_command for the object's whole life, and NewParameter
        ''' hands out this same instance on every read.
        ''' </summary>
        Private m_parameter As DataParameter

        'DataReader
        Private m_reader As DataReader

        'Output Parameters
        Private m_outputParameters As DataOutputParameter
#End Region

#Region "Constructors"
        ''' <summary>
        ''' Constructor for DBCommandWrapper
        ''' </summary>
        Public Sub New()
            Me.New("", Nothing, Nothing, CommandType.StoredProcedure)
        End Sub

        ''' <summary>
        ''' Constructor for DBCommandWrapper from Connection
        ''' </summary>
        Public Sub New(ByVal connection As DataConnection)
            ' Takes the DataConnection's current transaction, if any, and defaults to a
            ' stored-procedure command.
            Me.New("", connection.Connection, connection.Transaction, CommandType.StoredProcedure)
            If (connection.Connection.State <> ConnectionState.Open) Then
                connection.Connection.Open()
            End If
        End Sub

        ''' <summary>
        ''' Constructor for DBCommandWrapper from command text and Connection
        ''' </summary>
        ' ReSharper disable once UnusedMember.Global
        Public Sub New(ByVal commandText As String, ByVal connection As DataConnection)
            Me.New(commandText, connection.Connection, connection.Transaction, CommandType.StoredProcedure)
        End Sub

        ''' <summary>
        ''' Constructor for DBCommandWrapper
        ''' </summary>
        Public Sub New(ByVal connection As IDbConnection)
            Me.New("", connection, Nothing, CommandType.StoredProcedure)
        End Sub

        ''' <summary>
        ''' Constructor for DBCommandWrapper
        ''' </summary>
        Public Sub New(ByVal connection As IDbConnection, ByVal transaction As IDbTransaction)
            Me.New("", connection, transaction, CommandType.StoredProcedure)
        End Sub

        ''' <summary>
        ''' Constructor for DBCommandWrapper
        ''' </summary>
        ' ReSharper disable once UnusedMember.Global
        Public Sub New(ByVal commandText As String, ByVal connection As IDbConnection)
            Me.New(commandText, connection, Nothing, CommandType.StoredProcedure)
        End Sub

        ''' <summary>
        ''' Constructor for DBCommandWrapper
        ''' </summary>
        Public Sub New(ByVal commandText As String, ByVal connection As IDbConnection, ByVal type As CommandType)
            Me.New(commandText, connection, Nothing, type)
        End Sub

        ''' <summary>
        ''' Constructor for DBCommandWrapper
        ''' </summary>
        Public Sub New(ByVal commandText As String, ByVal connection As IDbConnection, ByVal transaction As IDbTransaction, ByVal type As CommandType)
            ' Opens the supplied connection if needed; this command closes it again on Dispose.
            ' With no connection (Nothing) the command is a SqlCommand without one.
            If (connection IsNot Nothing AndAlso connection.State <> ConnectionState.Open) Then
                connection.Open()
            End If

            'Create command
            m_command = If(connection Is Nothing, New SqlCommand(), connection.CreateCommand())
            ' The reader, the output parameters and the parameter helper below all share this one
            ' command and its parameter collection. Clearing or adding parameters affects all of
            ' them.
            m_command.CommandText = commandText
            m_command.Connection = connection
            ' Nothing is allowed here and means the command runs outside any transaction.
            m_command.Transaction = transaction

            'Create parameters
            m_parameters = m_command.Parameters

            'Get command type
            m_command.CommandType = type

            'Parameter
            m_parameter = New DataParameter(m_command)

            'Create Reader
            m_reader = New DataReader(m_command)

            'Create out parameters
            m_outputParameters = New DataOutputParameter(m_parameters)
        End Sub

        ''' <summary>
        ''' Destructor for DBCommandWrapper
        ''' </summary>
        Protected Overrides Sub Finalize()
            ' The finalizer path only sets the disposed flag. Managed members are not touched from
            ' the finalizer thread.
            Dispose(False)
            'Will call Dispose(false) which will be safe because of member flags
        End Sub
#End Region

#Region "Properties"

        ''' <summary>
        ''' Returns an object for reading data from database
        ''' </summary>
        Public ReadOnly Property Reader As DataReader Implements IDataCommand.Reader
            Get
                Return m_reader
            End Get
        End Property

        ''' <summary>
        ''' Returns an object for setting and reading output paramters
        ''' </summary>
        Public ReadOnly Property Output As DataOutputParameter Implements IDataCommand.Output
            Get
                Return m_outputParameters
            End Get
        End Property

        ''' <summary>
        ''' Namespace for command
        ''' </summary>
        Public Property CommandText As String Implements IDataCommand.CommandText
            Get
                Return m_command.CommandText
            End Get
            Set(ByVal value As String)
                ' Setting the text this way clears all parameters and forces StoredProcedure. For
                ' SQL text, set CommandType after CommandText.
                SetCommandText(value)
            End Set
        End Property

        ''' <summary>
        ''' Type of command
        ''' </summary>
        Public Property CommandType As CommandType Implements IDataCommand.CommandType

            Get
                Return m_command.CommandType
            End Get
            Set(ByVal value As CommandType)
                m_command.CommandType = value
            End Set
        End Property

        ''' <summary>
        ''' Returns the connection of the command
        ''' </summary>
        Public ReadOnly Property Connection As IDbConnection Implements IDataCommand.Connection
            Get
                Return m_command.Connection
            End Get
        End Property

        ''' <summary>
        ''' Returns the DbParameterCollection
        ''' </summary>
        Public ReadOnly Property Parameters As IDataParameterCollection Implements IDataCommand.Parameters

            Get
                Return m_command.Parameters
            End Get
        End Property

        Public ReadOnly Property SqlCommand As IDbCommand Implements IDataCommand.SqlCommand
            Get
                Return m_command
            End Get
        End Property

        ''' <summary>
        ''' Namespace for transaction
        ''' </summary>
        Public Property Transaction As IDbTransaction Implements IDataCommand.Transaction
            Get
                Return m_command.Transaction
            End Get
            Set(ByVal value As IDbTransaction)
                m_command.Transaction = value
            End Set
        End Property

        ''' <summary>
        ''' Returns a new parameter object
        ''' </summary>
        Public ReadOnly Property NewParameter As DataParameter Implements IDataCommand.NewParameter
            Get
                ' Returns the single DataParameter built in the constructor, not a fresh one per
                ' read.
                Return m_parameter
            End Get
        End Property

        ''' <summary>
        ''' Namespace for Timeout
        ''' </summary>
        Public Property CommandTimeout As Integer Implements IDataCommand.CommandTimeout

            Get
                Return m_command.CommandTimeout
            End Get
            Set(ByVal value As Integer)
                m_command.CommandTimeout = value
            End Set
        End Property

        ''' <summary>
        ''' Execute command expecting a DataReader
        ''' </summary>
        Public Function ExecuteReader() As DataReader Implements IDataCommand.ExecuteReader
            ' Executes through the shared reader and returns that same reader object on every
            ' call.
            m_reader.Execute()
            Return m_reader
        End Function

        ''' <summary>
        ''' Execute command expecting no return value
        ''' </summary>
        Public Function ExecuteNonQuery() As Integer Implements IDataCommand.ExecuteNonQuery
            Return m_command.ExecuteNonQuery()
        End Function

        ''' <summary>
        ''' Execute command expecting a single value back
        ''' </summary>
        Public Function ExecuteScalarEnum(ByVal type As Type, ByVal defaultValue As [Enum]) As [Enum] Implements IDataCommand.ExecuteScalarEnum
            ' Returns defaultValue when the result is Nothing, DBNull or a string Enum.Parse
            ' rejects. Both member names and numeric strings parse; for example, "2" gives the
            ' enum value 2.
            Dim value As [Enum] = defaultValue
            Dim retval As Object = ExecuteScalar()
            If (retval IsNot Nothing) Then
                Try
                    value = DirectCast([Enum].Parse(type, retval.ToString()), [Enum])
                Catch ex As Exception
                End Try
            End If
            Return value
        End Function

        ''' <summary>
        ''' Execute command expecting a single value back
        ''' </summary>
        Public Function ExecuteScalarInt() As Integer Implements IDataCommand.ExecuteScalarInt
            ' -1 stands for no result. A Nothing result, DBNull or an unconvertible value all
            ' return -1, so a real -1 from the query looks the same.
            Dim value As Integer = -1
            Dim retval As Object = ExecuteScalar()
            Try
                If (retval IsNot Nothing) Then
                    value = Convert.ToInt32(retval, CultureInfo.InvariantCulture)
                End If
            Catch ex As Exception
            End Try
            Return value
        End Function

        ''' <summary>
        ''' Execute command expecting a single value back
        ''' </summary>
        Public Function ExecuteScalarInt64() As Int64 Implements IDataCommand.ExecuteScalarInt64

            ' Unlike ExecuteScalarInt, the fallback here is 0. Convert.ToInt64 maps Nothing to 0,
            ' and DBNull or bad input throws, which is caught and also leaves 0.
            Dim value As Int64 = 0

            Dim retval As Object = ExecuteScalar()

            Try

                value = Convert.ToInt64(retval, CultureInfo.InvariantCulture)
            Catch ex As Exception

            End Try

            Return value
        End Function

        ''' <summary>
        ''' Execute command expecting a single value back
        ''' </summary>
        Public Function ExecuteScalar() As Object Implements IDataCommand.ExecuteScalar
            Return m_command.ExecuteScalar()
        End Function

        ''' <summary>
        ''' Stored Procedure command
        ''' </summary>
        Public Sub SetCommandText(ByVal commandText As String) Implements IDataCommand.SetCommandText
            SetCommandText(commandText, True, True)
        End Sub

        ''' <summary>
        ''' Stored Procedure command
        ''' </summary>
        Public Sub SetCommandText(ByVal commandText As String, ByVal resetParameterList As Boolean) Implements IDataCommand.SetCommandText
            SetCommandText(commandText, resetParameterList, True)
        End Sub

        ''' <summary>
        ''' Stored Procedure command
        ''' </summary>
        Public Sub SetCommandText(ByVal commandText As String, ByVal resetParameterList As Boolean, ByVal setAsStoredProcedure As Boolean) Implements IDataCommand.SetCommandText

            'Re-initialize parameters?
            If (resetParameterList) Then
                ' Clearing and the type change happen before the text check. An invalid text
                ' therefore still leaves the parameter list empty and the type set to
                ' StoredProcedure.
                m_parameters.Clear()
            End If

            If (setAsStoredProcedure) Then
                m_command.CommandType = CommandType.StoredProcedure
            End If

            ' Nothing and the empty string both fail this test and throw, and the command text
            ' keeps its old value.
            If (commandText <> Nothing AndAlso commandText.Length > 0) Then
                m_command.CommandText = commandText
            Else
                Throw New DataException("DBCommand.SetCommandText Exception: " & vbLf & "Invalid CommandText." & vbLf)
            End If
        End Sub

        Public Sub BeginTransaction() Implements IDataCommand.BeginTransaction

            ' The connection must be open. The transaction lives on this command only, and Commit
            ' and RollBack act on whatever Transaction holds.
            m_command.Transaction = m_command.Connection.BeginTransaction()
        End Sub

        Public Sub Commit() Implements IDataCommand.Commit

            ' Requires a transaction from BeginTransaction, the Transaction property or a
            ' constructor. With none, Transaction is Nothing and this throws.
            m_command.Transaction.Commit()
        End Sub

        Public Sub RollBack() Implements IDataCommand.RollBack

            m_command.Transaction.Rollback()
        End Sub

        ''' <summary>
        ''' Generic function that will return an array of items of the specified type
        ''' </summary>
        Public Function GetList(ByVal type As Type) As Object() Implements IDataCommand.GetList

            ' Runs the command and maps each row to a new instance of type, matching columns by
            ' name. No rows gives an empty array, and the reader is closed on every exit.
            Dim list As New ArrayList()
            Dim values As Object() = Nothing

            Try

                'Execute Reader
                Call Reader.Execute()

                'next row
                While (Reader.Read())

                    'Create object
                    Dim o As Object = Activator.CreateInstance(type, New Object() {})

                    'Load fields
                    Dim i As Integer = 0

                    ' Each column must match a public writable property of type by exact,
                    ' case-sensitive name. The exception is a column whose value comes back as
                    ' Nothing, which leaves the property at its default.
                    While (i < Reader.Reader.FieldCount)

                        'Get the column (field) name
                        Dim columnName As String = Reader.Reader.GetName(i)

                        ' Retrieve the column's value from the reader. 
                        Dim columnValue As Object = Reader.ReadColumn(columnName)

                        'Process if value is not nothing (null)
                        If (columnValue IsNot Nothing) Then

                            'Get the object's property
                            Dim myProperty As PropertyInfo = type.GetProperty(columnName)

                            'Check to see if property exists
                            If (myProperty Is Nothing) Then
                                Throw New ApplicationException(String.Format(CultureInfo.CurrentUICulture, "Type ({0}) does not have property '{1}' as specified by query.", New Object() {type.ToString(), columnName}))
                            End If

                            'Get the methods to set
                            Dim setMethod As MethodInfo = myProperty.GetSetMethod()
                            If (setMethod Is Nothing) Then
                                Throw New ApplicationException(String.Format(CultureInfo.CurrentUICulture, "Property '{1}' for type '{0}' is read-only.  Must have set component.", New Object() {type.ToString(), columnName}))
                            End If

                            ' Temporary work-around to ADO's lack of UInt32 values. 
                            If (myProperty.PropertyType Is GetType(UInt32) AndAlso columnValue.GetType() Is GetType(Int32)) Then
                                ' An Int32 value cannot be passed by reflection to a UInt32
                                ' setter, so it is converted first. A negative value such as -1
                                ' throws OverflowException here.
                                columnValue = Convert.ToUInt32(columnValue, CultureInfo.CurrentUICulture)
                            End If

                            'set property value
                            setMethod.Invoke(o, New Object() {columnValue})
                        End If
                        ' Only the increment matters: this advances i by one to the next column.
                        Math.Max(Threading.Interlocked.Increment(i), i - 1)
                    End While

                    'Add to list
                    list.Add(o)
                End While

                'return list
                values = DirectCast(list.ToArray(type), Object())
            Catch sysExc As SystemException
                ' The error is traced and rethrown, and the Finally block still closes the reader.
                Trace.Write(sysExc.ToString())
                Throw sysExc
            Catch exc As Exception
                Trace.Write(exc.ToString())
                Throw exc
            Finally
                'close reader
                Reader.Close()
            End Try
            'return values
            Return values
        End Function

#End Region

#Region "IDisposable Members"

        ''' <summary>
        ''' Public Dispose() function
        ''' </summary>
        Public Overloads Sub Dispose()
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Protected Dispose function.  Release resources.
        ''' </summary>
        ''' <param name="disposeManagedResources"></param>
        ''' <remarks>
        ''' If disposeManagedResources=true, dispose managed resources.
        ''' Always release unmanaged resources.
        ''' This function is only called by the dispose() and the destructors.
        ''' </remarks>
        Protected Overridable Overloads Sub Dispose(ByVal disposeManagedResources As Boolean)
            ' Managed members are released only on the Dispose path. The flag is set either way,
            ' so a second call does nothing.
            If (Not m_disposed) Then

                'Performed in a sepearte flow? (not the destructor)
                If (disposeManagedResources) Then
                    'Release the DataReader
                    If (m_reader IsNot Nothing) Then
                        ' The reader goes first, so it is closed before the command and connection
                        ' beneath it.
                        m_reader.Dispose()
                        m_reader = Nothing
                    End If

                    'Release the command
                    If (m_command IsNot Nothing) Then

                        'Close the connection
                        If (m_command.Connection IsNot Nothing AndAlso m_command.Connection.State <> ConnectionState.Closed) Then
                            Try
                                ' Closes the connection even when a DataConnection or the caller
                                ' supplied it, so that owner finds it closed afterwards. Close
                                ' errors are ignored so the command is still disposed.
                                m_command.Connection.Close()
                            Catch
                                'don't care
                            End Try
                        End If

                        'Dispose the command
                        m_command.Dispose()
                        m_command = Nothing
                    End If
                End If
                m_disposed = True
            End If
        End Sub

        Sub IDisposable_Dispose() Implements IDisposable.Dispose

            Call Dispose()
        End Sub

        ''' <summary>
        ''' IDBCommand.Dispose() (don't dispose the back-end cmd object)
        ''' </summary>
        Sub IDataCommand_Dispose() Implements IDataCommand.Dispose
            ' Runs the full Dispose, which also disposes the underlying command and closes its
            ' connection.
            Call Dispose()
        End Sub


#End Region
    End Class
End Namespace

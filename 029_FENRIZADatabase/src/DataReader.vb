Imports System.Data
Imports System.Globalization

''' <summary>
''' The purpose of this class is primarily to provide IDisposable semantics to SqlDataReader.
''' This class also provides convenience functions for right typing certain data 
''' and encapsulates newDate = new DateTime() into date = nullDate checking to return DateTime.MinValue, 
''' or in some cases null
''' </summary>
Public Class DataReader
    Implements IDisposable

#Region " Class Member Declarations "

    ''' <summary>
    ''' Set once by Dispose(Boolean) and never cleared, so a second Dispose call does nothing.
    ''' </summary>
    Private m_disposed As Boolean = False
    ''' <summary>
    ''' Nothing until Execute runs and again after Dispose; every read method dereferences it, so
    ''' Execute must come first.
    ''' </summary>
    Private m_reader As IDataReader
    ''' <summary>
    ''' Held but never closed or disposed here, so the caller that supplied the command keeps
    ''' ownership of it and its connection.
    ''' </summary>
    Private m_command As IDbCommand

#End Region

#Region " Properties "
    ''' <summary>
    ''' Property to return the IDataReader
    ''' </summary>
    ''' <value>Datareader</value>
    Public ReadOnly Property Reader() As IDataReader
        Get
            Return Me.m_reader
        End Get
    End Property

    Public ReadOnly Property Command() As System.Data.IDbCommand
        Get
            Return Me.m_command
        End Get
    End Property

#End Region

#Region " Constructor "

    ''' <summary>
    ''' Constructor, doing nothing more than assigning a SqlCommand to the internal class member
    ''' </summary>
    ''' <param name="command">Any IDbCommand object</param>
    Public Sub New(ByVal command As System.Data.IDbCommand)
        MyBase.New()

        ' No query runs here; the command executes only when Execute is called.
        Me.m_command = command

    End Sub

#End Region

#Region " Destructor "

    ''' <summary>
    ''' Destructor, here for visibility, just in case you forget
    ''' to call Dispose explicitly
    ''' </summary>
    Protected Overrides Sub Finalize()
        ' False because during finalization the wrapped reader may already have been finalized, so
        ' only the disposed flag is set and the reader is left alone.
        Dispose(False)
    End Sub

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Creates and assigns the SqlDataReader object
    ''' </summary>
    ''' <returns>This DataReader</returns>
    Public Function Execute() As DataReader
        ' Closes any reader left by an earlier Execute before the reference is overwritten, so
        ' calling Execute twice does not leave the first reader open.
        Close()
        Me.m_reader = m_command.ExecuteReader

        ' Returns this instance so construction and execution can be chained, as in New
        ' DataReader(cmd).Execute().
        Return Me
    End Function


    ''' <summary>
    ''' Closes the DataReader
    ''' </summary>
    Public Sub Close()
        ' Does nothing before Execute or when the reader is already closed, so it may be called
        ' repeatedly. It closes the reader only and does not dispose it or the command.
        If Me.m_reader IsNot Nothing AndAlso Not Me.m_reader.IsClosed Then
            Me.m_reader.Close()
        End If
    End Sub

    ''' <summary>
    ''' Calls the wrapped IDataReader.Read() function to read the next row from the query
    ''' </summary>
    ''' <returns>True if the data reader has another row to read, false if there are no more rows</returns>
    Public Function Read() As Boolean
        ' Throws NullReferenceException if Execute has not run or the object has been disposed,
        ' since m_reader is then Nothing.
        Return Me.m_reader.Read()
    End Function

    ''' <summary>
    ''' Calls the wrapped IDataReader.NextResult() function indicating the datareader should read the next result
    ''' </summary>
    ''' <returns>True if the next result was read and false otherwise</returns>
    Public Function NextResult() As Boolean
        Return Me.m_reader.NextResult()
    End Function

    ''' <summary>
    ''' Helper function for checking for DBNull
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>Is the result is DBNull</returns>
    Public Function IsDBNull(ByVal columnName As String) As Boolean
        ' Looks the column up by name on each call; an unknown name makes the provider's indexer
        ' throw, and that exception is not wrapped here.
        If TypeOf (Me.m_reader(columnName)) Is DBNull Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a boolean
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The boolean value found in the datareader, false if the datareader value is DBNull</returns>
    Public Function ReadBoolean(ByVal columnName As String) As Boolean
        Return Me.ReadBoolean(columnName, False)
    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a boolean
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The boolean value found in the datareader, defaultValue if the datareader value is DBNull</returns>
    Public Function ReadBoolean(ByVal columnName As String, ByVal defaultValue As Boolean) As Boolean
        ' The default stands only for DBNull; a closed reader, an unknown column or a value
        ' Convert.ToBoolean rejects all throw instead.
        Dim result As Boolean = defaultValue
        Try
            If Not Me.m_reader.IsClosed Then
                If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                    ' Convert.ToBoolean treats any nonzero number as True and accepts strings only
                    ' as "True" or "False" in any case; text such as "1" or "Y" raises
                    ' FormatException.
                    result = Convert.ToBoolean(Me.m_reader.Item(columnName), _
                                               Globalization.CultureInfo.CurrentCulture)
                End If
            Else
                Throw New Exception("Datareader Not Open")
            End If
        Catch ex As Exception
            ' Every failure, including the closed-reader check above, is logged to Trace and
            ' rethrown as DataException carrying only the message; the original exception is not
            ' kept as InnerException.
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DBCommand.Reader.ReadString Exception: " & ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a string
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The String value found in the datareader, empty string if the datareader value is DBNull</returns>
    Public Function ReadString(ByVal columnName As String) As String
        Return Me.ReadString(columnName, String.Empty)
    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a string
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The String value found in the datareader, defaultValue if the datareader value is DBNull</returns>
    Public Function ReadString(ByVal columnName As String, ByVal defaultValue As String) As String
        Dim result As String = defaultValue
        Try
            If Not Me.m_reader.IsClosed Then
                If Not Me.m_reader.Item(columnName) Is DBNull.Value Then
                    ' Numbers and dates are formatted with the current culture, so a decimal 1.5
                    ' comes back as "1,5" under a culture that uses a comma separator.
                    result = Convert.ToString(Me.m_reader(columnName), System.Globalization.CultureInfo.CurrentCulture)
                End If
            Else
                Throw New Exception("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DBCommand.Reader.ReadString Exception: " & ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Retrieves the 16bit value of the object and returns a short
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The Int16 value found in the datareader, -1 if the datareader value is DBNull.
    ''' If the database returns a value that's less than 0, there is obviously no way to know
    ''' that a) the default is being returned and b) the value in the database is the default.
    ''' </returns>
    Public Function ReadInt16(ByVal columnName As String) As Int16
        Return Me.ReadInt16(columnName, -1)
    End Function

    ''' <summary>
    ''' Retrieves the 16bit value of the object and returns a short
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The Int16 value found in the datareader, defaultValue if the datareader value is DBNull</returns>
    Public Function ReadInt16(ByVal columnName As String, ByVal defaultValue As Int16) As Int16
        Dim result As Int16 = defaultValue
        Try
            ' Checked first so a closed reader is reported before the column lookup; this
            ' DataException is itself caught below and wrapped in a new one.
            If Me.m_reader.IsClosed Then
                Throw New DataException("Datareader Not Open")
            End If
            If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                ' Convert.ToInt16 rounds fractions to the nearest even integer (2.5 gives 2, 3.5
                ' gives 4) and throws OverflowException outside -32768 to 32767, for example for
                ' 40000.
                result = Convert.ToInt16(Me.m_reader(columnName), Globalization.CultureInfo.CurrentCulture)
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DataReader.ReadInt Exception: " & ex.Message)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Retrieves the 32bit value of the object and returns an int
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The Int32 value found in the datareader, -1 if the datareader value is DBNull.
    ''' If the database returns a value that's less than 0, there is obviously no way to know
    ''' that a) the default is being returned and b) the value in the database is the default.
    ''' </returns>
    Public Function ReadInt32(ByVal columnName As String) As Int32
        Return ReadInt32(columnName, -1)
    End Function

    ''' <summary>
    ''' Retrieves the 32bit value of the object and returns an int
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The Int32 value found in the datareader, defaultValue if the datareader value is DBNull</returns>
    Public Function ReadInt32(ByVal columnName As String, ByVal defaultValue As Int32) As Int32
        Dim result As Integer = defaultValue
        Try
            If Me.m_reader.IsClosed Then
                Throw New DataException("Datareader Not Open")
            End If
            If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                ' Same rounding as ReadInt16; values outside Int32 range, such as 3000000000,
                ' throw OverflowException, which surfaces as DataException.
                result = Convert.ToInt32(Me.m_reader(columnName), Globalization.CultureInfo.CurrentCulture)
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DataReader.ReadInt Exception: " & ex.Message)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Retrieves the 64bit value of the object and returns a long
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The Int64 value found in the datareader, -1 if the datareader value is DBNull.
    ''' If the datareader has a Int64 value less than 0 (this should never happen in
    ''' an #encoded system), there is no way to know that -1 is returned because the datareader
    ''' value is DBNull (probably won't happen as datareader value) or if the datareader happened
    ''' to have the value -1.
    ''' </returns>
    Public Function ReadInt64(ByVal columnName As String) As Int64
        Return ReadInt64(columnName, -1)
    End Function

    ''' <summary>
    ''' Retrieves the 64bit value of the object and returns a long
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The Int64 value found in the datareader, defaultValue if the datareader value is DBNull</returns>
    Public Function ReadInt64(ByVal columnName As String, ByVal defaultValue As Int64) As Int64
        Dim result As Int64 = defaultValue
        Try
            If Me.m_reader.IsClosed Then
                Throw New DataException("Datareader Not Open")
            End If

            If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                ' A numeric column holding 12.5 becomes 12 by round-to-even; anything beyond Int64
                ' range throws.
                result = Convert.ToInt64(Me.m_reader(columnName), Globalization.CultureInfo.CurrentCulture)
            End If

        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DataReader.ReadInt Exception: " & ex.Message)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a decimal
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The decimal value found in the datareader, 0 (0.0) if the datareader value is DBNull</returns>
    Public Function ReadDecimal(ByVal columnName As String) As Decimal
        ' 0 is also an ordinary stored value, so callers that must tell NULL apart should call
        ' IsDBNull or pass a distinct default.
        Return ReadDecimal(columnName, 0)
    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a decimal
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <param name="defaultValue">The value to return if columnName is DBNull</param>
    ''' <returns>The decimal value found in the datareader, defaultValue if the datareader value is DBNull</returns>
    Public Function ReadDecimal(ByVal columnName As String, ByVal defaultValue As Decimal) As Decimal
        Dim result As Decimal = defaultValue
        Try
            If Me.m_reader.IsClosed Then
                Throw New DataException("Datareader Not Open")
            End If

            If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                ' A Double value beyond Decimal range, for example 1E30, throws OverflowException
                ' here.
                result = Convert.ToDecimal(Me.m_reader(columnName), System.Globalization.CultureInfo.CurrentCulture)
            End If

        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DataReader.ReadDecimal Exception: " & ex.Message)
        End Try
        Return result

    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a DateTime
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The DateTime value found in the datareader, DateTime.MinValue if the datareader value is DBNull</returns>
    Public Function ReadDateTime(ByVal columnName As String) As DateTime
        ' DateTime is a value type, so NULL is marked by DateTime.MinValue and callers must
        ' compare against it rather than against Nothing.
        Return Me.ReadDateTime(columnName, DateTime.MinValue)
    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a DateTime
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <param name="defaultValue">The value to return if columnName is DBNull</param>
    ''' <returns>The DateTime value found in the datareader, defaultValue if the datareader value is DBNull</returns>
    Public Function ReadDateTime(ByVal columnName As String, ByVal defaultValue As DateTime) As DateTime
        Dim result As DateTime = defaultValue
        Try
            If Not Me.m_reader.IsClosed Then
                If Not Me.m_reader.Item(columnName) Is DBNull.Value Then
                    ' A DateTime value passes through unchanged; a string is parsed with the
                    ' current culture, so day and month order depends on the running thread's
                    ' culture.
                    result = Convert.ToDateTime(Me.m_reader(columnName), System.Globalization.CultureInfo.CurrentCulture)
                End If
            Else
                ' This is an ApplicationException, unlike the integer readers, but the catch below
                ' turns it into DataException too, so callers see the same type.
                Throw New ApplicationException("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DataReader.ReadDateTime Exception: " & ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a byte array
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <returns>The Bytes value found in the datareader, null if the datareader value is DBNull</returns>
    Public Function ReadBytes(ByVal columnName As String) As Byte()
        ' Unlike the other one-argument overloads the NULL result here is Nothing, so callers must
        ' check for Nothing before using the array.
        Return ReadBytes(columnName, Nothing)
    End Function

    ''' <summary>
    ''' Retrieves the value of the object and returns a byte array
    ''' </summary>
    ''' <param name="columnName">The column name</param>
    ''' <param name="defaultValue">The value to return if columnName is DBNull</param>
    ''' <returns>The Bytes value found in the datareader, defaultValue if the datareader value is DBNull</returns>
    Public Function ReadBytes(ByVal columnName As String, ByVal defaultValue As Byte()) As Byte()
        Dim result As Byte() = defaultValue
        Try
            If Not Me.m_reader.IsClosed Then
                If Not Me.m_reader.Item(columnName) Is DBNull.Value Then
                    ' Direct cast: a value that is not already a Byte array, such as a string,
                    ' throws InvalidCastException, which is wrapped as DataException.
                    result = CType(Me.m_reader(columnName), Byte())
                End If
            Else
                Throw New ApplicationException("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DataReader.ReadBytes Exception: " & ex.Message)
        End Try
        Return result
    End Function

    ''' <summary>
    ''' Helper function to assist in reading in an enum value 
    ''' </summary>
    ''' <param name="columnName">The database column name</param>
    ''' <param name="enumType">The Type of the enum</param>
    ''' <param name="defaultValue">The value to return if columnName is DBNull</param>
    ''' <returns>The columnName as an enum, will return defaultValue if the column is NULL</returns>
    ''' <remarks>return this so you can cast to the desired enum type</remarks>
    Public Function ReadEnum(ByVal columnName As String, ByVal enumType As System.Type, ByVal defaultValue As System.Enum) As System.Enum

        ' This method has no Try block, so this exception and any Enum.Parse error reach the
        ' caller unwrapped, unlike the other Read methods.
        If Me.m_reader.IsClosed Then
            Throw New ApplicationException("DataReader not open")
        End If

        If Me.m_reader(columnName) Is DBNull.Value Then
            Return defaultValue
        End If

        ' A numeric column is read as its text, so a stored 2 parses to the member whose value is
        ' 2.
        Dim value As String = ReadString(columnName, String.Empty)
        ' An empty string stored in the column is treated the same as NULL.
        If value.Length = 0 Then
            Return defaultValue
        End If

        ' Enum.Parse is case-sensitive, accepts numeric text even with no matching member,
        ' combines comma-separated names, and throws ArgumentException for unknown names or
        ' whitespace-only text. The boxed result must be cast to enumType by the caller.
        Return CType([Enum].Parse(enumType, value), System.Enum)
    End Function

    ''' <summary>
    ''' Many legacy systems stored dates as int values, this piece is to read them
    ''' </summary>
    ''' <param name="columnName">The column name to get the data from</param>
    ''' <returns>DateTime</returns>
    Public Function ReadDateInt(ByVal columnName As String) As DateTime
        Return ReadDateInt(columnName, DateTime.MinValue)
    End Function

    ''' <summary>
    ''' Many legacy systems stored dates as int values, this piece is to read them
    ''' </summary>
    ''' <param name="columnName">The column name to get the data from</param>
    ''' <param name="defaultValue">What to set the date to if it is invalid</param>
    ''' <returns>DateTime</returns>
    Public Function ReadDateInt(ByVal columnName As String, ByVal defaultValue As DateTime) As DateTime
        Dim result As DateTime = defaultValue

        Try
            If Not Me.m_reader.IsClosed Then
                ' A NULL column leaves the given default value in place.
                Dim intDate As Int32 = 0
                If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                    intDate = Convert.ToInt32(Me.m_reader.Item(columnName), Globalization.CultureInfo.CurrentCulture)
                    result = DateTimeFromInt(intDate)
                End If
            Else
                Throw New ApplicationException("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DataReader.ReadDateInt Exception: " & ex.Message)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Convert an integer to datetime
    ''' </summary>
    ''' <param name="dateInt">The integer to conver to a date</param>
    ''' <returns>DateTime</returns>
    Private Shared Function DateTimeFromInt(ByVal dateInt As Int32) As DateTime
        ' Zero and negative values mean no date and return DateTime.MinValue instead of throwing.
        If dateInt <= 0 Then
            Return DateTime.MinValue
        End If

        ' The value is read as yyyymmdd: the last two digits are the day, the next two the month,
        ' and the rest the year.
        Dim days As Int32 = dateInt Mod 100
        ' The / operator divides as Double and Convert.ToInt32 rounds to nearest; for a valid day
        ' the fraction is .01 to .31, so the result equals integer division. A remainder of 50 or
        ' more would round up.
        dateInt = Convert.ToInt32(dateInt / 100)
        Dim months As Int32 = dateInt Mod 100
        dateInt = Convert.ToInt32(dateInt / 100)
        Dim years As Int32 = dateInt
        ' Parts out of range, such as month 13, day 32, or a value under 10000 that leaves year 0,
        ' make the DateTime constructor throw ArgumentOutOfRangeException, which ReadDateInt wraps
        ' as DataException.
        Return New DateTime(years, months, days)
    End Function


    ''' <summary>
    ''' Retrieves the value of the object and returns an object value.
    ''' </summary>
    ''' <param name="columnName">The column name to get the data from</param>
    ''' <returns>Retrieves the value of the object and returns an object value.  We will return one of the following types: string, int, uint, DateTime, decimal or double.  Null is returned when 
    '''          dataReader(columnName) is of type DBNull. The returned object should be cast to the appropriate type via ctype (VB.NET), 
    '''          or cast via (type) syntax (in C#).</returns>
    Public Function ReadColumn(ByVal columnName As String) As Object
        Dim value As Object = Nothing
        Try
            If Me.m_reader.IsClosed Then
                Throw New DataException("Datareader Not Open")
            Else
                ' The branch is chosen from the runtime type of the value, not the column's schema
                ' type, so NULL in any column lands in the DBNull branch and returns Nothing,
                ' including for DateTime columns.
                Dim type As System.Type = Me.m_reader.Item(columnName).GetType()
                If type Is GetType(String) Then
                    If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToString(Me.m_reader(columnName), _
                                                 System.Globalization.CultureInfo.CurrentUICulture)
                    End If
                ElseIf type Is GetType(Int32) Then
                    value = New Int32
                    If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToInt32(Me.m_reader(columnName), Globalization.CultureInfo.CurrentCulture)
                    End If
                ElseIf type Is GetType(UInt32) Then
                    value = New UInt32
                    If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToUInt32(Me.m_reader(columnName), Globalization.CultureInfo.CurrentCulture)
                    End If
                ElseIf type Is GetType(DateTime) Then
                    value = New DateTime
                    If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToDateTime(Me.m_reader(columnName), System.Globalization.CultureInfo.CurrentCulture)
                    Else
                        value = DateTime.MinValue
                    End If
                ElseIf type Is GetType(Decimal) Then
                    value = New Int32
                    If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToDecimal(Me.m_reader(columnName), Globalization.CultureInfo.CurrentCulture)
                    End If
                ElseIf type Is GetType(Double) Then
                    value = New Double
                    If Me.m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToDouble(Me.m_reader(columnName), System.Globalization.CultureInfo.CurrentCulture)
                    End If
                ElseIf type Is GetType(DBNull) Then
                    value = Nothing
                Else
                    ' Types without a branch, for example Int16, Int64, Boolean or Byte(), end
                    ' here, and the catch below rethrows as DataException.
                    Throw New ApplicationException( _
                                String.Format(System.Globalization.CultureInfo.CurrentUICulture, "Unhandled database type ({0}) for column '{1}' in unknown query", _
                                               type.ToString(), columnName))
                End If
            End If
            Return value

        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DBCommand.Reader.ReadDateTime Exception: " & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Retrieves the value of the object and returns an object value.
    ''' </summary>
    ''' <param name="columnIndex">The column index to get the data from</param>
    ''' <returns>Retrieves the value of the object and returns an object value.  We will return one of the following types: string, int, uint, DateTime, decimal or double.  Null is returned when 
    '''          dataReader(columnIndex) is of type DBNull. The returned object should be cast to the appropriate type via ctype (VB.NET), 
    '''          or cast via (type) syntax (in C#).</returns>
    Public Function ReadColumnByIndex(ByVal columnIndex As Integer) As Object
        Dim value As Object = Nothing
        Try
            If Me.m_reader.IsClosed Then
                Throw New DataException("Datareader Not Open")
            Else
                ' Same type dispatch and conversions as ReadColumn, by ordinal; an index outside 0
                ' to FieldCount - 1 throws and is wrapped.
                Dim type As System.Type = Me.m_reader(columnIndex).GetType()
                If type Is GetType(String) Then
                    If Me.m_reader(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToString(Me.m_reader(columnIndex), _
                                                 System.Globalization.CultureInfo.CurrentUICulture)
                    End If
                ElseIf type Is GetType(Int32) Then
                    value = New Int32
                    If Me.m_reader(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToInt32(Me.m_reader(columnIndex), Globalization.CultureInfo.CurrentCulture)
                    End If
                ElseIf type Is GetType(UInt32) Then
                    value = New UInt32
                    If Me.m_reader(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToUInt32(Me.m_reader(columnIndex), Globalization.CultureInfo.CurrentCulture)
                    End If
                ElseIf type Is GetType(DateTime) Then
                    value = New DateTime
                    If Me.m_reader(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToDateTime(Me.m_reader(columnIndex), System.Globalization.CultureInfo.CurrentCulture)
                    Else
                        value = DateTime.MinValue
                    End If
                ElseIf type Is GetType(Decimal) Then
                    value = New Int32
                    If Me.m_reader(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToDecimal(Me.m_reader(columnIndex), Globalization.CultureInfo.CurrentCulture)
                    End If
                ElseIf type Is GetType(Double) Then
                    value = New Double
                    If Me.m_reader(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToDouble(Me.m_reader(columnIndex), System.Globalization.CultureInfo.CurrentCulture)
                    End If
                ElseIf type Is GetType(DBNull) Then
                    value = Nothing
                Else
                    Throw New ApplicationException( _
                                String.Format(System.Globalization.CultureInfo.CurrentUICulture, "Unhandled database type ({0}) for column '{1}' in unknown query", _
                                               type.ToString(), columnIndex))
                End If
            End If
            Return value

        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString)
            Throw New DataException("DBCommand.Reader.ReadDateTime Exception: " & ex.Message)
        End Try
    End Function


    ''' <summary>
    ''' Function to check for the existence of a column
    ''' </summary>
    ''' <param name="columnName">Column name to check</param>
    ''' <returns>True if column exist in the datareader</returns>
    Public Function ColumnExists(ByVal columnName As String) As Boolean
        Try
            ' Any exception gives False, so a closed reader or one not yet executed also reports
            ' the column as absent. A column whose value is DBNull still counts as present, since
            ' DBNull.Value is not Nothing.
            Return Me.m_reader(columnName) IsNot Nothing
        Catch ex As IndexOutOfRangeException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region " IDisposable Members and Dispose Pattern Recommended by Microsoft "

    ''' <summary>
    ''' The Dispose method just calls Dispose(True), this is part of the dispose pattern
    ''' and allows any base classes to free any allocated resources
    ''' </summary>
    Public Overloads Sub Dispose()
        ' Do not change this code.  Put cleanup code in Dispose(Boolean).
        Dispose(True)
        ' Stops the finalizer from running later, since the reader has already been released.
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' This Dispose method called from the finalization chain to 
    ''' dispose any managed data and Dispose any allocated datamembers
    ''' </summary>
    ''' <param name="disposeManagedResources">Parameter indicate if method should attempt to dispose of managed resources</param>
    Protected Overridable Overloads Sub Dispose(ByVal disposeManagedResources As Boolean)
        ' Process only if mixin hasn't been disposed
        If Not Me.m_disposed Then

            ' Dispose managed resources owned by this object and 
            ' release unmanaged resources here.

            If disposeManagedResources Then
                ' Insert code to perform cleanup for managed resources owned by this object.
                If Me.m_reader IsNot Nothing Then
                    ' The reader is released and m_reader cleared, so the Reader property then
                    ' returns Nothing and Read throws.
                    Me.m_reader.Dispose()
                    Me.m_reader = Nothing
                End If
            End If

            Me.m_disposed = True
        End If
    End Sub

    ''' <summary>
    ''' Implements IDisposable.Dispose by calling Dispose()
    ''' </summary>
    Public Sub Dispose1() Implements IDisposable.Dispose
        ' Explicit IDisposable entry point used by Using blocks; it forwards to the public Dispose
        ' so both paths suppress finalization.
        Me.Dispose()
    End Sub

#End Region

End Class

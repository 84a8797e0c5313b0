' Wraps a database command and the reader it produces, giving typed reads of the current row by
' column name or index. A caller builds it with a command, calls Execute to open the reader, then
' calls Read (and NextResult for further result sets) before any column read. Most typed reads
' first check the reader is open and return the caller's default when the column holds DBNull;
' otherwise they convert under current-culture rules. They trace any failure and rethrow it as a
' DataException. Disposal releases only the reader and never the command.
Imports System.Data
Imports System.Globalization

Namespace Database

Public Class DataReader : Implements IDisposable

#Region "Private Members"
    ''' <summary>
    ''' Lets Dispose(Boolean) run its release step at most once, however many times disposal is
    ''' requested.
    ''' </summary>
    Private m_disposed As Boolean = False
    ''' <summary>
    ''' Stays Nothing until Execute runs, is replaced on each Execute, and is set back to Nothing by
    ''' Dispose, so Read or NextResult at those times throws a NullReferenceException.
    ''' </summary>
    Private m_reader As IDataReader
    ''' <summary>
    ''' Set once by the constructor and only used by Execute; no method of this class closes or
    ''' disposes it.
    ''' </summary>
    Private m_command As IDbCommand
#End Region

    ''' <summary>
    ''' Returns the raw reader, which is Nothing before Execute and after Dispose.
    ''' </summary>
    Public ReadOnly Property Reader() As IDataReader
        Get
            Return m_reader
        End Get
    End Property

    Public ReadOnly Property Command() As IDbCommand
        Get
            Return m_command
        End Get
    End Property

#Region "Constructor"
    ''' <summary>
    ''' Only stores the command; nothing runs against the database until Execute is called.
    ''' </summary>
    Public Sub New(ByVal command As IDbCommand)
        ' Set the command
        m_command = command
    End Sub
#End Region


    ''' <summary>
    ''' Passes False, so finalization marks the object disposed without touching m_reader.
    ''' </summary>
    Protected Overrides Sub Finalize()
        Dispose(False)
    End Sub


    ''' <summary>
    ''' Closes any reader from an earlier call before replacing the reference, so one object can run
    ''' its command repeatedly without leaving the previous reader open.
    ''' </summary>
    Public Function [Execute]() As DataReader
        ' Close any readers already open
        Me.Close()

        ' Execute the command and get the reader
        m_reader = m_command.ExecuteReader()

        ' Returning the instance allows a chained call such as New DataReader(cmd).Execute()
        ' inside a Using statement.
        Return Me
    End Function

    Public Sub Close()
        ' The Nothing check lets Close run before Execute or after Dispose, and the IsClosed check
        ' makes repeated calls harmless; unlike Dispose, it leaves the object usable for another
        ' Execute.
        If Not m_reader Is Nothing Then
            If Not m_reader.IsClosed Then
                m_reader.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Indicates that the reader is on a record, rather than still on the 
    ''' code page.  Read() must be called before any Reader callings
    ''' </summary>
    Public Function Read() As Boolean
        ' Returns False once the rows of the current result set are used up, after which column
        ' reads no longer have a row to read.
        Return m_reader.Read()
    End Function

    Public Function NextResult() As Boolean
        ' Moves to the next result set of a batch; Read must be called again before reading
        ' columns from it.
        Return m_reader.NextResult()
    End Function

    Public Function IsDBNull(ByVal columnName As String) As Boolean

        ' Performs no open check and no wrapping, so a closed reader or an unknown column name
        ' raises the provider's own exception rather than a DataException.
        Return TypeOf m_reader.Item(columnName) Is DBNull

    End Function

#Region "Boolean Read Functions"

#Region "Implicit Defaults"
    Public Overloads Function ReadBoolean(ByVal columnName As String) As Boolean
        ' Nothing converted to Boolean is False, so a null column reads as False.
        Return ReadBoolean(columnName, Nothing)
    End Function
#End Region

#Region "Explicit Defaults"
    Public Overloads Function ReadBoolean(ByVal columnName As String, ByVal defaultValue As Boolean) As Boolean
        Dim value As Boolean = defaultValue

        Try
            ' Make sure the reader is open
            If Not m_reader.IsClosed Then
                ' DBNull.Value is a single shared instance, so a reference comparison is enough to
                ' detect a database null.
                If m_reader.Item(columnName) IsNot DBNull.Value Then
                    ' Convert.ToBoolean maps numbers by zero versus nonzero and parses the text
                    ' "True" or "False", so a bit column holding 1 gives True and 0 gives False.
                    value = Convert.ToBoolean(m_reader(columnName), CultureInfo.CurrentCulture)
                End If
            Else
                ' The exception thrown here is caught by the Catch below, so the caller receives a
                ' DataException either way.
                Throw New System.Exception("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            ' The original exception is kept only as message text, with no inner exception, so its
            ' full stack trace appears only in the Trace output.
            Throw New System.Data.DataException("DBCommand.Reader.ReadString Exception: " & ex.Message)
        End Try

        Return value
    End Function
#End Region

#End Region

#Region "String Read Functions"

#Region "Implicit Defaults"
    Public Overloads Function ReadString(ByVal columnName As String) As String
        ' A null column yields an empty string rather than Nothing.
        Return ReadString(columnName, String.Empty)
    End Function
#End Region

#Region "Explicit Defaults"
    Public Overloads Function ReadString(ByVal columnName As String, ByVal defaultValue As String) As String
        Dim value As String = defaultValue

        Try
            ' Make sure the reader is open
            If Not m_reader.IsClosed Then
                If m_reader.Item(columnName) IsNot DBNull.Value Then
                    ' Any non-null value is turned into text, so an integer column holding 42
                    ' gives "42", and numbers or dates are formatted by the current culture.
                    value = Convert.ToString(m_reader(columnName), CultureInfo.CurrentCulture)
                End If
            Else
                Throw New System.Exception("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New System.Data.DataException("DBCommand.Reader.ReadString Exception: " & ex.Message)
        End Try

        Return value
    End Function
#End Region

#End Region

#Region "Integer Read Functions"

#Region "Implicit Defaults"
    Public Overloads Function ReadInt32(ByVal columnName As String) As Integer
        ' A null column reads as -1, so callers cannot tell a stored -1 from a null without
        ' calling IsDBNull.
        Return ReadInt32(columnName, -1)
    End Function
#End Region

#Region "Explicit Defaults"
    Public Overloads Function ReadInt32(ByVal columnName As String, ByVal defaultValue As Integer) As Integer
        Dim value As Integer = defaultValue

        Try
            If m_reader.IsClosed Then
                Throw New System.Data.DataException("Datareader Not Open")
            End If

            If m_reader.Item(columnName) IsNot DBNull.Value Then
                ' Convert.ToInt32 rounds fractional values to the nearest even number (2.5 becomes
                ' 2, 3.5 becomes 4), and a value outside the Int32 range raises an
                ' OverflowException that surfaces as a DataException.
                value = Convert.ToInt32(m_reader(columnName), CultureInfo.CurrentCulture)
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New System.Data.DataException("DataReader.ReadInt Exception: " & ex.Message)
        End Try

        Return value
    End Function

#End Region

#End Region

#Region "Integer Read Functions"

#Region "Implicit Defaults"
    Public Overloads Function ReadInt64(ByVal columnName As String) As Long
        ' The -1 literal widens to Long, so a null column reads as -1 just as in ReadInt32.
        Return ReadInt64(columnName, -1)
    End Function
#End Region

#Region "Explicit Defaults"
    Public Overloads Function ReadInt64(ByVal columnName As String, ByVal defaultValue As Long) As Long
        Dim value As Long = defaultValue

        Try
            If m_reader.IsClosed Then
                Throw New System.Data.DataException("Datareader Not Open")
            End If

            If m_reader.Item(columnName) IsNot DBNull.Value Then
                value = Convert.ToInt64(m_reader(columnName), CultureInfo.CurrentCulture)
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New System.Data.DataException("DataReader.ReadInt Exception: " & ex.Message)
        End Try

        Return value
    End Function

#End Region

#End Region

#Region "Decimal Read Functions"

#Region "Implicit Defaults"
    Public Overloads Function ReadDecimal(ByVal columnName As String) As Decimal
        ' A null column reads as zero.
        Return ReadDecimal(columnName, 0D)
    End Function
#End Region

#Region "Explicit Defaults"

    Public Overloads Function ReadDecimal(ByVal columnName As String, ByVal defaultValue As Decimal) As Decimal
        Dim value As Decimal = defaultValue

        Try
            If m_reader.IsClosed Then
                Throw New System.Data.DataException("Datareader Not Open")
            End If

            If m_reader.Item(columnName) IsNot DBNull.Value Then
                ' Text values are parsed with the current culture, so "1,5" is read as 1.5 under a
                ' culture whose decimal separator is a comma.
                value = Convert.ToDecimal(m_reader(columnName), CultureInfo.CurrentCulture)
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New System.Data.DataException("DataReader.ReadDecimal Exception: " & ex.Message)
        End Try

        Return value
    End Function

#End Region

#End Region


#Region "DateTime Read Functions"

#Region "Implicit Defaults"
    Public Overloads Function ReadDateTime(ByVal columnName As String) As DateTime
        ' Nothing converted to DateTime is DateTime.MinValue, which is what a null column returns.
        Return ReadDateTime(columnName, Nothing)
    End Function
#End Region

#Region "Explicit Defaults"
    Public Overloads Function ReadDateTime(ByVal columnName As String, ByVal defaultValue As DateTime) As DateTime
        Dim value As DateTime = defaultValue

        Try
            ' Make sure the reader is open
            If Not m_reader.IsClosed Then
                If m_reader.Item(columnName) IsNot DBNull.Value Then
                    ' A text column is parsed with the current culture, so the order of day and
                    ' month in the text depends on that culture.
                    value = Convert.ToDateTime(m_reader(columnName), CultureInfo.CurrentCulture)
                End If
            Else
                Throw New ApplicationException("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New DataException("DataReader.ReadDateTime Exception: " & ex.Message)
        End Try

        Return value
    End Function
#End Region

#End Region

#Region "Byte Array ReadFuctions"

#Region "Implicit Defaults"
    Public Overloads Function ReadBytes(ByVal columnName As String) As Byte()
        ' A null column returns Nothing, not an empty array, so callers must check for Nothing
        ' before using the result.
        Return ReadBytes(columnName, Nothing)
    End Function
#End Region

#Region "Explicit Defaults"
    Public Overloads Function ReadBytes(ByVal columnName As String, ByVal defaultValue() As Byte) As Byte()
        Dim value() As Byte = defaultValue

        Try
            ' Make sure the reader is open
            If Not m_reader.IsClosed Then
                If m_reader.Item(columnName) IsNot DBNull.Value Then
                    ' CType only unboxes a value that is already a Byte array; any other column
                    ' type raises an InvalidCastException, which is wrapped as a DataException.
                    value = CType(m_reader(columnName), Byte())
                End If
            Else
                Throw New ApplicationException("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New DataException("DataReader.ReadBytes Exception: " & ex.Message)
        End Try

        Return value
    End Function
#End Region

#End Region


    ''' <summary>
    ''' Unlike the other typed reads this has no Try block, so a closed reader raises an
    ''' ApplicationException and a text that names no member of enumType raises Enum.Parse's
    ''' ArgumentException directly.
    ''' </summary>
    Public Function ReadEnum(ByVal columnName As String, ByVal enumType As Type, ByVal defaultValue As System.Enum) As System.Enum
        If m_reader.IsClosed Then
            Throw New ApplicationException("DataReader not open")
        End If

        ' The cast to Object makes Is a reference comparison against the DBNull singleton.
        If DirectCast(m_reader.Item(columnName), Object) Is DBNull.Value Then
            Return defaultValue
        Else
            ' The value goes through ReadString, so an integer column holding 2 becomes "2" and
            ' parses to the member whose value is 2, while a text column is parsed by member name.
            Dim strValue As String = ReadString(columnName, String.Empty)
            ' An empty string is treated the same as a database null and returns the default.
            If strValue.Length = 0 Then
                Return defaultValue
            Else
                Return DirectCast([Enum].Parse(enumType, strValue), System.Enum)
            End If
        End If
    End Function

#Region "Special Case Read Functions"

#Region "Implicit Defaults"
    Public Overloads Function ReadDateInt(ByVal columnName As String) As DateTime
        Return ReadDateInt(columnName, Nothing)
    End Function
#End Region

#Region "Explicit Defaults"

    ''' <summary>
    ''' Reads an integer column that packs a date as YYYYMMDD and unpacks it with DateTimeFromInt.
    ''' </summary>
    Public Overloads Function ReadDateInt(ByVal columnName As String, ByVal defaultValue As DateTime) As DateTime
        Dim value As DateTime = defaultValue

        Try
            ' Make sure the reader is open
            If Not m_reader.IsClosed Then
                Dim dateInt As Integer = 0
                ' Null leaves the default in place.
                If m_reader.Item(columnName) IsNot DBNull.Value Then
                    dateInt = Convert.ToInt32(m_reader(columnName), CultureInfo.CurrentCulture)
                    ' A non-null zero or negative number gives DateTime.MinValue here, replacing
                    ' the caller's default, because DateTimeFromInt returns Nothing for it.
                    value = DateTimeFromInt(dateInt)
                End If
            Else
                Throw New ApplicationException("Datareader Not Open")
            End If
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New DataException("DataReader.ReadDateInt Exception: " & ex.Message)
        End Try

        Return value
    End Function

    ''' <summary>
    ''' Peels two decimal digits at a time from the right. For example, 10101 gives day 1, leaves
    ''' 101, gives month 1, and leaves year 1.
    ''' </summary>
    Private Shared Function DateTimeFromInt(ByVal dateInt As Integer) As DateTime
        If dateInt <= 0 Then
            ' Nothing for DateTime is DateTime.MinValue.
            Return Nothing
        Else
            ' Get the components of the date
            Dim day As Integer = dateInt Mod 100
            ' / is floating-point division and CInt rounds, so dropping the last two digits
            ' depends on those digits being below 50; this holds for day and month values.
            dateInt = CInt(dateInt / 100)

            Dim month As Integer = dateInt Mod 100
            dateInt = CInt(dateInt / 100)

            Dim year As Integer = dateInt
            ' A month or day outside the calendar, such as month 13, makes this constructor throw
            ' ArgumentOutOfRangeException, which ReadDateInt rethrows as a DataException.
            Return New DateTime(year, month, day)
        End If
    End Function

#End Region

#End Region

    ''' <summary>
    ''' Chooses the conversion from the runtime type of the column's value and returns it boxed. A
    ''' null column returns Nothing, and types not listed (for example Int64, Boolean or Byte
    ''' arrays) end in a DataException.
    ''' </summary>
    Public Function ReadColumn(ByVal columnName As String) As Object
        Dim value As Object = Nothing

        Try
            If m_reader.IsClosed Then
                Throw New System.Data.DataException("Datareader Not Open")
            End If

            ' The type of the value, not the schema type, is tested, so a null column always
            ' selects the DBNull branch below.
            Select Case m_reader.Item(columnName).GetType

                Case GetType(System.String)
                    If m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToString(m_reader(columnName), CultureInfo.CurrentUICulture)
                    End If

                Case GetType(System.Int32)
                    value = 0
                    If m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToInt32(m_reader(columnName), CultureInfo.CurrentCulture)
                    End If

                Case GetType(System.UInt32)
                    value = 0UI
                    If m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToUInt32(m_reader(columnName), CultureInfo.CurrentCulture)
                    End If

                Case GetType(System.DateTime)
                    value = New DateTime()
                    If m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToDateTime(m_reader(columnName), CultureInfo.CurrentCulture)
                    Else
                        ' A DateTime column lands here only when it holds a value, so this
                        ' fallback matches the New DateTime() already assigned above.
                        value = DateTime.MinValue
                    End If

                Case GetType(System.Decimal)
                    value = 0D
                    If m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToDecimal(m_reader(columnName), CultureInfo.CurrentCulture)
                    End If

                Case GetType(System.Double)
                    value = 0.0R
                    If m_reader.Item(columnName) IsNot DBNull.Value Then
                        value = Convert.ToDouble(m_reader(columnName), CultureInfo.CurrentCulture)
                    End If

                Case GetType(System.DBNull)
                    value = Nothing

                Case Else
                    ' The message names the runtime type and the column, which is the detail
                    ' needed to add another Case branch.
                    Throw New ApplicationException(String.Format(CultureInfo.CurrentUICulture, "Unhandled database type ({0}) for column '{1}' in unknown query", m_reader.Item(columnName).GetType().ToString(), columnName))
            End Select
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New System.Data.DataException("DBCommand.Reader.ReadDateTime Exception: " & ex.Message)
        End Try

        Return value
    End Function

    ''' <summary>
    ''' Same type dispatch as ReadColumn but by zero-based ordinal; an index outside the row raises
    ''' the provider's exception, which is wrapped as a DataException.
    ''' </summary>
    Public Function ReadColumnByIndex(ByVal columnIndex As Integer) As Object
        Dim value As Object = Nothing

        Try
            If m_reader.IsClosed Then
                Throw New System.Data.DataException("Datareader Not Open")
            End If

            Select Case m_reader.Item(columnIndex).GetType

                Case GetType(System.String)
                    If m_reader.Item(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToString(m_reader(columnIndex), CultureInfo.CurrentUICulture)
                    End If

                Case GetType(System.Int32)
                    value = 0
                    If m_reader.Item(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToInt32(m_reader(columnIndex), CultureInfo.CurrentCulture)
                    End If

                Case GetType(System.UInt32)
                    value = 0UI
                    If m_reader.Item(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToUInt32(m_reader(columnIndex), CultureInfo.CurrentCulture)
                    End If

                Case GetType(System.DateTime)
                    value = New DateTime()
                    If m_reader.Item(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToDateTime(m_reader(columnIndex), CultureInfo.CurrentCulture)
                    Else
                        value = DateTime.MinValue
                    End If

                Case GetType(System.Decimal)
                    value = 0D
                    If m_reader.Item(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToDecimal(m_reader(columnIndex), CultureInfo.CurrentCulture)
                    End If

                Case GetType(System.Double)
                    value = 0.0R
                    If m_reader.Item(columnIndex) IsNot DBNull.Value Then
                        value = Convert.ToDouble(m_reader(columnIndex), CultureInfo.CurrentCulture)
                    End If

                Case GetType(System.DBNull)
                    value = Nothing

                Case Else
                    Throw New ApplicationException(String.Format(CultureInfo.CurrentUICulture, "Unhandled database type ({0}) for column '{1}' in unknown query", m_reader.Item(columnIndex).GetType().ToString(), columnIndex))
            End Select
        Catch ex As Exception
            System.Diagnostics.Trace.WriteLine(ex.ToString())
            Throw New System.Data.DataException("DBCommand.Reader.ReadDateTime Exception: " & ex.Message)
        End Try

        Return value
    End Function


#Region "IDisposable Members"
    Public Overloads Sub Dispose()
        ' Passing True lets the managed reader be released, and SuppressFinalize afterwards keeps
        ' the finalizer from running again on an object that is already cleaned up.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    Protected Overridable Overloads Sub Dispose(ByVal disposeManagedResources As Boolean)
        ' The flag makes repeated disposal a no-op.
        If (Not Me.m_disposed) Then
            ' If disposeManagedResources = True, dispose managed resources by releasing it.
            If (disposeManagedResources) Then
                If Not m_reader Is Nothing Then
                    ' Disposing the reader closes it, and clearing the field stops later calls
                    ' from reaching the released object.
                    m_reader.Dispose()
                    m_reader = Nothing
                End If
            End If

            ' Update the status of dispose.
            m_disposed = True
        End If
    End Sub
#End Region

#Region "Dispose1 - Not exposed"
    ''' <summary>
    ''' This is what a Using block calls; it releases the reader as Dispose() does.
    ''' </summary>
    Public Overloads Sub Dispose1() Implements IDisposable.Dispose
        ' Both the interface method and the public Dispose end in the same Dispose(True) path.
        Me.Dispose()
    End Sub
#End Region

End Class

End Namespace

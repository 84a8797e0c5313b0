''' <summary>
''' Provides loose conversion helpers: byte counts to readable sizes, DbType and type-name strings
''' to typed values, objects to numbers, dates, booleans and strings, and streams to byte arrays,
''' plus date, rounding and time-zone utilities. Most CxxFromObj helpers share one pattern: Nothing,
''' DBNull or a value failing IsNumeric or IsDate yields a default (0, False or DateTime.MinValue),
''' and conversion errors are caught and turned into that same default. StringToTypedObject mostly
''' dispatches to these helpers, so its results inherit those fallbacks.
''' </summary>
Public Module Conversion
    Public Enum USTimeZones
        Eastern = 0
        Central = 1
        Mountain = 2
        Pacific = 3
    End Enum

    Public Function ConvertByteToString(ByVal input As Byte()) As String
        Return Nothing
    End Function
    Public Function ConvertStringToByte(ByVal input As String) As Byte()
        Return Nothing
    End Function


    ''' <summary>
    ''' Divides by powers of 1024 and picks the largest unit the value reaches, with two decimals
    ''' and digit grouping. For example, 1536 gives 1536/1024 = 1.5, shown as "1.50 KB" in a culture
    ''' using a period as the decimal separator, while 1023 stays "1023 Bytes".
    ''' </summary>
    Public Function ConvertByteToString(ByVal input As Long) As String
        Dim sBuf As String

        If input >= 1073741824 Then
            sBuf = FormatNumber(input / 1024 / 1024 / 1024, 2, , True, True) & " GB"
        ElseIf input >= 1048576 Then
            sBuf = FormatNumber(input / 1024 / 1024, 2, , True, True) & " MB"
        ElseIf input >= 1024 Then
            sBuf = FormatNumber(input / 1024, 2, , True, True) & " KB"
        Else
            If input < 4024 Then
                sBuf = input.ToString & " Bytes"
            Else
                sBuf = input.ToString
            End If
        End If

        Return sBuf

    End Function

    ''' <summary>
    ''' String-like types and Guid go through [Shared].GetString with an empty default, and Int32
    ''' and the decimal-like types go through the helpers below; any other DbType, such as Int64 or
    ''' Double, comes back unchanged.
    ''' </summary>
    Public Function ConvertDBtypeToSystemType(ByVal pDbtype As DbType, ByVal poIn As Object) As Object
        Select Case pDbtype
            Case DbType.AnsiString, DbType.Guid, DbType.String, DbType.StringFixedLength, DbType.Xml, DbType.AnsiStringFixedLength
                Return [Shared].GetString(poIn, "")
            Case DbType.Int32
                Return CIntFromObj(poIn)
            Case DbType.DateTime, DbType.Date, DbType.Time
                ' Unlike the other branches this is a plain cast, so DBNull or text that is not a
                ' date raises InvalidCastException rather than returning a default.
                Return CType(poIn, Date)
            Case DbType.Boolean
                Return [Shared].CBoolFromObj(poIn)
            Case DbType.Decimal, DbType.Single, DbType.VarNumeric, DbType.Currency
                Return CDecFromObj(poIn)
            Case Else
                Return poIn
        End Select
    End Function

    ''' <summary>
    ''' Value is passed ByRef but only read. Matching ignores case and a "system." prefix, so
    ''' "System.Int32" and "int32" both reach CIntFromObj, while "string" and "multiprint" return
    ''' Value untouched.
    ''' </summary>
    Public Function StringToTypedObject(ByVal psDotNetDataType As String, ByRef Value As Object) As Object
        Dim tmp As String

        ' remove system prefix, bring to lowercase for simplicity
        tmp = Replace(psDotNetDataType.ToLower, "system.", "")

        Select Case tmp
            Case "string", "multiprint"
                Return Value
            Case "integer"
                Return CIntFromObj(Value)
            Case "int16"
                ' The Int16, Byte and Single branches use direct casts, which throw on non-numeric
                ' input (and, for Int16 and Byte, on out-of-range input) instead of defaulting to
                ' 0.
                Return CType(Value, Int16)
            Case "int32"
                Return CIntFromObj(Value)
            Case "int64"
                Return CLngFromObj(Value)
            Case "byte"
                Return CType(Value, Byte)
            Case "single"
                Return CType(Value, Single)
            Case "double"
                Return CDoubleFromObj(Value)
            Case "decimal", "currency"
                Return CDecFromObj(Value)
            Case "boolean"
                Return CBoolFromObj(Value)
            Case "datetime", "date"
                Return CDateFromObj(Value)

            Case Else
                ' Any other name starting with "e" is read as an integer through CIntFromObj, and
                ' every remaining name throws; an empty name makes Substring throw.
                If psDotNetDataType.ToLower.Substring(0, 1) = "e" Then
                    Return CIntFromObj(Value)
                Else
                    Throw New Exception("Data Type Unexpected: " & psDotNetDataType.ToLower)
                End If
        End Select

    End Function

    Public Function ConvertStringToDBType(ByVal value As String) As DbType
        Try
            ' Enum.Parse matches member names case-sensitively and also accepts numeric strings
            ' such as "11", even ones no member has; any failure, including Nothing, is rethrown
            ' with the original as inner exception.
            Return CType([Enum].Parse(GetType(DbType), value), DbType)
        Catch ex As Exception
            Throw New Exception("Cannot convert value to enum", ex)
        End Try
    End Function


    ''' <summary>
    ''' Nothing and DBNull give an empty string, as does a ToString override that throws.
    ''' </summary>
    Public Function CStrFromObj(ByVal obj As Object) As String
        If obj Is Nothing Then Return String.Empty
        If IsDBNull(obj) Then Return String.Empty
        Try
            Return obj.ToString()
        Catch
            Return String.Empty
        End Try
    End Function

    Public Function CIntFromObj(ByVal Obj As Object) As Integer
        Dim Result As Integer = 0
        If Obj Is Nothing Then
            Return 0
        End If
        If IsDBNull(Obj) Then
            Return 0
        End If

        If Not IsNumeric(Obj) Then
            Return 0
        End If

        Try
            ' Strings are parsed with the current culture. Text with a fraction, such as "12.5",
            ' throws FormatException and ends as 0, while a Double 12.5 rounds to even, giving 12.
            ' Values beyond Int32 range also end as 0.
            Result = System.Convert.ToInt32(Obj, System.Threading.Thread.CurrentThread.CurrentCulture)
        Catch
            Result = 0
        End Try

        Return Result
    End Function

    Public Function CIntFromString(ByVal sText As String) As Int32
        Dim sTmp As Int32 = 0
        Dim ret As Int32
        If String.Compare(sText, String.Empty, True) = 0 Then
            ret = 0
        Else
            ' Commas are stripped first, so "1,234" parses as 1234. TryParse leaves sTmp at 0 when
            ' parsing fails, so bad text returns 0.
            Int32.TryParse(sText.Replace(",", String.Empty), Globalization.NumberStyles.Integer, Threading.Thread.CurrentThread.CurrentCulture, sTmp)
            ret = sTmp
        End If
        Return ret
    End Function
    Public Function CLngFromObj(ByVal Obj As Object) As Long
        Dim Result As Long = 0


        If Obj Is Nothing Then
            Return 0
        End If
        If IsDBNull(Obj) Then
            Return 0
        End If

        If Not IsNumeric(Obj) Then
            Return 0
        End If

        Try
            Result = System.Convert.ToInt64(Obj, System.Threading.Thread.CurrentThread.CurrentCulture)
        Catch
            Result = 0
        End Try

        Return Result
    End Function
    Public Function CInt16FromObj(ByVal Obj As Object) As Int16
        Dim Result As Int16 = 0


        If Obj Is Nothing Then
            Return 0
        End If
        If IsDBNull(Obj) Then
            Return 0
        End If

        If Not IsNumeric(Obj) Then
            Return 0
        End If

        Try
            ' Values outside -32768..32767, such as 40000, overflow here and are returned as 0.
            Result = System.Convert.ToInt16(Obj, System.Threading.Thread.CurrentThread.CurrentCulture)
        Catch
            Result = 0
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Nothing, DBNull and anything IsDate rejects all give DateTime.MinValue; IsDate judges
    ''' strings by the current culture.
    ''' </summary>
    Public Function CDateFromObj(ByVal pObj As Object) As Date
        Dim dtTemp As Date = DateTime.MinValue

        Try
            If pObj Is Nothing Then
                Return dtTemp
            End If

            If IsDBNull(pObj) Then
                Return dtTemp
            End If

            If IsDate(pObj) Then
                dtTemp = CType(pObj, Date)
            Else
                dtTemp = DateTime.MinValue
            End If
        Catch
        End Try
        Return dtTemp
    End Function

    Public Function CDecFromObj(ByVal Obj As Object) As Decimal
        Dim Result As Decimal = 0D

        If Obj Is Nothing Then
            Return 0D
        End If
        If IsDBNull(Obj) Then
            Return 0D
        End If

        If Not IsNumeric(Obj) Then
            Return 0D
        End If

        If TypeOf Obj Is String Then
            ' Only strings that already passed IsNumeric reach here, and any "$" is removed before
            ' the culture-aware conversion.
            Obj = Obj.ToString.Replace("$", "")
        End If


        Try
            Result = System.Convert.ToDecimal(Obj, System.Threading.Thread.CurrentThread.CurrentCulture)
        Catch
            Result = 0D
        End Try

        Return Result
    End Function

    Public Function CDecFromString(ByVal sText As String) As Decimal
        Dim sTmp As Decimal = 0
        If String.Compare(sText, String.Empty, True) = 0 Then
            Return 0D
        Else
            ' Parses with the current culture and does no "$" stripping; a failed parse leaves
            ' sTmp at 0.
            Decimal.TryParse(sText, sTmp)
            Return sTmp
        End If
    End Function

    Public Function CDoubleFromObj(ByVal Obj As Object) As Double
        Dim Result As Double = 0

        If Obj Is Nothing Then
            Return 0
        End If
        If IsDBNull(Obj) Then
            Return 0
        End If

        If Not IsNumeric(Obj) Then
            Return 0
        End If

        If TypeOf Obj Is String Then
            Obj = Obj.ToString.Replace("$", "")
        End If

        Try
            Result = System.Convert.ToDouble(Obj, System.Threading.Thread.CurrentThread.CurrentCulture)
        Catch
            Result = 0
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Unlike CStrFromObj, DBNull is not special-cased, and an exception from ToString propagates.
    ''' </summary>
    Public Function StringFromObject(ByVal Obj As Object) As String
        Dim strVal As String = String.Empty

        If Obj IsNot Nothing Then
            strVal = Obj.ToString
        End If

        Return strVal
    End Function

    Public Function CBoolFromObj(ByVal Obj As Object) As Boolean
        Dim Result As Boolean = False
        Try
            If Not IsNothing(Obj) Then
                Dim tmp As String = StringUtils.GetString(Obj, "").ToString.ToLower.Trim
                ' Text is trimmed and lowercased, so " YES " counts as True. Other text goes
                ' through Val, where any nonzero leading number is True: "2" gives True, and "no"
                ' gives 0, so False. Any exception yields False.
                Select Case tmp
                    Case ""
                        Return False
                    Case "true"
                        Return True
                    Case "yes"
                        Return True
                    Case "on"
                        Return True
                    Case "y"
                        Return True
                    Case Else

                        Result = CBool(Val(Obj))
                End Select
            End If
        Catch
            Result = False
        End Try

        Return Result
    End Function

    Public Function CheckNumeric(sText As String) As Boolean
        Dim myDouble As Double = 32.0

        ' Returns True only when the text parses as a Double under the current culture; Nothing
        ' gives False.
        If Double.TryParse(sText, myDouble) Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function StreamToByteArray(tInputStream As IO.Stream) As Byte()
        ' The array is sized from Length, so the stream must support it. Lengths over Int32 range
        ' fail the CInt conversion. Reads from the start until the array is full or the stream ends.
        Dim tOut(CInt(tInputStream.Length) - 1) As Byte

        With tInputStream
            ' Resetting Position needs a seekable stream, and it means any earlier read position
            ' is ignored.
            .Position = 0
            Dim iTotRead As Long = 0
            Dim iRead As Integer = .Read(tOut, 0, tOut.Length)
            While iRead > 0
                iTotRead += iRead
                ' Each read fills from the running total onward. Once the array is full, the
                ' requested count is 0, Read returns 0 and the loop ends.
                iRead = .Read(tOut, CInt(iTotRead), tOut.Length - CInt(iTotRead))
            End While
        End With

        Return tOut

    End Function

    ''' <summary>
    ''' Unlike StreamToByteArray, this reads from the current position without seeking or using
    ''' Length. It copies 8193-byte chunks into a MemoryStream until Read returns 0, and ToArray
    ''' sizes the result to exactly the bytes read.
    ''' </summary>
    Public Function ReadFully(input As System.IO.Stream) As Byte()

        Dim ret As Byte() = New Byte(8192) {}
        Using ms As New System.IO.MemoryStream()
            Dim count As Integer = input.Read(ret, 0, ret.Length)
            While count > 0
                ms.Write(ret, 0, count)
                count = input.Read(ret, 0, ret.Length)
            End While
            Return ms.ToArray()
        End Using

    End Function

    ''' <summary>
    ''' With the default piDay of 1, this gives the first of pDate's month at the same hour and
    ''' minute.
    ''' </summary>
    Public Function GetDayOfMonth(pDate As Date, Optional piDay As Integer = 1) As Date
        Dim dtReturn As Date

        ' The date is built from the year and month of pDate with the given day. A day that the month
        ' lacks throws. Only hours and minutes are kept, so seconds drop.
        dtReturn = New Date(pDate.Year, pDate.Month, piDay, pDate.Hour, pDate.Minute, 0)

        Return dtReturn

    End Function

    ''' <summary>
    ''' Produces "TypeName[length] (ToString text)" for arrays, so an Integer array of 3 gives
    ''' "Int32[][3] (System.Int32[])". Other objects give "TypeName (ToString text)", a throwing
    ''' ToString leaves only the type name, and Nothing gives "{Nothing}".
    ''' </summary>
    Public Function GetObjectName(ByVal pObject As Object) As String
        Dim sType As String = "{Nothing}"

        If pObject IsNot Nothing Then

            Try
                sType = pObject.GetType.Name
                If TypeOf pObject Is Array Then
                    Dim iCount As Integer
                    iCount = CType(pObject, Array).Length
                    sType &= "[" & iCount.ToString & "]"
                End If
                sType = sType & " (" & pObject.ToString & ")"
            Catch
                sType = pObject.GetType.Name
            End Try
        End If

        Return sType

    End Function


    Public Function RoundUp(ByVal IntToRound As Integer, ByVal RoundFactor As Integer) As Integer
        If RoundFactor = 0 Then
            Return IntToRound
        End If
        Try
            ' Rounds the quotient to the nearest whole number (ties to even), then steps up one
            ' factor if that fell below the input. For example, 12 and 5 give 2.4, rounded to 2,
            ' and 10 < 12, so 15. A zero factor or an overflow returns the input unchanged.
            Dim iRoundUp As Integer = CInt(Math.Round((IntToRound / RoundFactor)) * RoundFactor)
            'convert number to increment
            If iRoundUp < IntToRound Then
                iRoundUp += RoundFactor
            End If

            Return iRoundUp
        Catch ex As Exception
            Return IntToRound
        End Try
    End Function
    Public Function ConvertUTCDateToTimeZone(utcDate As Date, ByVal toTimeZone As String) As DateTime
        ' The name gains " Standard Time", so "Eastern" becomes the Windows zone id "Eastern
        ' Standard Time". An unknown id, or a date whose Kind is Local, throws inside and yields
        ' DateTime.MinValue.
        toTimeZone = String.Format("{0} Standard Time", toTimeZone)
        Try
            Dim oDestinationTime As TimeZoneInfo
            oDestinationTime = TimeZoneInfo.FindSystemTimeZoneById(toTimeZone)

            Return TimeZoneInfo.ConvertTimeFromUtc(utcDate, oDestinationTime)
        Catch
            Return DateTime.MinValue
        End Try

    End Function


End Module

''' <summary>
''' Identifies an error report by a login-history ID and a report time, packed into one Long and
''' shown as a base-36 string. The LongValue getter builds that Long from the two properties, and
''' its setter unpacks one back into them. The Long, string and ID/time constructors all meet in
''' LongValue, and ToBase36String and the string constructor convert through Base36.Base36.
''' </summary>
Public Class ErrorReportNumber
    Private _LoginHistoryID As Integer
    Private _ReportTime As Date = Now

    Private Sub New()
    End Sub

    Sub New(ByVal psBase36String As String)
        Dim b36 As Base36.Base36
        b36 = New Base36.Base36(psBase36String)
        LongValue = b36.NumericValue
    End Sub
    Public Sub New(ByVal pLoginHistoryID As Integer)
        Me.New(pLoginHistoryID, Now)
    End Sub

    Public Sub New(ByVal pLoginHistoryID As Integer, ByVal pReportTime As Date)
        _LoginHistoryID = pLoginHistoryID
        _ReportTime = pReportTime
    End Sub
    Public Sub New(ByVal pVal As Long)
        LongValue = pVal
    End Sub

    Public Property LoginHistoryID() As Integer
        Get
            Return _LoginHistoryID
        End Get
        Set(ByVal value As Integer)
            _LoginHistoryID = value
        End Set
    End Property

    Public Property ReportTime() As Date
        Get
            Return _ReportTime
        End Get
        Set(ByVal value As Date)
            _ReportTime = value
        End Set
    End Property

    Public Overloads Property LongValue() As Long
        Get
            Dim PackedTime As Long
            Dim LoginHistID As Long
            ' Bit layout: hour Mod 12 in bits 0-3, minute in 4-9, second in 10-15, day-1 in 16-20,
            ' month-1 in 21-24, two-digit year from bit 25, and the ID from bit 32. For example,
            ' 14:05:30 packs 2 Or 5<<4 Or 30<<10 = 2 + 80 + 30720 = 30802, so AM/PM is lost.
            PackedTime = 0L Or _
                ReportTime.Hour Mod 12 Or _
                ReportTime.Minute << 4 Or _
                ReportTime.Second << 10 Or _
                (ReportTime.Day - 1) << 16 Or _
                (ReportTime.Month - 1) << 21 Or _
                (ReportTime.Year Mod 100) << 25

            LoginHistID = LoginHistoryID
            Return PackedTime Or (LoginHistID << 32)
        End Get
        Set(ByVal value As Long)
            Dim i As Integer = 0
            Dim iMin As Integer = 0
            Dim iSec As Integer = 0
            Dim iDay As Integer = 0
            Dim iMon As Integer = 0
            Dim iYr As Integer = 0
            Dim iLogID As Integer = 0

            i = CInt(value And 15)               'hr
            iMin = CInt((value >> 4) And 63)     'Min
            iSec = CInt((value >> 10) And 63)    'sec
            iDay = CInt((value >> 16) And 31)    'Day
            iMon = CInt((value >> 21) And 15)    'Month
            iYr = CInt((value >> 25) And 127)
            iLogID = CInt(value >> 32)      ' get upper 32 bits

            LoginHistoryID = iLogID
            Try
                ' The two-digit year is widened by the current culture's calendar, the hour comes
                ' back as 0-11, and any impossible combination sets Date.MinValue.
                ReportTime = New Date(Globalization.CultureInfo.CurrentCulture.Calendar.ToFourDigitYear(iYr), iMon + 1, iDay + 1, i, iMin, iSec)
            Catch ex As Exception
                ReportTime = Date.MinValue
            End Try

        End Set
    End Property


    Public Function ToBase36String() As String
        Dim b36 As Base36.Base36
        b36 = New Base36.Base36(LongValue)
        Return b36.ToString
    End Function
End Class

''' <summary>
''' Records one crash report; CrashDate starts at 1 January 1900 and Descriptions starts as an empty
''' list.
''' </summary>
Public Class Crash
    Public Property CrashReportNumber As Integer = 0
    Public Property CrashDate As Date = "1/1/1900"
    Public Property County As String = ""
    Public Property State As String = ""
    Public Property Descriptions As New List(Of Description)
End Class

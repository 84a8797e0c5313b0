Imports System.Diagnostics
Imports System.IO
Imports System.Reflection
Imports System.Text
Namespace Business
Public NotInheritable Class Logging
	Private Sub New()
	End Sub
	Public Shared Sub WriteEntry(ByVal message As String, ByVal type As TraceEventType)
		' EventLogEntryType has no Critical value, so Critical is written as Error. Verbose,
		' Start, Stop and the other trace types become Information.
		Select Case type
			Case TraceEventType.Error, TraceEventType.Critical
				WriteToEventLog(message, EventLogEntryType.Error)
			Case TraceEventType.Warning
				WriteToEventLog(message, EventLogEntryType.Warning)
			Case Else
				WriteToEventLog(message, EventLogEntryType.Information)
		End Select
	End Sub

	Public Shared Sub WriteEntry(ByVal message As String)
		WriteToEventLog(message, EventLogEntryType.Information)
	End Sub

	''' <summary>
	''' This method takes an exception and writes it to the error log.
	''' </summary>
	''' <param name="ex"></param>
	''' <remarks></remarks>
	Public Shared Sub WriteError(ByVal ex As Exception)
		Dim sb As New StringBuilder
		sb.Append("Message: " & ex.Message & vbCrLf)
		sb.Append("Source: " & ex.Source & vbCrLf)
		sb.Append("Stack Trace: " & ex.StackTrace)
		WriteToEventLog(sb.ToString(), EventLogEntryType.Error)
	End Sub

	''' <summary>
	''' Writes a message to the OS event log.  To
	''' write a non information (error, warning, success audit, failure audit, critcal)
	''' event, you must speicify the type.  If no type is specified, it assumes infomration.
	''' </summary>
	''' <param name="message"></param>
	''' <param name="type"></param>
	''' <remarks></remarks>
	Private Shared Sub WriteToEventLog(ByVal message As String, Optional ByVal type As EventLogEntryType = EventLogEntryType.Information)
		Try
			Dim sb As New StringBuilder(message)
			'--Determine the name to write events to.
			Dim MyLogName As String = Assembly.GetExecutingAssembly.GetName.Name
			Using evtLog As New EventLog
				'--Add new log event source must be called first
				If Not EventLog.SourceExists(MyLogName) Then EventLog.CreateEventSource(MyLogName, MyLogName)
				evtLog.Source = MyLogName
				evtLog.EnableRaisingEvents = True
				evtLog.WriteEntry(sb.ToString(), type)
			End Using
		Catch ex As Exception
			' Writing to the event log can fail, for example when the source does not exist and
			' the service lacks the administrative rights needed to create it, so the entry and
			' the failure go to a local text file instead.
			Try
				Using fs As New StreamWriter("C:\erecord.txt", True)
					fs.WriteLine(ex.ToString())
					fs.WriteLine("=============================================================")
					fs.WriteLine(message)
				End Using
			Catch
			End Try
		End Try
	End Sub
End Class
End Namespace

' Builds a plain-text diagnostic report about the running assembly and machine, and keeps
' per-title timing statistics that can be shown as HTML or plain text. TimeStatItem is meant to be
' used by calling StartTimer before some work and StopTimer after it. StopTimer updates the run
' count, the running sum and the last and longest runs, and AvgTime and GetHtmlStats read those
' fields. GetTextStats reuses GetHtmlStats and strips its markup through StringUtils.
Imports System.IO
Imports System.Reflection
Imports System.Security.Principal
Imports System.Text
Imports System.Threading

Imports Microsoft.VisualBasic

Public Module FENRIZASystemInfo
	Public Function GetVersionInfo(ByVal pAsm As Assembly) As String
		Dim fvi As FileVersionInfo
		Dim sb As New StringBuilder
		' If an assembly lacks one of the attributes, indexing (0) on the empty array raises an
		' error and execution moves on with that variable still Nothing, so report lines that
		' depend on it are dropped instead of the call failing.
		On Error Resume Next
		If pAsm Is Nothing Then
			pAsm = System.Reflection.Assembly.GetExecutingAssembly
		End If
		' Each attribute lookup takes only the first match and ignores inherited attributes
		' (False).
		Dim at As AssemblyTitleAttribute = CType(pAsm.GetCustomAttributes(GetType(AssemblyTitleAttribute), False)(0), AssemblyTitleAttribute)
		Dim ad As AssemblyDescriptionAttribute = CType(pAsm.GetCustomAttributes(GetType(AssemblyDescriptionAttribute), False)(0), AssemblyDescriptionAttribute)
		Dim ac As AssemblyCompanyAttribute = CType(pAsm.GetCustomAttributes(GetType(AssemblyCompanyAttribute), False)(0), AssemblyCompanyAttribute)
		Dim ap As AssemblyProductAttribute = CType(pAsm.GetCustomAttributes(GetType(AssemblyProductAttribute), False)(0), AssemblyProductAttribute)
		Dim ah As AssemblyCopyrightAttribute = CType(pAsm.GetCustomAttributes(GetType(AssemblyCopyrightAttribute), False)(0), AssemblyCopyrightAttribute)
		Dim aM As AssemblyTrademarkAttribute = CType(pAsm.GetCustomAttributes(GetType(AssemblyTrademarkAttribute), False)(0), AssemblyTrademarkAttribute)
		sb.Append(at.Title & " Version: " & pAsm.GetName.Version.ToString & vbCrLf)
		sb.Append("ASSEMBLIES:" & vbCrLf)
		Dim SB2 As New StringBuilder
		For Each item As AssemblyName In pAsm.GetReferencedAssemblies()
			' Leaves out referenced assemblies whose name contains the title; with title "App", a
			' reference named "App.Core" is skipped and "System.Xml" is listed.
			If item.Name.Length > 0 AndAlso item.Name.IndexOf(at.Title) <= -1 Then
				sb.Append(vbTab & "Product: " & item.Name)
				sb.Append(vbTab & "Version: " & item.Version.ToString & vbCrLf)
			End If
		Next
		sb.Append("OS: " & My.Computer.Info.OSFullName & " v" & My.Computer.Info.OSVersion & " (" & My.Computer.Info.OSPlatform & ") " & vbCrLf)
		' TotalPhysicalMemory is an unsigned value, so it is converted to Long because that is the
		' type FormatBytes is called with here.
		sb.Append("Total Physical Ram: " & StringUtils.FormatBytes(CLng(My.Computer.Info.TotalPhysicalMemory)) & vbCrLf)
		sb.Append("Free Physical Ram: " & StringUtils.FormatBytes(CLng(My.Computer.Info.AvailablePhysicalMemory)) & vbCrLf)
		For Each item As DriveInfo In My.Computer.FileSystem.Drives
			' Only fixed drives are listed, so removable, network and optical drives never appear.
			If item.DriveType = DriveType.Fixed Then
				sb.Append("Drive " & item.Name & " (" & item.VolumeLabel & ") : " _
				& "size: " & StringUtils.FormatBytes(item.TotalSize) _
				& " freespace: " & StringUtils.FormatBytes(item.AvailableFreeSpace) & vbCrLf)
			End If
		Next
		sb.Append("WindowsIdentity: ")
		sb.Append(WindowsIdentity.GetCurrent.Name)
		sb.Append(vbCrLf)
		sb.Append("ThreadCurrentPrincipal: ")
		' The last entry gets no trailing line break.
		sb.Append(Thread.CurrentPrincipal.Identity.Name)

		Return sb.ToString
	End Function

End Module
   <Serializable()> Public Class TimeStatItem
       Public mdLastLength As Double
       ''' <summary>
       ''' Only read in this class, by GetHtmlStats; StartTimer and StopTimer leave it unchanged.
       ''' </summary>
       Public mlOpenInstances As Integer = 0
       Private mdLengthsSum As Double
       Private mdtStartTime As Date
       Public mlRunCount As Long
       Public msLastStatement As String
       Public msLongestStatement As String
       Public mdLongestRunTime As Double 'in seconds
       Public mdLongestRunAt As Date
       Public Title As String
       Public mdObjectCreationTime As Date
       Public mdLastRunEnd As Date
       Public Sub New(ByVal psTitle As String)
           mdObjectCreationTime = Now
           Me.Title = psTitle
       End Sub
       Public Function StartTimer() As Date
           mdtStartTime = Now
           Return mdtStartTime
       End Function
       ''' <summary>
       ''' An omitted TimeStart is Date's default value, so only an explicit start time replaces the
       ''' one saved by StartTimer, which lets a caller time work it started elsewhere.
       ''' </summary>
       Public Function StopTimer(ByVal sStatement As String, Optional ByVal TimeStart As Date = Nothing) As Double
           On Error Resume Next
           If TimeStart <> Nothing Then mdtStartTime = TimeStart
           mdLastRunEnd = Now
           ' Converts elapsed milliseconds to fractional seconds, e.g. 1500 ms gives 1.5.
           mdLastLength = mdLastRunEnd.Subtract(mdtStartTime).TotalMilliseconds / 1000
           mlRunCount += 1
           mdLengthsSum += mdLastLength
           msLastStatement = sStatement
           ' The comparison is strict, so a run equal to the current longest keeps the earlier
           ' time and statement.
           If mdLastLength > mdLongestRunTime Then
               mdLongestRunAt = mdLastRunEnd
               mdLongestRunTime = mdLastLength
               msLongestStatement = sStatement
           End If
           Return mdLastLength
       End Function
       Public Function AvgTime() As Double
           ' Returns 0 before any StopTimer call instead of dividing by a zero count.
           AvgTime = 0 'default answer
           If mlRunCount > 0 Then
               AvgTime = mdLengthsSum / mlRunCount
           End If
       End Function
       Public Function GetHtmlStats() As String

           Dim sb As New Text.StringBuilder
           On Error Resume Next
           sb.Append("<strong>" & "Stats for " & Title & ":</strong>")
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           sb.Append("<li>Number Runs: ")
           sb.Append(Me.mlRunCount)
           sb.Append(vbCrLf)
           sb.Append("<BR>")
           sb.Append("<li>Open Instances: ")
           sb.Append((mlOpenInstances).ToString())
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           sb.Append("<li>Avg Time: ")
           ' The format always shows at least one integer digit and three decimals, so 0.5 prints
           ' as "0.500".
           sb.Append(Me.AvgTime.ToString("######0.000"))
           sb.Append(" seconds")
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           sb.Append("<li>Longest Run: ")
           sb.Append(Me.mdLongestRunTime.ToString("######0.000"))
           sb.Append(" seconds")
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           sb.Append("<li>Longest Run Happened At: ")
           sb.Append(Me.mdLongestRunAt.ToString())
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           sb.Append("<li>Longest Run Statement: ")
           sb.Append(Me.msLongestStatement)
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           sb.Append("<li>Last Run At ")
           sb.Append(Me.mdLastRunEnd.ToString())
           sb.Append(" Took: ")
           sb.Append(Me.mdLastLength.ToString("######0.000"))
           sb.Append(" seconds")
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           ' Skips the rate when no time has passed since construction, so the division below
           ' never uses a zero elapsed time.
           If Now.Subtract(mdObjectCreationTime).TotalSeconds = 0 Then
           Else
               sb.Append("<li>Approx Queries Per Minute: ")
               ' Runs divided by elapsed minutes: 30 runs over 120 seconds gives 30 / 2 = "15.00".
               sb.Append((Me.mlRunCount / (Now.Subtract(mdObjectCreationTime).TotalSeconds / 60)).ToString("####0.00"))
               sb.Append("<BR>")
               sb.Append(vbCrLf)
           End If

           sb.Append("<li>Object Lifetime: ")
           sb.Append(Now.Subtract(mdObjectCreationTime).ToString())
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           sb.Append("<li>Last Run Statement: ")
           sb.Append(msLastStatement)
           sb.Append("<BR>")
           sb.Append(vbCrLf)

           Return sb.ToString
       End Function

       Public ReadOnly Property GetTextStats() As String
           Get
               ' Recomputes the HTML report on every read, then removes its tags.
               Return StringUtils.StripHTML(GetHtmlStats)
           End Get
       End Property
   End Class

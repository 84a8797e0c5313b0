Imports System.Diagnostics
Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports eRecord.Business
Imports eRecord.Main
Imports eRecord.Main.RecordEnums
Imports RecorderServer

''' <summary>
''' The eRecord service's own code (Service.eRecordService, Business.Packages) with no SQL Server: every database call
''' fails, and the service writes what it would have put in tblServiceLog to the event log instead (under Mono a
''' local event log in a folder of the test's own, through MONO_EVENTLOG_TYPE). Under Mono, My.Settings in a test
''' runner reads the runner's config, so the service runs on its shipped defaults (recorder stand-in on port 47037,
''' SQL Server on localhost, a pass every 2 minutes). Each run is in an AppDomain of its own, unloaded afterwards with
''' the loops it started; under Mono the asmx client also swaps the domain's configuration for System.Web's.
''' </summary>
Public Class ServiceTests
    Implements IDisposable

    Private Const Port As Integer = 47037        ' the service's recorder URLs (My.Settings defaults)
    Private Const LogName As String = "eRecordProcessor"
    Private ReadOnly _logFolder As String = Path.Combine(Path.GetTempPath(), "eRecordProcessor.Tests." & Guid.NewGuid().ToString("N"))
    Private ReadOnly _previousLogType As String = Environment.GetEnvironmentVariable("MONO_EVENTLOG_TYPE")
    Private ReadOnly _domain As AppDomain = AppDomain.CreateDomain("eRecordService", Nothing, AppDomain.CurrentDomain.SetupInformation)

    Public Sub New()
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & _logFolder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AppDomain.Unload(_domain)
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", _previousLogType)
        Try
            Directory.Delete(_logFolder, True)
        Catch ex As IOException
        End Try
    End Sub

    ''' <summary>The service's side, in the test's AppDomain for it.</summary>
    Public Class Host
        Inherits MarshalByRefObject

        Private _service As Service.eRecordService

        ''' <summary>
        ''' One package (grantor Ann B Grantor, one TIFF page) for the recorder system the service is set to (My.Settings
        ''' eRecordSystem), through the send pass's SubmitRecording, with the recorder built as ProcessSubmit builds it,
        ''' then through the retrieve pass's ProcessSubmittedPackage. Returns the key the recorder stored the
        ''' submission under: the transaction number, or for NewVision the packet id (PackageID).
        ''' </summary>
        Public Function SubmitAndRetrieve(system As eSystem, url As String) As String
            Dim settings = CType(GetType(Service.eRecordService).Assembly.GetType("My.MySettings").GetProperty("Default").GetValue(Nothing), System.Configuration.ApplicationSettingsBase)
            settings("eRecordSystem") = system.ToString()

            Dim built As New Recording(system, "agent", "secret", url, New Date(2024, 3, 1), False)
            Dim deed As New Document("DEED", "Travis", "TX", New Date(2024, 2, 28))
            deed.AddName("Ann", "B", "Grantor", True, eNameType.Grantor)
            deed.AddName("", "", "Acme Title LLC", False, eNameType.Grantee)
            Using bmp As New Bitmap(16, 16), ms As New MemoryStream()
                bmp.Save(ms, Imaging.ImageFormat.Tiff)
                deed.AddFile(ms.ToArray(), eFileType.Tiff)
            End Using
            built.RecordingPackage.Transaction.Documents.Add(deed)

            ' As tbleRecord.PackageSubmitted holds it: the package element, no XML declaration.
            Dim stored As New Xml.XmlDocument()
            stored.LoadXml(built.RecordingPackage.ToString())
            Dim e As New Global.Common.eRecord With {.eRecordID = 7, .UserName = "agent", .Password = "secret", .PackageSubmitted = stored.DocumentElement.OuterXml}
            Dim packages As Type = GetType(Global.Business.Packages)
            Using transport As New Recording(system, e.UserName, e.Password, url, DateTime.Now, False)
                Dim args As Object() = {e, transport, url, Nothing}
                Dim submitted = CBool(packages.GetMethod("SubmitRecording", BindingFlags.NonPublic Or BindingFlags.Static).Invoke(Nothing, args))
                If Not submitted Then Return Nothing
                e = CType(args(0), Global.Common.eRecord)
            End Using

            packages.GetMethod("ProcessSubmittedPackage", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(New Global.Business.Packages(), {e})
            Return If(system = eSystem.NewVision, e.PackageID, e.TransactionID.ToString())
        End Function

        Public Sub Start()
            _service = New Service.eRecordService()
            GetType(Service.eRecordService).GetMethod("OnStart", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(_service, {New String() {}})
        End Sub
    End Class

    Private Function NewHost() As Host
        Return CType(_domain.CreateInstanceAndUnwrap(GetType(Host).Assembly.FullName, GetType(Host).FullName), Host)
    End Function

    Private Shared Function Logged() As List(Of String)
        If Not EventLog.Exists(LogName) Then Return New List(Of String)
        Using log As New EventLog(LogName)
            Return log.Entries.Cast(Of EventLogEntry)().Select(Function(x) x.Message).ToList()
        End Using
    End Function

    Private Shared Function Occurrences(entries As List(Of String), text As String) As Integer
        Return entries.Where(Function(m) m.Contains(text)).Count()
    End Function

    <Fact>
    Public Sub OnCorePackage_IsSubmittedToTheRecorder_AndItsEndorsementRetrievedUpToSavingItInTheDatabase()
        Using recorder As New RecorderStandIn(Port)
            Dim transaction As String = NewHost().SubmitAndRetrieve(eSystem.OnCore, recorder.BaseUrl & "oncore")

            Assert.NotNull(transaction)
            Assert.Contains("Grantor, Ann B", recorder.Submissions("oncore/" & transaction))
            Dim entries As List(Of String) = Logged()
            Assert.Contains(entries, Function(m) m.Contains("Packages.SubmitRecording()") AndAlso m.Contains("Package submitted") AndAlso m.Contains("Transaction # " & transaction))
            Assert.Contains(entries, Function(m) m.Contains("Packages.ProcessSubmittedPackage()") AndAlso m.Contains("Status: Recorded"))
            ' The endorsement came back: the pass went on to store it (and stopped at the database), not to a status update.
            Assert.Contains(entries, Function(m) m.Contains("Packages.ProcessEndorsement()") AndAlso m.Contains("ERROR") AndAlso m.Contains("SqlException"))
            Assert.DoesNotContain(entries, Function(m) m.Contains("Packages.CheckForUpdatedStatusOrErrors()"))
        End Using
    End Sub

    <Fact>
    Public Sub NewVisionPacket_IsSubmittedToTheRequestEndpoint_AndItsEndorsementRetrievedFromTheResponseEndpoint()
        Using recorder As New RecorderStandIn(Port)
            ' Submitted to the request URL; retrieved from My.Settings eRecordResponseUrl (the stand-in's /newvision/response).
            Dim packetId As String = NewHost().SubmitAndRetrieve(eSystem.NewVision, recorder.BaseUrl & "newvision/request")

            Assert.NotNull(packetId)
            Assert.True(Guid.TryParse(packetId, Nothing))
            Assert.Contains("Grantor, Ann B", recorder.Submissions("newvision/" & packetId))
            Dim entries As List(Of String) = Logged()
            Assert.Contains(entries, Function(m) m.Contains("Packages.SubmitRecording()") AndAlso m.Contains("Package submitted") AndAlso m.Contains("PackageId: " & packetId))
            Assert.Contains(entries, Function(m) m.Contains("Packages.ProcessEndorsement()") AndAlso m.Contains("ERROR") AndAlso m.Contains("SqlException"))
            Assert.DoesNotContain(entries, Function(m) m.Contains("Packages.CheckForUpdatedStatusOrErrors()"))
        End Using
    End Sub

    <Fact>
    Public Sub OnStart_RunsTheSendAndRetrieveLoops_WhichLogTheMissingDatabase()
        NewHost().Start()

        Dim until As Date = Date.Now.AddSeconds(30)
        Dim entries As List(Of String) = Logged()
        While (Occurrences(entries, "eRecordService.SendPackages()") = 0 OrElse Occurrences(entries, "eRecordService.RetrievePackages()") = 0) AndAlso Date.Now < until
            Thread.Sleep(100)
            entries = Logged()
        End While
        Assert.Contains(entries, Function(m) m.Contains("eRecordService.OnStart()") AndAlso m.Contains("eRecord Service started"))
        Assert.Equal(2, Occurrences(entries, "Error checking service active status from tblService"))
        Assert.Contains(entries, Function(m) m.Contains("eRecordService.SendPackages()") AndAlso m.Contains("Service disabled from tblService configuration"))
        Assert.Contains(entries, Function(m) m.Contains("eRecordService.RetrievePackages()") AndAlso m.Contains("Service disabled from tblService configuration"))
    End Sub

End Class

Namespace Service
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class eRecordService
    Inherits System.ServiceProcess.ServiceBase

    'get in the habit of making your variables private then creating a Property
    'just makes it a little easier to distinguish variables from your properties
    Private _stop As Boolean = False
    Private _interval As Integer = 0
    Private Property _packageProcessor As Business.Packages = Nothing

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Each access creates a new EventLog instance bound to the "eRecord" log and source on this
    ''' machine.
    ''' </summary>
    Public Shared ReadOnly Property Log As EventLog
        Get
            Return New System.Diagnostics.EventLog("eRecord", System.Environment.MachineName, "eRecord")
        End Get
    End Property

    ''' <summary>
    ''' Runs both loops outside the Service Control Manager. The infinite sleep keeps the calling
    ''' thread alive, and _stop is never set, so the loops only end with the process.
    ''' </summary>
    Public Sub Test()
        Business.Packages.WriteToServiceLog("Test started", "eRecordService.Test()", String.Empty, String.Empty, String.Empty)
        DoWork()
        System.Threading.Thread.Sleep(System.Threading.Timeout.Infinite)
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)
        ' Add code here to start your service. This method is called when the
        ' service is started by the Windows Service Control Manager.
        Business.Packages.WriteToServiceLog("eRecord Service started", "eRecordService.OnStart()", String.Empty, String.Empty, String.Empty)

        ' DoWork only starts the background loops and returns, so OnStart finishes without
        ' blocking the Service Control Manager.
        DoWork()
    End Sub

    ''' <summary>
    ''' Loops notice this only at the top of their next pass, which can be up to one full interval
    ''' later.
    ''' </summary>
    Protected Overrides Sub OnStop()
        ' Add code here to perform any tear-down necessary to stop your service.
        _stop = True
    End Sub

    ''' <summary>
    ''' Each loop gets its own Packages instance, so retrieve and send never share one.
    ''' </summary>
    Private Sub StartNewRetrieve()
        'Start a long running task.
        System.Threading.Tasks.Task.Factory.StartNew(
            Sub()
                Dim packageProcessor As New Business.Packages
                DoSpecifiedWork(Function() RetrievePackages(packageProcessor))
            End Sub)
    End Sub

    Private Sub StartNewSend()
        'Start a long running task.
        System.Threading.Tasks.Task.Factory.StartNew(
            Sub()
                Dim packageProcessor As New Business.Packages
                DoSpecifiedWork(Function() SendPackages(packageProcessor))
            End Sub)
    End Sub

    Private Sub DoWork()
        ' Both settings come before the loops start: ServicePointManager applies process-wide, and
        ' the loops read _interval.
        Try
            'set the timer interval in milliseconds (5000 = 5 seconds)
            Net.ServicePointManager.SecurityProtocol = Net.SecurityProtocolType.Tls12
            ' Frequency is in minutes: 2 gives 120000 ms.
            _interval = CInt(My.Settings.Frequency * 60000)

            StartNewRetrieve()
            StartNewSend()
        Catch ex As Exception
            Business.Packages.WriteToServiceLog(String.Empty, "eRecordService.DoWork()", String.Empty, "ERROR", ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Sleeps only when the work returns True; False runs the next pass at once. An exception is
    ''' logged and the next pass also starts immediately.
    ''' </summary>
    Private Sub DoSpecifiedWork(serviceWork As Func(Of Boolean))
        While True
            If Not _stop Then
                Try
                    If serviceWork() Then System.Threading.Thread.Sleep(_interval)
                Catch ex As Exception
                    Business.Packages.WriteToServiceLog(String.Empty, "eRecordService.DoSpecifiedWork()", String.Empty, "ERROR", ex.ToString)
                End Try
            Else
                Business.Packages.WriteToServiceLog("Service stopping", "eRecordService.DoSpecifiedWork()", serviceWork.Method.Name, String.Empty, String.Empty)
                Exit While
            End If
        End While
    End Sub

    ''' <summary>
    ''' Any error reads as inactive, so that pass is skipped and logged instead of failing.
    ''' </summary>
    Private Function ServiceActive() As Boolean
        ServiceActive = False

        Try
            ServiceActive = Business.Packages.ServiceActive()
        Catch ex As Exception
            Business.Packages.WriteToServiceLog("Error checking service active status from tblService", "eRecordService.ServiceActive()", String.Empty, String.Empty, ex.ToString)
        End Try
    End Function

    Private Function RetrievePackages(packageProcessor As Business.Packages) As Boolean
        ' Starting at True means a disabled service or a caught error waits one interval before
        ' the next try instead of repeating at once.
        RetrievePackages = True
        If ServiceActive() Then
            Try
                Business.Packages.WriteToServiceLog("Retrieving packages", "eRecordService.RetrievePackages()", String.Empty, String.Empty, String.Empty)
                RetrievePackages = packageProcessor.ProcessERecordRetrieve()
            Catch ex As Exception
                Business.Packages.WriteToServiceLog(String.Empty, "eRecordService.RetrievePackages()", String.Empty, "ERROR", ex.ToString)
            End Try
        Else
            Business.Packages.WriteToServiceLog("Service disabled from tblService configuration", "eRecordService.RetrievePackages()", String.Empty, String.Empty, String.Empty)
        End If
    End Function

    Private Function SendPackages(packageProcessor As Business.Packages) As Boolean
        ' Same default as RetrievePackages.
        SendPackages = True

        If ServiceActive() Then
            Try
                Business.Packages.WriteToServiceLog("Sending packages", "eRecordService.SendPackages()", String.Empty, String.Empty, String.Empty)
                SendPackages = packageProcessor.ProcessERecordSend()
            Catch ex As Exception
                Business.Packages.WriteToServiceLog(String.Empty, "eRecordService.SendPackages()", String.Empty, "ERROR", ex.ToString)
            End Try
        Else
            Business.Packages.WriteToServiceLog("Service disabled from tblService configuration", "eRecordService.SendPackages()", String.Empty, String.Empty, String.Empty)
        End If
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If disposing AndAlso (Not components Is Nothing) Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' The main entry point for the process
    <STAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object. For example,
        '
        '   ServicesToRun = New System.ServiceProcess.ServiceBase () {New Service1, New MySecondUserService}
        '
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New eRecordService}

        ' Blocks until every listed service has stopped.
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.  Do not modify it
    'using the code editor.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
        Me.ServiceName = "eRecordProcessorService"
    End Sub

End Class
End Namespace

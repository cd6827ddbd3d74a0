Imports System.ServiceProcess
Imports System.Timers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class InfoPathPublisher
    Inherits System.ServiceProcess.ServiceBase

#Region " Service Control Program Generated Code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Service Component Designer.
        InitializeComponent()

    End Sub

    'The service overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' The main entry point for the process
    <MTAThread()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ServicesToRun = New System.ServiceProcess.ServiceBase() {New InfoPathPublisher}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the Service Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Service Component Designer
    ' It can be modified using the Service Component Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.CheckForJobs = New System.Timers.Timer()
        CType(Me.CheckForJobs, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'CheckForJobs
        '
        Me.CheckForJobs.Interval = 2000.0R
        '
        'InfoPathPublisher
        '
        Me.CanHandlePowerEvent = True
        Me.CanPauseAndContinue = True
        Me.ServiceName = "InfoPathPublishingScheduler"
        CType(Me.CheckForJobs, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents CheckForJobs As System.Timers.Timer

#End Region
    Private tickCount As Long
    Protected Overrides Sub OnStart(ByVal args() As String)
        Try
            mySettings = New InfoPathHelperSettings.AppSettings()
            mySettings.LoadServerSettings()
            connectionString = mySettings.Server.DBConnection
            fileCache = mySettings.Server.FileCache
            SharePointBINPath = mySettings.Server.SharePointBINDirectory
            FormCategory = mySettings.Server.FormGroup
            System.Diagnostics.EventLog.WriteEntry("InfoPath Publisher Job Scheduler", "Service Started: " & tickCount.ToString, EventLogEntryType.Information, 6275)
            ' The timer starts only after settings load. If loading throws, the error is logged
            ' and the start fails. The first check comes 2000 ms later.
            CheckForJobs.Enabled = True
        Catch ex As Exception
            System.Diagnostics.EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & "Stack Trace:" & ex.StackTrace, EventLogEntryType.Error, 6276)
            Throw
        End Try
    End Sub

    Protected Overrides Sub OnStop()
        ' Disabling the timer stops new ticks but does not cancel a run already in progress.
        CheckForJobs.Enabled = False
        System.Diagnostics.EventLog.WriteEntry("InfoPath Publisher Job Scheduler", "Service Stopped: " & tickCount.ToString, EventLogEntryType.Information, 6275)
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Errors are logged here because this class wires no RunWorkerCompleted handler that would
        ' otherwise see them.
        Try
            CheckJobStatus()
        Catch ex As Exception
            System.Diagnostics.EventLog.WriteEntry("InfoPath Publisher Job Scheduler", ex.Message & vbCrLf & ex.StackTrace, EventLogEntryType.Error, 6276)
        End Try
    End Sub

    Private Sub CheckForJobs_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles CheckForJobs.Elapsed
        ' The check is skipped while the previous run is still busy, because RunWorkerAsync throws
        ' if the worker is already running.
        If Not BackgroundWorker1.IsBusy Then
            BackgroundWorker1.RunWorkerAsync()
        End If
        ' This counts every tick, including skipped ones, and is never reset, so a later stop or
        ' start in the same process reports the running total.
        tickCount += 1
    End Sub
End Class

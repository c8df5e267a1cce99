Option Strict On
Imports Parser_Library.Automation
Imports System.IO
Imports Parser_Library
Imports System.Timers

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Public Class CALNEVIO_Automation_Schedule_Service
    Inherits ServiceProcess.ServiceBase
    'absolute path to the automation executable
    Private AutomationToolExePath As String
    ''' <summary>
    ''' AutoReset is off so the timer fires once; OnTimer re-arms it only after the run returns, so
    ''' runs never overlap.
    ''' </summary>
    Private WithEvents SystemTimer As New Timers.Timer With {.Enabled = False, .AutoReset = False}
    Const MillisecondsPerSecond As Integer = 1000
    Const TwentyFourHoursInMilliseconds As Double = 86400000
    'The event log source used by this service
    Const logSourceName As String = "CALNEVIOAutomationServiceLogSource"
    'The name of the event log
    Const logName As String = "CALNEVIOAutomationServiceLog"

    Public Sub New()
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        'Setup the service event log
        AutomationScheduleServiceLog = New EventLog()
        ' The source must be registered before the log can be written to, and creating it requires
        ' administrator rights.
        If Not System.Diagnostics.EventLog.SourceExists(logSourceName) Then
            System.Diagnostics.EventLog.CreateEventSource(logSourceName, logName)
        End If

        AutomationScheduleServiceLog.Source = logSourceName
        AutomationScheduleServiceLog.Log = logName
    End Sub

    ''' <summary>
    ''' Accepts either two arguments (a TimeSpan run time such as "04:00", then the tool path) or
    ''' none, which reuses the saved settings. Any other count stops the service.
    ''' </summary>
    Protected Overrides Sub OnStart(ByVal args() As String)
        'Add code here to start your service. This method should set things
        'in motion so your service can do its work.
        AutomationScheduleServiceLog.WriteEntry("Schedule Service Startup")

        ' UpgradeSettings defaults to True, so after a new version is installed the previous
        ' version's saved settings are copied over once, then the flag is saved as False.
        If My.Settings.UpgradeSettings Then
            My.Settings.Upgrade()
            My.Settings.UpgradeSettings = False
            My.Settings.Save()
        End If

        Dim startupFailed As Boolean = True
        Dim runTime As TimeSpan
        Try
            If args.Count = 2 Then
                If TimeSpan.TryParse(args(0), runTime) Then
                    'Strip the quotations from the file path
                    AutomationToolExePath = args(1).Replace(Chr(34), String.Empty).Trim()
                    If File.Exists(AutomationToolExePath) Then
                        ' Saving here lets a later start with no arguments reuse this time and
                        ' path.
                        My.Settings.Runtime = runTime
                        My.Settings.AutomationToolPath = AutomationToolExePath
                        My.Settings.Save()
                        startupFailed = False
                    Else
                        AutomationScheduleServiceLog.WriteEntry("Service Startup Failed. You must provide a valid Automation tool executable path in the second argument.")
                    End If
                Else
                    AutomationScheduleServiceLog.WriteEntry("Service Startup Failed. Argument 0 could not be processed as a timespan.")
                End If
            ElseIf args.Count = 0 Then
                If Not String.IsNullOrEmpty(My.Settings.AutomationToolPath) AndAlso File.Exists(My.Settings.AutomationToolPath) Then
                    ' If no run time was ever saved, the default of 04:00:00 applies.
                    runTime = My.Settings.Runtime
                    AutomationToolExePath = My.Settings.AutomationToolPath
                    startupFailed = False
                End If
            Else
                AutomationScheduleServiceLog.WriteEntry("File service startup failed. You must either invoke the service with 0 arguments (uses saved settings) or 2 arguments (timespan, automation tool path).")
            End If

            If Not startupFailed Then
                'Set the first execution time
                Dim executionTime As Date = DateTime.Now
                'If we have not run today yet, use today. Otherwise use tomorrow.
                Dim scheduledRunTime = executionTime.Date.Add(runTime)
                ' Uses <= so a start exactly at the run time waits a day. With a run time of
                ' 04:00, a 03:00 start runs at 04:00 today and a 05:00 start runs at 04:00
                ' tomorrow.
                If scheduledRunTime <= executionTime Then scheduledRunTime = scheduledRunTime.AddDays(1)
                AutomationScheduleServiceLog.WriteEntry($"The service will run at: {scheduledRunTime.ToString("yyyy-MM-dd HH:mm")}")
                SetAndStartTimer(scheduledRunTime)
            Else
                'Prevent service from starting.
                Me.Stop()
            End If
        Catch ex As Exception
            AutomationScheduleServiceLog.WriteEntry(ex.Message & ex.StackTrace)
        End Try
    End Sub

    Protected Overrides Sub OnStop()
        ' Add code here to perform any tear-down necessary to stop your service.
        SystemTimer.Stop()
        AutomationScheduleServiceLog.WriteEntry("Schedule Service Stopped")
    End Sub

    Private Sub SetAndStartTimer(scheduledRunTime As Date)
        'Automation logic uses Datetime.Now, which uses local time, not UTC. Therefore, ensure 
        'calculation with UTC prior to starting the timer
        SystemTimer.Interval = (scheduledRunTime.ToUniversalTime.Subtract(DateTime.Now.ToUniversalTime)).TotalSeconds * MillisecondsPerSecond
        SystemTimer.Start()
    End Sub

    Private Sub OnTimer(s As Object, e As ElapsedEventArgs) Handles SystemTimer.Elapsed
        'Run the automation process
        Dim currentDateAndTime As DateTime = DateTime.Now
        AutomationScheduleServiceLog.WriteEntry("Running process...")
        ' The date was captured before this call, so the next run stays on the following day even
        ' if this run finishes after midnight.
        Invoke(AutomationToolExePath, currentDateAndTime.Date, AutomationScheduleServiceLog)
        'Upon process completion, this will be set again for a 24 hour difference
        Dim nextRunTime As Date = currentDateAndTime.Date.AddDays(1).Add(My.Settings.Runtime)
        'reset and restart the timer for 24 from now
        SetAndStartTimer(nextRunTime)
    End Sub

#Region " Windows Service Designer generated code "

    'Required by the Windows Service Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Service Designer
    'It can be modified using the Windows Service Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' The main entry point for the process
    <MTAThread()>
    <System.Diagnostics.DebuggerNonUserCode()>
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ' More than one NT Service may run within the same process. To add
        ' another service to this process, change the following line to
        ' create a second service object. For example,
        '
        '   ServicesToRun = New System.ServiceProcess.ServiceBase () {New CALNEVIO_Automation_Schedule_Service, New MySecondUserService}
        '
        ServicesToRun = New System.ServiceProcess.ServiceBase() {New CALNEVIO_Automation_Schedule_Service}
        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    'Required by the Windows Service Designer
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.AutomationScheduleServiceLog = New System.Diagnostics.EventLog()
        CType(Me.AutomationScheduleServiceLog, System.ComponentModel.ISupportInitialize).BeginInit()
        '
        'AutomationScheduleService
        '
        Me.ServiceName = "CALNEVIO Automation Schedule Service"
        CType(Me.AutomationScheduleServiceLog, System.ComponentModel.ISupportInitialize).EndInit()

    End Sub

    Friend WithEvents AutomationScheduleServiceLog As System.Diagnostics.EventLog
#End Region

End Class

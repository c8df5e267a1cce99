Imports System.Reflection
Imports Automation_Schedule_Service

Public Class ScheduleServiceTests
    Inherits TempFolderTests

    ''' <summary>
    ''' The script is written into the test's own folder, so the base class's Dispose removes it
    ''' with everything else.
    ''' </summary>
    Private ReadOnly Tool As String = Path.Combine(Folder, "tool.sh")
    Private ReadOnly Service As CALNEVIO_Automation_Schedule_Service

    Public Sub New()
        ' Mono's EventLog honours MONO_EVENTLOG_TYPE, and "local:" with a folder keeps the entries
        ' as files there for Log() to read back. It is set before the service is created, so the
        ' service writes there too.
        Environment.SetEnvironmentVariable("MONO_EVENTLOG_TYPE", "local:" & Path.Combine(Folder, "log"))
        ' The script prints "ran" and its arguments to standard output, "oops" to standard error,
        ' and exits with 3, so a single run shows every part the service logs.
        File.WriteAllText(Tool, "#!/bin/sh" & vbLf & "echo ""ran $*""" & vbLf & "echo oops >&2" & vbLf & "exit 3" & vbLf)
        Process.Start("chmod", "+x " & Tool).WaitForExit(10000)
        Service = New CALNEVIO_Automation_Schedule_Service()
    End Sub

    Public Overrides Sub Dispose()
        ' The service is stopped first, so its timer cannot fire while the folder is being
        ' deleted.
        CallMember("OnStop")
        MyBase.Dispose()
    End Sub

    Private Function CallMember(name As String, ParamArray args() As Object) As Object
        ' Reaches non-public instance members by name; get_SystemTimer is the getter of the
        ' SystemTimer property.
        Return GetType(CALNEVIO_Automation_Schedule_Service).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Service, args)
    End Function

    Private Function Timer() As Timers.Timer
        Return CallMember("get_SystemTimer")
    End Function

    Private Function Log() As String
        Return String.Join(vbLf, New EventLog("CALNEVIOAutomationServiceLog").Entries.Cast(Of EventLogEntry).Select(Function(e) e.Message))
    End Function

    Private Shared Function Settings() As Object
        ' Reload rereads the saved settings, so the test sees what the service saved rather than
        ' values cached in this process.
        Dim s As Object = GetType(CALNEVIO_Automation_Schedule_Service).Assembly.GetType("Automation_Schedule_Service.My.MySettings").GetProperty("Default").GetValue(Nothing)
        s.Reload()
        Return s
    End Function

    Private Sub AssertArmedFor(runAt As Date)
        Assert.True(Timer().Enabled)
        ' Now plus the interval is when the timer will fire. A minute either way allows for the
        ' time the test itself takes.
        Assert.InRange((Date.Now.AddMilliseconds(Timer().Interval) - runAt).TotalSeconds, -60, 60)
    End Sub

    <Fact>
    Public Sub OnStartArmsTheTimerAndSavesTimeAndPathThatAStartWithoutArgumentsReuses()
        Dim runAt = Date.Today.AddHours(4)
        ' The next 04:00 is today's if it is still ahead, otherwise tomorrow's.
        If runAt <= Date.Now Then runAt = runAt.AddDays(1)
        ' The path is passed in quotes, and the saved path is expected without them.
        CallMember("OnStart", New Object() {New String() {"04:00", """" & Tool & """"}})
        AssertArmedFor(runAt)
        Assert.Contains("The service will run at: " & runAt.ToString("yyyy-MM-dd HH:mm"), Log())
        Assert.Equal(TimeSpan.FromHours(4), Settings().Runtime)
        Assert.Equal(Tool, Settings().AutomationToolPath)

        CallMember("OnStop")
        ' With no arguments the saved time and path are used again, so the timer is armed for the
        ' same moment.
        CallMember("OnStart", New Object() {New String() {}})
        AssertArmedFor(runAt)
    End Sub

    <Fact>
    Public Sub OnStartWithABadTimePathOrArgumentCountStopsAndLogsWhy()
        ' Each case pairs arguments with a fragment of the message the service should log.
        For Each args In {({"4 o'clock", Tool}, "could not be processed as a timespan"),
                          ({"04:00", Tool & ".missing"}, "valid Automation tool executable path"),
                          ({"04:00"}, "either invoke the service with 0 arguments")}
            CallMember("OnStart", New Object() {args.Item1})
            Assert.Contains(args.Item2, Log())
            Assert.EndsWith("Schedule Service Stopped", Log())
            Assert.False(Timer().Enabled)
        Next
    End Sub

    <Fact>
    Public Sub OnTimerRunsTheToolForABatchRunLogsItsOutputAndExitCodeAndRearms()
        CallMember("OnStart", New Object() {New String() {"04:00", Tool}})
        ' Called as the timer's Elapsed handler would be, with no sender or event data.
        CallMember("OnTimer", Nothing, Nothing)
        ' The tool is run with /batch. Standard output, then standard error, then the exit code
        ' are logged, separated by blank lines.
        Assert.EndsWith("Running process..." & vbLf & "ran /batch" & vbLf & vbLf & "oops" & vbLf & vbLf & "Exit code: 3", Log())
        ' After a run the timer is armed again for 04:00 of the next day.
        AssertArmedFor(Date.Today.AddDays(1).AddHours(4))
    End Sub
End Class

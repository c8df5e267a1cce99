Imports System.Data.SQLite
Imports System.Windows.Forms
Imports Automation_Tool

''' <summary>
''' The dialogs of 003's menu, each opened from MainForm's menu item and driven through its own
''' buttons, on files made in a temp folder. The settings are reset before and after each test.
''' </summary>
<Collection("Automation_Tool settings")>
Public Class AutomationToolDialogsTests
    Inherits TempFolderTests

    ''' <summary>
    ''' This is the one settings object the dialogs write to, and after a dialog closes, Reload
    ''' shows what that dialog stored.
    ''' </summary>
    Private Shared ReadOnly Settings As Automation_Tool.My.MySettings = Automation_Tool.My.MySettings.Default
    ''' <summary>
    ''' This is the folder of the test assembly, from which the template path and the path of the
    ''' BacLink stub are built.
    ''' </summary>
    Private Shared ReadOnly Here As String = Path.GetDirectoryName(GetType(AutomationToolDialogsTests).Assembly.Location)
    ''' <summary>
    ''' One test copies this template to where the monitoring dialog looks for it, and another test
    ''' uses it as a ready-made monitoring database.
    ''' </summary>
    Private Shared ReadOnly Template As String = Path.Combine(Here, "MonitoringTemplate", "AutomationMonitoring.sqlite")

    Public Sub New()
        Settings.Reset()
    End Sub

    Public Overrides Sub Dispose()
        Settings.Reset()
        MyBase.Dispose()
    End Sub

    ''' <summary>
    ''' Clicks a menu item of MainForm. When the dialog it opens is shown, act runs on it and the
    ''' dialog is closed; Mono's file dialog is answered with answerFile.
    ''' </summary>
    Private Shared Sub ThroughMenu(Of T As Form)(pick As Func(Of MainForm, ToolStripMenuItem), act As Action(Of T), Optional answerFile As String = Nothing)
        ' Only the dialog callback sets this flag, so a menu item that opens no dialog fails the
        ' final assertion instead of passing.
        Dim shown As Boolean
        Using main As New MainForm
            main.Show()
            ' The callback closes the dialog in Finally, so the dialog is closed and the click can
            ' return even when an assertion inside act fails.
            Using New DialogAnswers(Sub(d)
                                        shown = True
                                        Try
                                            act(DirectCast(d, T))
                                        Finally
                                            d.Close()
                                        End Try
                                    End Sub, DialogAnswers.ChooseFile(answerFile))
                pick(main).PerformClick()
            End Using
        End Using
        Assert.True(shown)
    End Sub

    <Fact>
    Public Sub EmailSettingsAreCheckedAndSaved()
        ThroughMenu(Of EMailConfiguration)(Function(m) m.EMailConfigurationToolStripMenuItem,
            Sub(d)
                d.EnableEmailCheckbox.Checked = True
                d.NotifyOnErrorCheckbox.Checked = True
                d.NotifyOnNewCodesCheckbox.Checked = True
                d.NotifyOnErrorsAddresses.Text = "errors@example.org"
                d.NotifyOnNewCodesAddresses.Text = "lab@example.org, codes@example.org"
                d.SmtpHostTextbox.Text = "127.0.0.1"
                d.SmtpUsernameTextbox.Text = "tool"
                d.SmtpPasswordTextBox.Text = "secret"
                ' No sending address: refused, the dialog stays open.
                d.SaveButton.PerformClick()
                ' If the refused first Save did not keep the dialog open, this assertion fails
                ' before the second Save runs.
                Assert.True(d.Visible)
                d.SendingEmailAddressTextBox.Text = "tool@example.org"
                d.SaveButton.PerformClick()
            End Sub)
        ' The dialog has closed after the accepted Save, so the reloaded values are the ones that
        ' Save stored.
        Settings.Reload()
        Assert.True(Settings.EnableEmailNotifications AndAlso Settings.EMailNotifyOnNewCodesEnabled)
        ' The error address list comes back as the one string that was typed, not split into
        ' addresses.
        Assert.Equal({"127.0.0.1", "secret", "errors@example.org"}, {Settings.EMailSmtpHost, Settings.EMailSendingPassword, Settings.EMailNotifyOnErrorsAddressList})
        Assert.Equal("tool@example.org", Settings.EMailSendingAddress)
    End Sub

    <Fact>
    Public Sub CodeMappingBacksUpRestoresReprocessesTwoDaysAndUpdatesTheSnapshots()
        ' The previous mapping date is set two days back, so the reprocess should cover yesterday
        ' and today, and the checks after the dialog expect exactly those two day files.
        Dim today As Date = Date.Today
        For Each name In {"prod", "backup", "snapshots"}
            Directory.CreateDirectory(F(name))
        Next
        ' The yearly production file matches the template <lab_{yyyy}*.sqlite>, and its two
        ' different contents show which copy ends up where after backup and restore.
        Dim yearFile As String = $"lab_{today:yyyy}.sqlite"
        File.WriteAllText(F("prod/" & yearFile), "production")
        File.WriteAllText(F("snapshots/" & yearFile), "snapshot")
        For Each day In {today.AddDays(-1), today}
            ' Each day's CSV has a header line and one row whose INSTITUT is LAB followed by the
            ' day of the month, so each day's output file can be told apart.
            File.WriteAllText(F($"in_{day:yyyyMMdd}.csv"), "INSTITUT,ORGANISM" & vbLf & $"LAB{day.Day},eco" & vbLf)
        Next
        Settings.Assistant_ProductionFolder = F("prod")
        Settings.Assistant_ProductionOutputFolder = F("backup")
        Settings.Assistant_SnapshotFolder = F("snapshots")
        Settings.Assistant_ProductionFileTemplate = "<lab_{yyyy}*.sqlite>"
        Settings.Assistant_PreviousCodeMappingDate = today.AddDays(-2)
        Settings.BacLinkEnabled = True
        ' This is the BacLink stub built beside the tests, reached four folders up from the test
        ' assembly.
        Settings.BacLinkPath = Path.GetFullPath(Path.Combine(Here, "../../../../stubs/BacLink/bin/Debug/net48/BacLink.exe"))
        ' The {yyyy}{MM}{dd} parts are filled for each processed day, so each day gets its own
        ' input CSV and its own sqlite file under prod.
        Settings.BacLinkArgs = $"<{F("in_{yyyy}{MM}{dd}.csv")}> <{F("prod/lab_{yyyy}{MM}{dd}.sqlite")}>"
        ' Not a code-mapping step: the reprocess leaves it out.
        Settings.CopyOutputEnabled = True
        Settings.CopyOutputInputFile = F("prod/" & yearFile)
        Settings.CopyOutputOutputFile = F("out.sqlite")
        ' The steps run in the order of the assistant's tabs: back up production, restore the
        ' snapshots over it, reprocess the days, then overwrite the snapshots.
        ThroughMenu(Of CodeMappingAssistant)(Function(m) m.CodeMappingAssistantToolStripMenuItem,
            Sub(d)
                ' A button answers only on its shown tab, as for the user.
                d.CodeMappingTabControl.SelectedTab = d.StepTwoTab
                d.CreateProductionFileBackup.PerformClick()
                ' The backup must hold the production content, taken before the restore overwrites
                ' that file.
                Assert.Equal("production", File.ReadAllText(F("backup/" & yearFile)))
                d.CodeMappingTabControl.SelectedTab = d.StepThreeTab
                d.RestoreSnapshotsButton.PerformClick()
                ' The restore has put the snapshot content over the production file.
                Assert.Equal("snapshot", File.ReadAllText(F("prod/" & yearFile)))
                d.CodeMappingTabControl.SelectedTab = d.StepFourTab
                d.ProcessDataFilesButton.PerformClick()
                d.CodeMappingTabControl.SelectedTab = d.StepFiveTab
                d.OverwriteSnapshotButton.PerformClick()
            End Sub)
        For Each day In {today.AddDays(-1), today}
            ' With Pooling=False, no pooled handle keeps the day file open after the Using block
            ' ends.
            Using connection As New SQLiteConnection($"Data Source={F($"prod/lab_{day:yyyyMMdd}.sqlite")};Pooling=False"), command As New SQLiteCommand("SELECT INSTITUT FROM Isolates", connection)
                connection.Open()
                Assert.Equal($"LAB{day.Day}", command.ExecuteScalar())
            End Using
        Next
        Assert.False(File.Exists(F("out.sqlite")))
        ' Overwriting the snapshots copied today's processed day file into the snapshot folder.
        Assert.True(File.Exists(F($"snapshots/lab_{today:yyyyMMdd}.sqlite")))
        Settings.Reload()
        ' After the reprocess, the assistant stores today as the previous code-mapping date.
        Assert.Equal(today, Settings.Assistant_PreviousCodeMappingDate)
    End Sub

    <Fact>
    Public Sub MonitoringIsTurnedOnWithANewDatabaseMadeFromTheTemplate()
        ' The dialog reads the template beside the running program: here, the test runner.
        Dim shipped As String = Path.Combine(Application.StartupPath, "MonitoringTemplate")
        Directory.CreateDirectory(shipped)
        File.Copy(Template, Path.Combine(shipped, "AutomationMonitoring.sqlite"), True)
        Try
            ThroughMenu(Of MonitoringSettings)(Function(m) m.MonitoringToolStripMenuItem,
                Sub(d)
                    ' The monitoring panel stays disabled while monitoring is off, as it is after
                    ' Reset.
                    Assert.False(d.MonitoringPanel.Enabled)
                    d.EnableMonitoringCheckbox.Checked = True
                    ' Creating a new database asks for a file through the file dialog, answered
                    ' here with monitor.sqlite, and writes the template there.
                    d.CreateNewDatabaseButton.PerformClick()
                    d.SaveSettingsButton.PerformClick()
                End Sub, F("monitor.sqlite"))
        Finally
            ' The template copy is deleted even when the test fails, so it is not left beside the
            ' test runner for other tests.
            Directory.Delete(shipped, True)
        End Try
        ' The byte-for-byte match shows that the new database is a plain copy of the template.
        Assert.Equal(File.ReadAllBytes(Template), File.ReadAllBytes(F("monitor.sqlite")))
        Settings.Reload()
        Assert.True(Settings.AutomationMonitoringEnabled)
        Assert.Equal(F("monitor.sqlite"), Settings.AutomationMonitoringDatabase)
    End Sub

    <Fact>
    Public Sub TheMonitorDrawsRuntimeAndRowCountGraphsOfTwoDays()
        ' The copy of the template supplies the RowCounts table and the tables that the monitor
        ' records events in.
        File.Copy(Template, F("monitor.sqlite"))
        Settings.AutomationMonitoringEnabled = True
        Settings.AutomationMonitoringDatabase = F("monitor.sqlite")
        Dim monitor As New AutomationMonitor(F("monitor.sqlite"))
        For Each day In {New Date(2024, 3, 1), New Date(2024, 3, 2)}
            AutomationMonitor.CreateJob(monitor, "Run", day)
            For Each stepName In {AutomationMonitor.MonitoredSteps.CopyInput, AutomationMonitor.MonitoredSteps.BacLink}
                ' For each day, one job records two events, and the last value differs by day: 100
                ' on the first day and 200 on the second.
                AutomationMonitor.RecordEventCompletion(monitor, AutomationMonitor.RecordEventStart(monitor, stepName), 0, 100 * day.Day)
            Next
            ' The row counts are written by direct SQL, with two institutions on each day, so each
            ' institution gets two points.
            Using connection As New SQLiteConnection(monitor.ConnectionString), command As New SQLiteCommand("INSERT INTO RowCounts (Institution, DataDate, RowCount) VALUES ('LAB1', @d, 5), ('LAB2', @d, 7)", connection)
                command.Parameters.AddWithValue("@d", day)
                connection.Open()
                command.ExecuteNonQuery()
            End Using
        Next
        ThroughMenu(Of MonitorDisplay)(Function(m) m.AutomationMonitorToolStripMenuItem,
            Sub(d)
                ' The default runtime graph has one series for each monitored step, with one point
                ' per day.
                Assert.Equal({"Copy input:2", "BacLink:2"}, d.EventChart.Series.Select(Function(s) $"{s.Name}:{s.Points.Count}"))
                ' The chart on screen is redrawn with the new graph.
                Dim redrawn As Boolean
                AddHandler d.EventChart.Invalidated, Sub() redrawn = True
                ' Choosing row counts and then LAB2 leaves a single series holding LAB2's two
                ' daily points.
                d.GraphTypeSelector.SelectedItem = AutomationMonitor.GraphType.RowCount
                d.SubcategoryComboBox.SelectedItem = "LAB2"
                Assert.Equal({"LAB2:2"}, d.EventChart.Series.Select(Function(s) $"{s.Name}:{s.Points.Count}"))
                Assert.True(redrawn)
                Assert.Equal(String.Empty, d.InformationLabel.Text)
                ' Saving uses the file dialog's answer, graph.png, and copying puts the chart
                ' image on the clipboard.
                d.SaveGraphButton.PerformClick()
                d.CopyGraphButton.PerformClick()
                Assert.True(Clipboard.ContainsImage())
            End Sub, F("graph.png"))
        Assert.True(File.Exists(F("graph.png")))
    End Sub
End Class

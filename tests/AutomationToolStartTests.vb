Imports Automation_Tool

''' <summary>
''' Tests that change Automation_Tool's My.Settings share this collection, so they never run at
''' the same time. In this process the settings file is the test assembly's, not the tool's.
''' </summary>
<Collection("Automation_Tool settings")>
Public Class AutomationToolStartTests
    Inherits TempFolderTests

    Public Sub New()
        ' Each test starts from the default settings.
        Automation_Tool.My.MySettings.Default.Reset()
    End Sub

    <Fact>
    Public Sub SettingsLoadIntoTheControlsAndSaveWritesThemBack()
        Dim settings = Automation_Tool.My.MySettings.Default
        ' Some controls and settings differ in name.
        settings.ParserPath = "parser.exe"
        settings.PreParserCleanupMicroFileName = "micro.txt"
        settings.CopySecondaryInputFile = "adt.txt"
        settings.ExecuteOnFirstOfMonthOnly = True
        settings.EmailResults_FileEncryptionPassword = "pw"
        Using form As New MainForm
            form.Show()
            Assert.Equal("parser.exe", form.ParserPathTextBox.Text)
            Assert.Equal("micro.txt", form.PreParserInputFileTextBox.Text)
            Assert.Equal("adt.txt", form.CopyADTInputTextBox.Text)
            Assert.True(form.NhsnReportingCheckbox.Checked)
            Assert.Equal("pw", form.EmailResults_Password2.Text)
            ' The designer starts every checkbox checked; the stored False wins, and governs its panel.
            Assert.False(form.EnableCopyInput.Checked OrElse form.CopyInputPanel.Enabled)

            form.EnableCopyInput.Checked = True
            Assert.True(form.CopyInputPanel.Enabled)
            form.RowCount_BacLinkOutputFileTextBox.Text = "baclink.dbf"
            form.SplitInputFileTextBox.Text = "split.dbf"
            form.NhsnReportingCheckbox.Checked = False
            form.SaveButton.PerformClick()
        End Using
        ' Reload reads back what Save wrote to the user.config file.
        settings.Reload()
        Assert.True(settings.CopyInputEnabled)
        Assert.Equal("baclink.dbf", settings.RowCount_BacLinkFileTemplate)
        Assert.Equal("split.dbf", settings.SplitInputPattern)
        Assert.False(settings.ExecuteOnFirstOfMonthOnly)
        Assert.Equal("parser.exe", settings.ParserPath)
    End Sub

    <Fact>
    Public Sub SaveRefusesSplitAndConcatenateTogether()
        Using form As New MainForm
            form.Show()
            form.EnableSplit.Checked = True
            form.EnableConcatenate.Checked = True
            ' The refusal shows a message box.
            Using New DialogAnswers()
                form.SaveButton.PerformClick()
            End Using
        End Using
        Assert.False(Automation_Tool.My.MySettings.Default.SplitOnInstitutionEnabled)
    End Sub

    <Fact>
    Public Sub ABatchRunWithNoStepEnabledExitsWithNoSystemsEnabledAndOpensNoWindow()
        ' A fresh settings folder for the child process, so it starts from the defaults and the
        ' user's own settings are untouched; without DISPLAY any window would fail.
        Dim start As New ProcessStartInfo(GetType(MainForm).Assembly.Location, Parser_Library.Automation.BatchArgument) With {
            .UseShellExecute = False, .RedirectStandardOutput = True}
        start.EnvironmentVariables("XDG_DATA_HOME") = Folder
        start.EnvironmentVariables("XDG_CONFIG_HOME") = Folder
        start.EnvironmentVariables.Remove("DISPLAY")
        Using child As Process = Process.Start(start)
            Dim output = child.StandardOutput.ReadToEndAsync()
            Assert.True(child.WaitForExit(60000))
            Assert.Equal(ExitCodes.NoSystemsEnabled, CType(child.ExitCode, ExitCodes))
            Assert.Contains("At least one system must be enabled", output.Result)
        End Using
        ' The start's settings upgrade saved the settings; their defaults survive the save.
        Dim saved As String = File.ReadAllText(Directory.GetFiles(Folder, "user.config", SearchOption.AllDirectories).Single())
        Assert.Contains("<value>INSTITUT</value>", saved)
    End Sub
End Class

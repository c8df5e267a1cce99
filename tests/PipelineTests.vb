Imports System.Configuration
Imports System.Data.SQLite
Imports System.IO.Compression
Imports System.Text.RegularExpressions
Imports Automation_Tool


''' <summary>
''' Each step of 003's pipeline, run through ProcessManager.RunProcessUsingSavedSettings with that
''' step enabled, on small files made in a temp folder; the outside programs are the stand-ins in
''' stubs/.
''' </summary>
Public Class PipelineTests
    Inherits TempFolderTests

    ''' <summary>
    ''' A fixed run date makes every {yyyy}{MM}{dd} template resolve to 20240301.
    ''' </summary>
    Private Shared ReadOnly RunDate As New Date(2024, 3, 1)
    ''' <summary>
    ''' The stubs folder is found four levels above the test assembly's folder.
    ''' </summary>
    Private Shared ReadOnly Stubs As String = Path.GetFullPath(Path.Combine(Path.GetDirectoryName(GetType(PipelineTests).Assembly.Location), "../../../../stubs"))
    Private Shared ReadOnly Settings As ApplicationSettingsBase = GetType(ProcessManager).Assembly.GetType("Automation_Tool.My.MySettings").GetProperty("Default").GetValue(Nothing)

    ''' <summary>
    ''' A fresh SettingsPropertyValue yields each property's default value. Settings is Shared, so
    ''' without this reset a value set by an earlier test would still be in force.
    ''' </summary>
    Public Sub New()
        For Each p As SettingsProperty In Settings.Properties
            Settings(p.Name) = New SettingsPropertyValue(p).PropertyValue
        Next
    End Sub

    Private Shared Function StubExe(name As String) As String
        Return Path.Combine(Stubs, name, "bin/Debug/net48", name & ".exe")
    End Function

    ''' <summary>
    ''' Sets settings from name, value pairs.
    ''' </summary>
    Private Shared Sub SetUp(ParamArray pairs() As Object)
        ' Arguments alternate name and value, so an odd count would index past the end.
        For i As Integer = 0 To pairs.Length - 1 Step 2
            Settings(CStr(pairs(i))) = pairs(i + 1)
        Next
    End Sub

    Private Shared Function Run() As ExitCodes
        ' Every enabled step runs, with RunDate as the date for templates.
        Return New ProcessManager().RunProcessUsingSavedSettings(False, False, RunDate)
    End Function

    ''' <summary>
    ''' Runs SQL on a SQLite file (made if missing) and gives the first value of its result.
    ''' </summary>
    Private Shared Function Sql(file As String, text As String) As Object
        ' With Pooling=False, disposing the connection releases the file, so the pipeline can
        ' later open, delete or zip it. ExecuteScalar gives the first column of the first row.
        Using connection As New SQLiteConnection($"Data Source={file};Version=3;Pooling=False;"), command As New SQLiteCommand(text, connection)
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    ''' <summary>
    ''' Starts the built AutomationTool.exe with /batch, as the schedule service does, with the
    ''' settings set here written as its saved settings in a data folder of its own (Mono keeps
    ''' them under a hash of the exe's path); a local SMTP server (aiosmtpd) takes its e-mails.
    ''' Gives the exit code and the messages received, their encoded words decoded.
    ''' </summary>
    Private Function RunBatch(ByRef mails As String()) As Integer
        Dim exe As String = Path.GetFullPath(Path.Combine(Stubs, "../003_AutomationTool/src/bin/Debug/net48/AutomationTool.exe"))
        ' The folder name ends in the lowercase hex SHA-1 of the exe's file URL, with two hex
        ' digits per byte.
        Dim hash As String = String.Concat(Security.Cryptography.SHA1.Create().ComputeHash(Text.Encoding.UTF8.GetBytes("file://" & exe)).Select(Function(b) b.ToString("x2")))
        Dim configFolder As String = F("home/AutomationTool/AutomationTool.exe_Url_" & hash)
        Directory.CreateDirectory(configFolder)
        Dim port As Integer
        ' The server keeps its messages under mail, and its port comes back through the ByRef
        ' argument.
        Dim smtp As Process = StartSmtpServer(F("mail"), port)
        ' Mail settings point the tool at the local server without SSL, with the port passed as a
        ' Decimal.
        SetUp("UpgradeSettings", False, "EMailSmtpHost", "127.0.0.1", "EMailSmtpPort", CDec(port), "EMailUseSslEncryption", False, "EMailSendingAddress", "tool@example.org")
        ' Every setting that is not Nothing is written with its serialized string value,
        ' XML-escaped, into a user.config for the tool to load.
        File.WriteAllText(Path.Combine(configFolder, "user.config"), "<configuration><configSections><sectionGroup name=""userSettings"" type=""System.Configuration.UserSettingsGroup, System""><section name=""Automation_Tool.My.MySettings"" type=""System.Configuration.ClientSettingsSection, System"" /></sectionGroup></configSections><userSettings><Automation_Tool.My.MySettings>" &
            String.Concat(From p As SettingsProperty In Settings.Properties Where Settings(p.Name) IsNot Nothing Select $"<setting name=""{p.Name}"" serializeAs=""String""><value>{Security.SecurityElement.Escape(Settings.PropertyValues(p.Name).SerializedValue)}</value></setting>") &
            "</Automation_Tool.My.MySettings></userSettings></configuration>")
        Using smtp
            Try
                ' UseShellExecute must be False for EnvironmentVariables to apply to the child.
                Dim start As New ProcessStartInfo(exe, Parser_Library.Automation.BatchArgument) With {.UseShellExecute = False}
                ' XDG_DATA_HOME points at the temp home, which holds the config folder written
                ' above.
                start.EnvironmentVariables("XDG_DATA_HOME") = F("home")
                Using tool As Process = Process.Start(start)
                    Assert.True(tool.WaitForExit(180000))
                    ' Mail files are read from mail/new. Each =?utf-8?Q?...?= word is decoded by
                    ' turning =XX into %XX and URL-unescaping it, so subjects and file names can
                    ' be matched as plain text.
                    mails = If(Directory.Exists(F("mail/new")), Directory.GetFiles(F("mail/new")), {}).Select(Function(m) Regex.Replace(File.ReadAllText(m), "=\?utf-8\?Q\?(.*?)\?=", Function(w) Uri.UnescapeDataString(w.Groups(1).Value.Replace("=", "%")), RegexOptions.IgnoreCase)).ToArray()
                    Return tool.ExitCode
                End Using
            Finally
                ' The SMTP server is killed in Finally, even when an assert fails.
                smtp.Kill()
            End Try
        End Using
    End Function

    <Fact>
    Public Sub CopiesPrimaryAndSecondaryInputByDateTemplate()
        File.WriteAllText(F("lab_20240301.txt"), "micro")
        File.WriteAllText(F("adt_20240301.txt"), "adt")
        ' The secondary template is also wrapped in quotes; both templates resolve to the 20240301
        ' files.
        SetUp("CopyInputEnabled", True, "CopyInputInputFile", $"<{F("lab_{yyyy}{MM}{dd}.txt")}>", "CopyInputOutputFile", F("lab.txt"),
              "CopySecondaryInputEnabled", True, "CopySecondaryInputFile", $"""<{F("adt_{yyyy}{MM}{dd}.txt")}>""", "CopySecondaryOutputFile", F("adt.txt"))
        Assert.Equal(ExitCodes.Success, Run())
        Assert.Equal("micro", File.ReadAllText(F("lab.txt")))
        Assert.Equal("adt", File.ReadAllText(F("adt.txt")))
    End Sub

    <Fact>
    Public Sub ParsersWriteTheirOutputAndTheirInputsAreDeleted()
        ' The lab input is pipe-delimited; the stub parser's output is compared as comma-separated
        ' lines.
        File.WriteAllText(F("lab_20240301.txt"), "INSTITUT|ORGANISM" & vbLf & "LAB1|eco" & vbLf)
        File.WriteAllText(F("adt_20240301.txt"), "adt")
        File.WriteAllText(F("extra_20240301.txt"), "WARD|BED" & vbLf)
        ' The cleanup settings name the parser inputs, which must be gone after the run. The
        ' additional parser finds its input by wildcard.
        SetUp("ParserEnabled", True, "ParserPath", StubExe("Parser"), "ParserArgs", $"""<{F("lab_{yyyy}{MM}{dd}.txt")}>"" ""{F("lab.csv")}""",
              "PreParserCleanupMicro", True, "PreParserCleanupMicroFileName", $"<{F("lab_{yyyy}{MM}{dd}.txt")}>",
              "PreParserCleanupAdt", True, "PreParserCleanupAdtFileName", $"<{F("adt_{yyyy}{MM}{dd}.txt")}>",
              "AdditionalParserEnabled", True, "AdditionalParserPath", StubExe("Parser"), "AdditionalParserArgs", $"""<{Folder}\extra_{{yyyy}}*.txt>"" ""{F("extra.csv")}""")
        Assert.Equal(ExitCodes.Success, Run())
        Assert.Equal({"INSTITUT,ORGANISM", "LAB1,eco"}, File.ReadAllLines(F("lab.csv")))
        Assert.Equal({"WARD,BED"}, File.ReadAllLines(F("extra.csv")))
        Assert.False(File.Exists(F("lab_20240301.txt")) OrElse File.Exists(F("adt_20240301.txt")))
    End Sub

    <Fact>
    Public Sub BacLinkRunsTwiceAndDeletesEachInput()
        File.WriteAllText(F("lab.csv"), "INSTITUT,ORGANISM" & vbLf & "LAB1,eco" & vbLf & "LAB2,sau" & vbLf)
        File.WriteAllText(F("lab2.csv"), "INSTITUT,ORGANISM" & vbLf & "LAB3,kpn" & vbLf)
        ' The second BacLink run sets only its arguments, so it reuses BacLinkPath.
        SetUp("BacLinkEnabled", True, "BacLinkPath", StubExe("BacLink"), "BacLinkArgs", $"{F("lab.csv")} {F("lab.sqlite")}",
              "BacLinkCleanupInput", True, "BacLinkCleanupInputFile", F("lab.csv"),
              "EnableBacLink2", True, "BacLinkArgs2", $"{F("lab2.csv")} {F("lab2.sqlite")}", "BacLinkCleanupInput2", True, "BacLinkCleanupInputFile2", F("lab2.csv"))
        Assert.Equal(ExitCodes.Success, Run())
        ' SQLite's COUNT comes back as Int64, hence 2L.
        Assert.Equal(2L, Sql(F("lab.sqlite"), "SELECT COUNT(*) FROM Isolates"))
        Assert.Equal("LAB3", Sql(F("lab2.sqlite"), "SELECT INSTITUT FROM Isolates"))
        Assert.False(File.Exists(F("lab.csv")) OrElse File.Exists(F("lab2.csv")))
    End Sub

    <Fact>
    Public Sub RowCountsAndInputHashGoIntoTheMonitoringDatabase()
        ' The monitoring database starts as a copy of the template shipped next to the test
        ' assembly.
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(PipelineTests).Assembly.Location), "MonitoringTemplate/AutomationMonitoring.sqlite"), F("monitor.sqlite"))
        File.WriteAllText(F("lab.txt"), "raw")
        Sql(F("lab.sqlite"), "CREATE TABLE Isolates (INSTITUT TEXT, ORGANISM TEXT); INSERT INTO Isolates VALUES ('LAB1','eco'), ('LAB1','sau'), ('LAB2','kpn')")
        ' LAB9 has a count only on an earlier day. The expected LAB9:0 shows that it also gets a
        ' zero row for the run's date.
        Sql(F("monitor.sqlite"), "INSERT INTO RowCounts (Institution, DataDate, RowCount) VALUES ('LAB9', '2024-02-29 00:00:00', 4)")
        SetUp("CopyInputEnabled", True, "CopyInputInputFile", F("lab.txt"), "CopyInputOutputFile", F("copy.txt"),
              "AutomationMonitoringEnabled", True, "AutomationMonitoringDatabase", F("monitor.sqlite"), "RowCountEnabled", True,
              "RowCount_BacLinkFileTemplate", F("lab.sqlite"), "RowCount_ProcessInputFileTemplate", F("lab.txt"), "RowCount_InstitutionColumn", "INSTITUT")
        Assert.Equal(ExitCodes.Success, Run())
        ' DataDate is compared as text, so "> '2024-03'" keeps only rows from March 2024, the
        ' run's month.
        Assert.Equal("LAB1:2,LAB2:1,LAB9:0", Sql(F("monitor.sqlite"), "SELECT group_concat(Institution || ':' || RowCount) FROM (SELECT * FROM RowCounts WHERE DataDate > '2024-03' ORDER BY Institution)"))
        Assert.Equal(TorroTec.FileHashing.ComputeFileHash(F("lab.txt")), Sql(F("monitor.sqlite"), "SELECT FileHash FROM InputFiles"))
        ' Copy input is the only event expected to be recorded as successful.
        Assert.Equal("Copy input", Sql(F("monitor.sqlite"), "SELECT EventDisplayName FROM JobEvents JOIN Jobs ON Jobs.ID = JobID WHERE EventSuccess = 1"))
    End Sub

    <Fact>
    Public Sub SplitsOnInstitutionThroughTheCrosswalk()
        Sql(F("day.sqlite"), "CREATE TABLE Isolates (INSTITUT TEXT, ORGANISM TEXT); INSERT INTO Isolates VALUES ('LAB1','eco'), ('LAB2','sau'), ('LAB1','kpn')")
        File.WriteAllText(F("crosswalk.csv"), "LAB1,North" & vbLf)
        ' The crosswalk maps LAB1 to North, and the template is appended to that name:
        ' North_2024.sqlite. LAB2 is not in the crosswalk and keeps its own code.
        SetUp("SplitOnInstitutionEnabled", True, "SplitInputPattern", F("day.sqlite"), "SplitOutput_FileNameTemplate", "_{yyyy}.sqlite",
              "SplitOutput_CrosswalkEnabled", True, "SplitOutput_CrosswalkPath", F("crosswalk.csv"), "SplitCleanupInput", True)
        Assert.Equal(ExitCodes.Success, Run())
        Assert.Equal(2L, Sql(F("North_2024.sqlite"), "SELECT COUNT(*) FROM Isolates"))
        Assert.Equal("sau", Sql(F("LAB2_2024.sqlite"), "SELECT group_concat(ORGANISM) FROM Isolates"))
        Assert.False(File.Exists(F("day.sqlite")))
    End Sub

    <Fact>
    Public Sub ConcatenatesIntoTheYearlyFileArchivingTheOldOneThenRunsTheSecondConcatenation()
        ' The daily file has an AMP column that the yearly file lacks.
        Sql(F("day.sqlite"), "CREATE TABLE Isolates (INSTITUT TEXT, ORGANISM TEXT, AMP TEXT); INSERT INTO Isolates VALUES ('LAB1','eco','R'), ('LAB2','sau','S')")
        Sql(F("year_2024.sqlite"), "CREATE TABLE Isolates (INSTITUT TEXT, ORGANISM TEXT); INSERT INTO Isolates VALUES ('LAB1','kpn')")
        Sql(F("adt.sqlite"), "CREATE TABLE Isolates (INSTITUT TEXT, WARD TEXT); INSERT INTO Isolates VALUES ('LAB1','ICU')")
        SetUp("ConcatenateEnabled", True, "ConcatenateInputPattern", F("day.sqlite"), "ConcatenateOutputPattern", $"<{F("year_{yyyy}.sqlite")}>", "ConcatenateCleanupInput", True,
              "ConcatenateEnabled2", True, "ConcatenateInputPattern2", F("adt.sqlite"), "ConcatenateOutputPattern2", $"<{F("adt_{yyyy}{MM}.sqlite")}>")
        Assert.Equal(ExitCodes.Success, Run())
        ' After concatenation the yearly rows come first, with the new AMP column NULL for them
        ' (shown as an empty value), followed by the daily rows.
        Assert.Equal("kpn,,eco,R,sau,S", Sql(F("year_2024.sqlite"), "SELECT group_concat(ORGANISM || ',' || IFNULL(AMP, '')) FROM Isolates"))
        Assert.Equal("ICU", Sql(F("adt_202403.sqlite"), "SELECT WARD FROM Isolates"))
        Assert.False(File.Exists(F("day.sqlite")))
        ' The previous yearly file is zipped as year_2024.sqlite_*.zip, holding that single file.
        Using archive As ZipArchive = ZipFile.OpenRead(Directory.GetFiles(Folder, "year_2024.sqlite_*.zip").Single())
            Assert.Equal("year_2024.sqlite", archive.Entries.Single().FullName)
        End Using
    End Sub

    <Fact>
    Public Sub CopiesIntermediateRunsCALNEVIODeletesItsInputAndCopiesTheOutput()
        Sql(F("year.sqlite"), "CREATE TABLE Isolates (INSTITUT TEXT, ORGANISM TEXT); INSERT INTO Isolates VALUES ('LAB1','eco')")
        ' The intermediate copy feeds the CALNEVIO stub, and its cleanup deletes only that copy,
        ' so year.sqlite is kept.
        SetUp("CopyIntEnabled", True, "CopyIntInputFile", F("year.sqlite"), "CopyIntOutputFile", F("calnevio.sqlite"),
              "CALNEVIOEnabled", True, "CALNEVIOPath", StubExe("CALNEVIO"), "CALNEVIOArgs", $"{F("calnevio.sqlite")} {F("report.csv")}",
              "CALNEVIOCleanupInput", True, "CALNEVIOCleanupInputFile", F("calnevio.sqlite"),
              "CopyOutputEnabled", True, "CopyOutputInputFile", F("report.csv"), "CopyOutputOutputFile", $"<{F("report_{yyyy}{MM}{dd}.csv")}>")
        Assert.Equal(ExitCodes.Success, Run())
        Assert.Equal({"INSTITUT,ORGANISM", "LAB1,eco"}, File.ReadAllLines(F("report_20240301.csv")))
        Assert.True(File.Exists(F("year.sqlite")) AndAlso Not File.Exists(F("calnevio.sqlite")))
    End Sub

    <Fact>
    Public Sub ConcatenatesBothSetsOfExtractsKeepingOneHeader()
        Directory.CreateDirectory(F("one"))
        Directory.CreateDirectory(F("two"))
        ' Both a_ files share header H, but the row order in a.csv is not fixed, so the assertion
        ' sorts the lines.
        File.WriteAllText(F("one/a_1.csv"), "H" & vbLf & "1" & vbLf)
        File.WriteAllText(F("one/a_2.csv"), "H" & vbLf & "2" & vbLf)
        File.WriteAllText(F("two/b_1.csv"), "K" & vbLf & "3" & vbLf)
        SetUp("ExtractsEnabled", True, "Extracts_InputFolder", F("one"), "Extracts_InputPattern", "a_*.csv", "Extracts_OutputFile", F("a.csv"),
              "ExtractsSecondEnabled", True, "Extracts_SecondInputFolder", F("two"), "Extracts_SecondInputPattern", "b_*.csv", "Extracts_SecondOutputFile", F("b.csv"))
        Assert.Equal(ExitCodes.Success, Run())
        Assert.Equal({"1", "2", "H"}, File.ReadAllLines(F("a.csv")).OrderBy(Function(l) l))
        Assert.Equal({"K", "3"}, File.ReadAllLines(F("b.csv")))
    End Sub

    <Fact>
    Public Sub BacksUpPrimaryAndSecondaryFoldersToZips()
        Directory.CreateDirectory(F("in/sub"))
        Directory.CreateDirectory(F("in2"))
        Directory.CreateDirectory(F("out"))
        File.WriteAllText(F("in/a.txt"), "a")
        File.WriteAllText(F("in/sub/b.txt"), "b")
        File.WriteAllText(F("in2/c.txt"), "c")
        ' Both backups go into the same folder and are told apart by their Backup_ and Secondary
        ' backup_ prefixes.
        SetUp("BackupEnabled", True, "Backup_InputPath", F("in"), "Backup_OutputPath", F("out"),
              "Backup_Secondary_Enabled", True, "Backup_Secondary_InputPath", F("in2"), "Backup_Secondary_OutputPath", F("out"))
        Assert.Equal(ExitCodes.Success, Run())
        Using primary As ZipArchive = ZipFile.OpenRead(Directory.GetFiles(F("out"), "Backup_*.zip").Single()),
              secondary As ZipArchive = ZipFile.OpenRead(Directory.GetFiles(F("out"), "Secondary backup_*.zip").Single())
            ' Subfolders are kept inside the zip; separators are normalized before comparing.
            Assert.Equal({"a.txt", "sub/b.txt"}, primary.Entries.Select(Function(e) e.FullName.Replace("\", "/")).OrderBy(Function(n) n))
            Assert.Equal("c.txt", secondary.Entries.Single().FullName)
        End Using
    End Sub

    <Fact>
    Public Sub AFailingStepReturnsItsExitCodeAndSkipsTheLaterSteps()
        File.WriteAllText(F("report.csv"), "x")
        SetUp("CopyInputEnabled", True, "CopyInputInputFile", F("missing.txt"), "CopyInputOutputFile", F("lab.txt"),
              "CopyOutputEnabled", True, "CopyOutputInputFile", F("report.csv"), "CopyOutputOutputFile", F("copy.csv"))
        ' The missing input stops the run with its own code, and Copy output never runs even
        ' though report.csv exists.
        Assert.Equal(ExitCodes.PrimaryInputFileNotFound, Run())
        Assert.False(File.Exists(F("copy.csv")))
    End Sub

    <Fact>
    Public Sub BatchRunMailsResultsWithEncryptedAttachmentAlertsWithChartsOutputChangeSummaryAndNewCodes()
        File.WriteAllText(F("report.csv"), "INSTITUT,ORGANISM" & vbLf & "LAB1,eco" & vbLf)
        File.Copy(Path.Combine(Path.GetDirectoryName(GetType(PipelineTests).Assembly.Location), "MonitoringTemplate/AutomationMonitoring.sqlite"), F("monitor.sqlite"))
        ' The recursive CTE inserts 11 daily LAB1 counts from 2024-02-01 to 2024-02-11: 100 each,
        ' except 500 when v is 10. That last day is the 20240211 high-row-count alert checked
        ' below.
        Sql(F("monitor.sqlite"), "WITH RECURSIVE n(v) AS (SELECT 0 UNION ALL SELECT v + 1 FROM n WHERE v < 10) INSERT INTO RowCounts (Institution, DataDate, RowCount) SELECT 'LAB1', date('2024-02-01', v || ' days'), CASE v WHEN 10 THEN 500 ELSE 100 END FROM n")
        SetUp("CopyInputEnabled", True, "CopyInputInputFile", F("report.csv"), "CopyInputOutputFile", F("copy.csv"),
              "EmailResultsEnabled", True, "EmailResults_Recipients", "lab@example.org", "EmailResults_Body", "Results attached.",
              "EmailResults_AttachFileEnabled", True, "EmailResults_FileEncryptionPassword", "two words", "EmailResults_FileTemplate", F("copy.csv"),
              "EnableEmailNotifications", True, "EMailNotifyOnNewCodesEnabled", True, "EMailNotifyOnNewCodesAddressList", "codes@example.org",
              "EmailNewCodeNotificationPending", True, "EMailLastNewCodeNotificationSent", #1/1/2000#,
              "AutomationMonitoringEnabled", True, "AutomationMonitoringDatabase", F("monitor.sqlite"), "MonitoringAlerts_Enabled", True,
              "MonitoringAlerts_Recipients", "monitor@example.org", "MonitoringAlerts_SendDailySummaryReport", True,
              "MonitoringAlerts_MonitorOutputFileEnabled", True, "MonitoringAlerts_MonitorOutputFileName", F("copy.csv"), "MonitoringAlerts_MonitorOutputFileRecipients", "share@example.org")
        Dim mails As String() = Nothing
        Assert.Equal(0, RunBatch(mails))
        ' Five mails: the results, the monitor alert, the daily report, the output change and the
        ' new codes.
        Assert.Equal(5, mails.Length)
        ' The attachment's base64 body runs from after its filename header to the next MIME
        ' boundary.
        Dim zip As Byte() = Convert.FromBase64String(Regex.Match(mails.Single(Function(m) m.Contains("CALNEVIO Automation process results")), "filename=EncryptedArchive_\S+\s+([\w+/=\s]+?)\s+--").Groups(1).Value)
        ' In a ZIP local file header, byte 26 holds the name length (low byte) and the name starts
        ' at byte 30.
        Assert.Equal("copy.csv", Text.Encoding.ASCII.GetString(zip, 30, zip(26)))
        ' Byte 6 is the low byte of the general-purpose flag; bit 0 set marks the entry as
        ' encrypted.
        Assert.Equal(1, zip(6) And 1) ' The zip entry is encrypted.
        Assert.Contains("filename=""20240211 - High row count LAB1.png""", mails.Single(Function(m) m.Contains("Automation monitor alerts")))
        Assert.Contains("Runtime summary.png", mails.Single(Function(m) m.Contains("Daily automation report")))
        Assert.Single(mails, Function(m) m.Contains("New output detected."))
        Assert.Single(mails, Function(m) m.Contains("New unmatched codes detected"))
    End Sub

    <Fact>
    Public Sub BatchRunWithAFailingStepExitsWithItsCodeAndMailsTheError()
        SetUp("CopyInputEnabled", True, "CopyInputInputFile", F("missing.txt"), "CopyInputOutputFile", F("lab.txt"),
              "EnableEmailNotifications", True, "EMailNotifyOnErrorsEnabled", True, "EMailNotifyOnErrorsAddressList", "admin@example.org")
        Dim mails As String() = Nothing
        ' The raw process exit code is cast back to ExitCodes for the comparison.
        Assert.Equal(ExitCodes.PrimaryInputFileNotFound, CType(RunBatch(mails), ExitCodes))
        ' With only error notices enabled, exactly one mail is expected.
        Dim mail As String = mails.Single()
        Assert.Contains("Automation Tool did not complete successfully", mail)
        Assert.Contains("PrimaryInputFileNotFound", mail)
    End Sub
End Class

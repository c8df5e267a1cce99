Imports System.Reflection
Imports System.Threading
Imports Parser_Library
Imports Parser_Library.GALROVIA_Feed_Integrator
Imports Parser_Library.STARLIMS
Imports WinForms = System.Windows.Forms

''' <summary>
''' Exercises the parser library in process: the external-process runner, the STARLIMS and main
''' parser windows driven through their buttons, STARLIMS row handling called through reflection,
''' and the ordered header and values built by reflection.
''' </summary>
Public Class ParserLibraryJobsTests
    Inherits TempFolderTests

    <Fact>
    Public Sub RunWritesTheOutputAndTheExitCode()
        ' Console output goes to a StringWriter so everything Run prints can be checked. The
        ' previous writer is put back in Finally, so later tests still write to the real console.
        Dim output As New StringWriter()
        Dim previous As TextWriter = System.Console.Out
        System.Console.SetOut(output)
        Try
            ' More error output than a pipe holds.
            Dim run = Tasks.Task.Run(Function() New ProcessConfiguration("/bin/sh", "-c ""echo out; head -c 200000 /dev/zero | tr '\0' e >&2; exit 3""", Date.Today).Run())
            Assert.True(run.Wait(30000))
            ' The child exits with 3, and Run reports that non-zero exit as False.
            Assert.False(run.Result)
        Finally
            System.Console.SetOut(previous)
        End Try
        ' The output is split on both LF and CR with empty entries dropped, so the check holds for
        ' either line ending. The expected order is the stdout line, then the stderr line, then
        ' the exit-code line.
        Dim lines = output.ToString().Split({vbLf, vbCr}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal({"out", New String("e"c, 200000), "Exit code: 3"}, lines)
    End Sub

    ''' <summary>
    ''' Reads until it is cancelled, as the parsers' loops do.
    ''' </summary>
    Private Class WaitingParser
        Inherits ParserBase
        Protected Overrides Sub ReadData()
            ' The loop polls CancellationPending every 10 ms, so only the window's cancel button
            ' ends this parse.
            Do Until Worker.CancellationPending
                Thread.Sleep(10)
            Loop
        End Sub
        Protected Overrides Sub WriteData()
        End Sub
        Public Overrides Sub Reset()
        End Sub
        Public Overrides Function CreateInterface() As ParserInterface
            Return Nothing
        End Function
    End Class

    ''' <summary>
    ''' Find searches child controls recursively, and Single throws if the name is missing or
    ''' repeated.
    ''' </summary>
    Private Shared Function Find(window As WinForms.Form, name As String) As WinForms.Control
        Return window.Controls.Find(name, True).Single()
    End Function

    Private Shared Sub Click(window As WinForms.Form, name As String)
        DirectCast(Find(window, name), WinForms.Button).PerformClick()
    End Sub

    <Fact>
    Public Sub WindowsChooseTheirFilesRememberTheFoldersAndReportTheParse()
        ' The library's settings object is fetched from its Default property by reflection, so the
        ' test can read the remembered folders and reset them afterwards.
        Dim settings As Configuration.ApplicationSettingsBase = GetType(ParserBase).Assembly.GetType("Parser_Library.My.MySettings").GetProperty("Default").GetValue(Nothing)
        Dim previous As SynchronizationContext = SynchronizationContext.Current
        ' A Windows Forms synchronization context is installed so the parse's completion can be
        ' posted back to this thread. The previous context is restored in Finally.
        SynchronizationContext.SetSynchronizationContext(New WinForms.WindowsFormsSynchronizationContext())
        Dim workbook As String = Path.Combine(Folder, "export.xlsx"), adt As String = Path.Combine(Folder, "adt.txt")
        ' Empty files are enough, because the chosen paths only need to exist.
        File.WriteAllText(workbook, "")
        File.WriteAllText(adt, "")
        Try
            Using window As WinForms.Form = New STARLIMSParser().CreateInterface()
                window.Show()
                Using answers As New DialogAnswers(DialogAnswers.ChooseFile(workbook))
                    Click(window, "InputBrowseButton")
                    Assert.Equal(workbook, Find(window, "InputTextBox").Text)
                    ' The output name comes from the input: export.xlsx in Folder gives
                    ' export_STARLIMS.txt in the same folder. Backslashes are turned into slashes,
                    ' so the check works with either separator.
                    Assert.Equal(Path.Combine(Folder, "export_STARLIMS.txt"), Find(window, "OutputTextBox").Text.Replace("\", "/"))
                    ' Browsing stores the chosen file's folder, not the file itself.
                    Assert.Equal(Folder, settings("DefaultInputPath"))

                    Click(window, "BeginParsingButton")
                    ' The browse button stays disabled while the parse runs.
                    Assert.False(Find(window, "InputBrowseButton").Enabled)
                    DialogAnswers.WaitFor(Function() answers.Messages.Count = 1)
                    ' Reading the workbook goes through OleDb, which fails on this runtime, so the
                    ' parse ends with an error message; only its prefix is checked.
                    Assert.StartsWith("Error: OleDb is not implemented.", answers.Messages(0))
                End Using
                Assert.True(Find(window, "BeginParsingButton").Enabled)
                Click(window, "ExitButton")
                ' The Exit button closes the form, and closing disposes it.
                Assert.True(window.IsDisposed)
            End Using

            Dim parser As New WaitingParser()
            Using window As New MainInterface(parser)
                window.Show()
                Using answers As New DialogAnswers(DialogAnswers.ChooseFile(adt))
                    Click(window, "BrowseADTFile")
                    Assert.Equal(Folder, settings("AdtInputPath"))
                    Find(window, "InputTextBox").Text = workbook
                    Find(window, "OutputTextBox").Text = Path.Combine(Folder, "out.txt")
                    Click(window, "BeginParsingButton")
                    ' AdtFile is set from the browsed ADT file once parsing starts, and WaitFor
                    ' polls until then.
                    DialogAnswers.WaitFor(Function() parser.AdtFile = adt)
                    Assert.False(Find(window, "BrowseADTFile").Enabled)

                    ' Cancelling sets CancellationPending, which ends WaitingParser's loop; the
                    ' window then shows the cancellation message.
                    Click(window, "ParsingCancelButton")
                    DialogAnswers.WaitFor(Function() answers.Messages.Count = 1)
                    Assert.Equal("Operation cancelled.", answers.Messages(0))
                End Using
                Assert.True(Find(window, "BrowseADTFile").Enabled)
            End Using
        Finally
            ' Resetting puts the remembered folders back to their defaults, so they don't carry
            ' into other tests.
            settings.Reset()
            SynchronizationContext.SetSynchronizationContext(previous)
        End Try
    End Sub

    <Fact>
    Public Sub STARLIMSRecordsWriteTheHeaderAndOneLinePerAntibiotic()
        Dim sheet As New DataTable()
        For Each column As String In {"Birth Date", "Entry Date", "First Name", "Folder #", "Last Name", "Submitting Org#", "Sex", "NHN", "Tests",
                                      "Results", "REPORTSECTION", "SECTIONCAPTION", "Lab", "Panel", "Race", "Religion", "Department"}
            sheet.Columns.Add(column)
        Next
        Dim parser As New STARLIMSParser() With {.OutputFile = Path.Combine(Folder, "out.txt")}
        ' ProcessRow is non-public, so it is invoked by reflection with one DataRow at a time.
        Dim processRow As MethodInfo = GetType(STARLIMSParser).GetMethod("ProcessRow", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' Each triple supplies Tests, REPORTSECTION and Results. There is an isolate row, two
        ' antibiotic rows, a specimen row and a final isolate row.
        For Each row As String() In {({"", "Isolate", "E. coli"}), ({"05 Ampicillin", "Antimicrobial", "R"}), ({"Gentamicin", "ANTIMICROBIALS", "S"}),
                                     ({"", "Sample Type", "Urine"}), ({"", "Isolate", "QC"})}
            ' The last row gets a different NHN. The file ends up with only the header and two
            ' data lines, so nothing from that row is written.
            Dim nhn As String = If(row(2) = "QC", "990032531", "123")
            ' The dates are OLE Automation serial numbers: 36526 is 2000-01-01, and the .5 adds
            ' half a day, giving 12:00:00, as the expected sample shows.
            processRow.Invoke(parser, {sheet.Rows.Add("36526", "36526.5", "Ann", "F1", "Lee", "Org", "F", nhn, row(0), row(2), row(1), "", "L1", "Culture", "R", "None", "Dept")})
        Next
        GetType(STARLIMSParser).GetMethod("WriteData", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(parser, Nothing)

        ' Quotes are stripped and fields are split on tabs, so each line compares as a plain
        ' array.
        Dim fields = File.ReadAllLines(parser.OutputFile).Select(Function(l) l.Replace("""", "").Split(CChar(vbTab))).ToArray()
        Assert.Equal(4L, parser.LineCount)
        Assert.Equal({"Lab", "NHN", "FirstName", "LastName", "DOB", "Sex", "Race", "Religion", "EntryDate", "Department", "SubmittingOrg",
                      "FolderNumber", "Panel", "SpecimenType", "Organism", "TestName", "TestResult"}, fields(0))
        Dim sample As String() = {"L1", "123", "Ann", "Lee", "2000-01-01", "F", "R", "None", "2000-01-01 12:00:00", "Dept", "Org", "F1", "Culture", "Urine", "E. coli"}
        ' "05 Ampicillin" is written as "Ampicillin", and "ANTIMICROBIALS" counts as an antibiotic
        ' section just like "Antimicrobial". Urine comes from a row read after the antibiotics,
        ' yet it appears on both lines.
        Assert.Equal(sample.Concat({"Ampicillin", "R"}), fields(1))
        Assert.Equal(sample.Concat({"Gentamicin", "S"}), fields(2))
        Assert.Equal(3, fields.Length)
    End Sub

    <Fact>
    Public Sub ReflectionHeaderAndValuesAgree()
        Dim values As New CalculatedAdtValues("Lee|Ann ""Jr""", "2000-01-01", "W1", "MED", "2024-01-02", "W2", "SUR", "")
        ' The header lists the property names alphabetically, not in constructor order.
        Assert.Equal("CalculatedAdmissionDate|CurrentLocation|CurrentService|DOB|LocationTwoDaysPrior|Name|PreviousDischargeDate|ServiceTwoDaysPrior",
                     ReflectionOperations.GetOrderedHeader(GetType(CalculatedAdtValues), "|", False))
        ' Values follow the same alphabetical order. In the name, the "|" delimiter becomes "_"
        ' and the inner quotes are removed before each value is quoted. The empty previous
        ' discharge date becomes "".
        Assert.Equal("""2024-01-02""|""W1""|""MED""|""2000-01-01""|""W2""|""Lee_Ann Jr""|""""|""SUR""",
                     ReflectionOperations.GetOrderedValues("|", values, True))
    End Sub
End Class

' Provides the window that collects input and output paths, starts a ParserBase on its background
' worker and reports the result. Browse clicks fill the two text boxes and remember the last
' folders in application settings; the begin click validates the paths, locks the inputs, calls
' Reset and then StartParserAsync. The controls stay locked until the parser's ParsingComplete
' event arrives in HandleParserCompletion, which unlocks them and shows an error, cancellation or
' timing message. Cancel and exit both go through CancelParsing, which only requests a stop.
Imports System.ComponentModel
Imports System.IO

Public Class ParserInterface
    'Public input and output text
    Protected ReadOnly Property OutputFileAdditionalText As String = "_Out"

    ''' <summary>
    ''' Given without a leading dot; it serves both as the open dialog's default extension and as
    ''' the extension of the suggested output name.
    ''' </summary>
    Protected Property DefaultFileExtension As String = "txt"

    'Reference to our parser object
    Protected WithEvents Parser As ParserBase

    ''' <summary>
    ''' The empty constructor should be never be called.
    ''' </summary>
    Protected Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(formTitle As String, parser_ As ParserBase, Optional outputFileAdditionalText_ As String = "")
        InitializeComponent()

        'Set the title
        Text = formTitle
        ' Nothing or an empty suffix keeps the default "_Out".
        If Not String.IsNullOrEmpty(outputFileAdditionalText_) Then
            _OutputFileAdditionalText = outputFileAdditionalText_
        End If

        'Set parser
        Parser = parser_

        'Disable cancel button
        ParsingCancelButton.Enabled = False
    End Sub

    'When click on input file browser
    Protected Overridable Sub InputBrowseButton_Click(sender As Object, e As EventArgs) Handles InputBrowseButton.Click
        'Create dialog
        Using ofd As New OpenFileDialog

            'Set input path
            If Not String.IsNullOrWhiteSpace(My.Settings.DefaultInputPath) AndAlso Directory.Exists(My.Settings.DefaultInputPath) Then
                ' The folder is only preset when it still exists, so a remembered path that was
                ' deleted is ignored.
                ofd.InitialDirectory = My.Settings.DefaultInputPath
            End If
            ofd.DefaultExt = DefaultFileExtension

            If ofd.ShowDialog = DialogResult.OK Then
                'Set input text
                InputTextBox.Text = ofd.FileName

                'Set path
                My.Settings.DefaultInputPath = Path.GetDirectoryName(ofd.FileName)
                My.Settings.Save()

                'Set output text
                If String.IsNullOrEmpty(OutputTextBox.Text) Then
                    ' Only filled when the output box is empty, so a path the user chose is kept.
                    ' For example C:\data\log.csv gives C:\data\log_Out.txt, because the extension
                    ' is always DefaultFileExtension rather than the input's.
                    OutputTextBox.Text = Path.GetFullPath($"{Path.GetDirectoryName(ofd.FileName)}\{Path.GetFileNameWithoutExtension(ofd.FileName)}{OutputFileAdditionalText}.{DefaultFileExtension}")
                End If
            End If
        End Using
    End Sub

    'When click on output file browser
    Protected Overridable Sub OutputBrowseButton_Click(sender As Object, e As EventArgs) Handles OutputBrowseButton.Click
        'Create dialog
        Using sfd As New SaveFileDialog
            'Preset path
            If String.IsNullOrWhiteSpace(My.Settings.DefaultOutputPath) AndAlso Not String.IsNullOrWhiteSpace(My.MySettings.Default.DefaultInputPath) Then
                ' With no output folder saved yet, the last input folder is copied in as its
                ' starting point.
                My.Settings.DefaultOutputPath = My.MySettings.Default.DefaultInputPath
                My.Settings.Save()
            End If
            If Not String.IsNullOrWhiteSpace(My.Settings.DefaultOutputPath) AndAlso Directory.Exists(My.Settings.DefaultOutputPath) Then
                sfd.InitialDirectory = My.Settings.DefaultOutputPath
            End If
            sfd.AddExtension = True
            sfd.Filter = "Text|*.txt|All files|*.*"
            If Not String.IsNullOrEmpty(OutputTextBox.Text) Then
                sfd.FileName = OutputTextBox.Text
            End If

            If sfd.ShowDialog = DialogResult.OK Then
                'Set text
                OutputTextBox.Text = sfd.FileName

                'Set path
                My.Settings.DefaultOutputPath = Path.GetDirectoryName(sfd.FileName)
                My.Settings.Save()
            End If
        End Using
    End Sub

    'When click on begin button
    Protected Overridable Sub GoButton_Click(sender As Object, e As EventArgs) Handles BeginParsingButton.Click

        'Check for valid input and output
        If String.IsNullOrWhiteSpace(InputTextBox.Text) OrElse String.IsNullOrWhiteSpace(OutputTextBox.Text) Then
            MessageBox.Show("Please choose both an input and output file.")
        ElseIf Not IO.File.Exists(InputTextBox.Text) Then
            MessageBox.Show("Input file not found.")
        ElseIf InputTextBox.Text = OutputTextBox.Text Then
            ' A plain string comparison of the two boxes' text.
            MessageBox.Show("The output file may not exactly match input file. Please choose another output file name or folder.")
        Else

            'Overwrite confirm
            If IO.File.Exists(OutputTextBox.Text) AndAlso
                MessageBox.Show(String.Format("Are you sure you want to overwrite '{0}'", OutputTextBox.Text), "Confirm overwrite", MessageBoxButtons.YesNo) = DialogResult.No Then
                ' Returning here leaves every control enabled and starts nothing.
                Return
            End If

            'Disable elements
            InputBrowseButton.Enabled = False
            InputTextBox.Enabled = False
            OutputTextBox.Enabled = False
            OutputBrowseButton.Enabled = False
            BeginParsingButton.Enabled = False

            'Reset data storage (on the very, very small chance this instance is being re-used)
            Parser.Reset()

            'Launch argument object
            Dim args As New ParserArguments(InputTextBox.Text, OutputTextBox.Text, True)

            'GO!
            Parser.StartParserAsync(args)

            'Enable cancel button
            ParsingCancelButton.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' ParsingComplete is raised from the worker's RunWorkerCompleted handler, which
    ''' BackgroundWorker runs on the thread that started it, so controls can be changed here
    ''' directly.
    ''' </summary>
    Protected Overridable Sub HandleParserCompletion(lineCount As Long, elapsed As Long, userCancelled As Boolean, parsingError As Exception) Handles Parser.ParsingComplete

        'Re-enable input output interface
        InputBrowseButton.Enabled = True
        InputTextBox.Enabled = True
        OutputTextBox.Enabled = True
        OutputBrowseButton.Enabled = True
        BeginParsingButton.Enabled = True
        ParsingCancelButton.Enabled = False

        'Message
        If parsingError IsNot Nothing Then
            ' An error is reported ahead of cancellation, and the stack trace is shown along with
            ' the message.
            MessageBox.Show($"Error: {parsingError.Message + vbCrLf + parsingError.StackTrace}", "Parsing error", MessageBoxButtons.OK)
        ElseIf userCancelled Then
            MessageBox.Show($"Operation cancelled.", "Cancelled", MessageBoxButtons.OK)
        Else
            ' Picks a unit by duration: 450 gives "450 milliseconds", 2500 gives "2.5 seconds".
            If (elapsed < 1000) Then
                Dim userMessage = $"Parsing complete. {lineCount} lines processed in {elapsed} milliseconds."
                MessageBox.Show(userMessage, "Success", MessageBoxButtons.OK)
            ElseIf (elapsed < 60000) Then
                Dim userMessage = $"Parsing complete. {lineCount} lines processed in {elapsed / 1000D} seconds."
                MessageBox.Show(userMessage, "Success", MessageBoxButtons.OK)
            Else
                ' A TimeSpan tick is 100 nanoseconds, so milliseconds times 10000 gives ticks;
                ' 90000 ms becomes 900000000 ticks and shows as 00:01:30.
                Dim ts = New TimeSpan(elapsed * 10000)
                Dim userMessage = $"Parsing complete. {lineCount} lines processed in {ts.ToString("hh\:mm\:ss")}"
                MessageBox.Show(userMessage, "Success", MessageBoxButtons.OK)
            End If
        End If
    End Sub

    'When exit clicked
    Private Sub ExitButton_Click(sender As Object, e As EventArgs) Handles ExitButton.Click

        'Confirm
        If Parser.IsAlive Then
            ' Answering No leaves the parser running and the window open.
            If MessageBox.Show("Cancel parsing and close?", "Operation pending", MessageBoxButtons.YesNo) = DialogResult.No Then
                Return
            End If
            ' Only requests a stop; the window closes straight away without waiting for the worker
            ' to finish.
            Parser.CancelParsing()
        End If

        Me.Close()
    End Sub

    'When cancel is clicked
    Private Sub ParsingCancelButton_Click(sender As Object, e As EventArgs) Handles ParsingCancelButton.Click
        ' The controls are not unlocked here; that waits for ParsingComplete, which reports a
        ' cancellation only if the worker still sees the pending cancel when Run ends.
        Parser.CancelParsing()
    End Sub
End Class

' Extends the base parser form with a second input, the ADT file, and drives one parse run at a
' time through a parser passed in at construction. The browse handler picks the ADT file and
' remembers its folder in user settings. The go handler validates all three paths, locks the
' inputs, resets the shared parser and starts it asynchronously. The completion handler unlocks
' the ADT controls and defers the rest to the base class.
Namespace GALROVIA_Feed_Integrator
Public Class MainInterface

    Public Sub New(parser_ As ParserBase)
        InitializeComponent()
        ' The same parser instance serves every run; GoButton_Click resets it before each start.
        Me.Parser = parser_
    End Sub

    ''' <summary>
    ''' Open a dialog to let the user choose the text file location.
    ''' </summary>
    Private Sub BrowseADTFile_Click(sender As Object, e As EventArgs) Handles BrowseADTFile.Click
        Using dlg As New OpenFileDialog
            ' Seeds the ADT folder from DefaultInputPath only while no ADT folder has been saved,
            ' and persists it so later opens skip this step.
            If String.IsNullOrWhiteSpace(My.Settings.AdtInputPath) AndAlso Not String.IsNullOrWhiteSpace(My.Settings.DefaultInputPath) Then
                My.Settings.AdtInputPath = My.Settings.DefaultInputPath
                My.Settings.Save()
            End If

            ' A saved folder that no longer exists is ignored, leaving the dialog at its own
            ' default location.
            If Not String.IsNullOrWhiteSpace(My.Settings.AdtInputPath) AndAlso IO.Directory.Exists(My.Settings.AdtInputPath) Then
                dlg.InitialDirectory = My.Settings.AdtInputPath
            End If

            dlg.DefaultExt = "txt"

            If dlg.ShowDialog() = DialogResult.OK Then
                ADTFileTextBox.Text = dlg.FileName
                ' Saves the chosen file's folder rather than the file itself, so the next browse
                ' opens in that folder.
                My.Settings.AdtInputPath = IO.Path.GetDirectoryName(dlg.FileName)
                My.Settings.Save()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Being the parse operation once confirmed by the user
    ''' </summary>
    Protected Overrides Sub GoButton_Click(sender As Object, e As EventArgs)
        ' Checks run in order: any blank field, then whether the two inputs exist (the output need
        ' not), then whether the output text exactly equals either input's text.
        If (String.IsNullOrWhiteSpace(InputTextBox.Text) OrElse String.IsNullOrWhiteSpace(ADTFileTextBox.Text)) OrElse String.IsNullOrWhiteSpace(OutputTextBox.Text) Then
            MessageBox.Show("One or more files have not been specified.")
            Return
        ElseIf Not IO.File.Exists(InputTextBox.Text) OrElse Not IO.File.Exists(ADTFileTextBox.Text) Then
            MessageBox.Show("One or more input files were not found.")
            Return
        ElseIf InputTextBox.Text = OutputTextBox.Text OrElse ADTFileTextBox.Text = OutputTextBox.Text Then
            MessageBox.Show("The input files cannot exactly match the requested output file. Please choose a different file name or folder for the output file.")
            Return
        End If

        ' Answering No returns before any control has been disabled, so the form stays editable.
        If IO.File.Exists(OutputTextBox.Text) Then
            If MessageBox.Show(String.Format("Are you sure you want to overwrite '{0}'", OutputTextBox.Text), "Confirm overwrite", MessageBoxButtons.YesNo) = DialogResult.No Then
                Return
            End If
        End If

        ' Every path control stays locked while parsing runs; only the ADT controls are re-enabled
        ' in HandleParserCompletion.
        InputBrowseButton.Enabled = False
        InputTextBox.Enabled = False
        ADTFileTextBox.Enabled = False
        BrowseADTFile.Enabled = False
        OutputBrowseButton.Enabled = False
        OutputTextBox.Enabled = False
        BeginParsingButton.Enabled = False

        Me.Parser.Reset()

        Dim args As New ParserArguments(InputTextBox.Text, ADTFileTextBox.Text, OutputTextBox.Text)
        ' Called without Await, so this handler returns while parsing continues.
        Me.Parser.StartParserAsync(args)

        ' Cancel is enabled only after the parse has been started.
        ParsingCancelButton.Enabled = True
    End Sub

    ''' <summary>
    ''' Do post-parse cleanup 
    ''' </summary>
    ''' <param name="lineCount">Total lines read from file</param>
    ''' <param name="elapsed">Total parse time</param>
    ''' <param name="userCancelled">If true, the parse operation was cancelled by the user</param>
    ''' <param name="parsingError">Contains any exception that was raised during parsing</param>
    Protected Overrides Sub HandleParserCompletion(lineCount As Long, elapsed As Long, userCancelled As Boolean, parsingError As Exception)
        ' Re-enables just the ADT file controls, then passes lineCount, elapsed, userCancelled and
        ' parsingError unchanged to the base handler.
        ADTFileTextBox.Enabled = True
        BrowseADTFile.Enabled = True

        MyBase.HandleParserCompletion(lineCount, elapsed, userCancelled, parsingError)
    End Sub

End Class
End Namespace

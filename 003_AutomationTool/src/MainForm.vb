Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The event log that the schedule service writes the tool's batch output to.
    ''' </summary>
    Private Const AutomationLogName As String = "CALNEVIOAutomationServiceLog"

#Region "Load and save"

    ''' <summary>
    ''' Assigning Checked raises CheckedChanged, which sets the governed panel's Enabled state;
    ''' the designer starts every checkbox checked, so only a stored False changes it.
    ''' </summary>
    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Assigning AsyncManager, which the Handles clauses below require to be declared
        ' WithEvents, attaches this form's progress, message and completion handlers to the new
        ' instance. It has to happen before any button click, because ExecuteRangeButton_Click
        ' calls IsAlive on it without a null check.
        AsyncManager = New ProcessManager
        ' ClearProgressMeter is a sentinel that UpdateProgress compares for equality. It blanks
        ' the bar, the percentage label and the status line instead of showing a percentage, so
        ' the form opens with no leftover text.
        UpdateProgress(ClearProgressMeter)

        ' 1. Copy input
        EnableCopyInput.Checked = My.Settings.CopyInputEnabled
        ' Text is assigned even when the checkbox just above has disabled the governing panel, so
        ' a step that is switched off keeps its stored paths and shows them again when it is
        ' turned back on.
        CopyInputInputFileTextBox.Text = My.Settings.CopyInputInputFile
        CopyInputOutputFileTextBox.Text = My.Settings.CopyInputOutputFile
        ' The secondary copy has its own checkbox, panel and settings, separate from
        ' CopyInputEnabled.
        EnableSecondaryInputCopy.Checked = My.Settings.CopySecondaryInputEnabled
        CopyADTInputTextBox.Text = My.Settings.CopySecondaryInputFile
        CopyADTOutputTextBox.Text = My.Settings.CopySecondaryOutputFile

        ' 2. Pre-parser
        EnableParser.Checked = My.Settings.ParserEnabled
        ' The path and argument template are loaded as plain text. Any tokens in them stay
        ' unexpanded here, because template syntax is only described by
        ' FileTemplateSyntaxToolStripMenuItem_Click and is not processed by this form.
        ParserPathTextBox.Text = My.Settings.ParserPath
        ParserArgTemplate.Text = My.Settings.ParserArgs
        ' These cleanup checkboxes govern only the file name box beside each of them, not a whole
        ' panel; see DeletePreParserInputFileCheckbox_CheckedChanged and
        ' DeletePreParserAdtFileCheckbox_CheckedChanged.
        DeletePreParserInputFileCheckbox.Checked = My.Settings.PreParserCleanupMicro
        PreParserInputFileTextBox.Text = My.Settings.PreParserCleanupMicroFileName
        DeletePreParserAdtFileCheckbox.Checked = My.Settings.PreParserCleanupAdt
        PreParserADTFileTextBox.Text = My.Settings.PreParserCleanupAdtFileName
        EnableAdditionalParserCheckbox.Checked = My.Settings.AdditionalParserEnabled
        AdditionalParserPathTextBox.Text = My.Settings.AdditionalParserPath
        AdditionalParserArgTemplateTextBox.Text = My.Settings.AdditionalParserArgs

        ' 3. BacLink
        EnableBacLink.Checked = My.Settings.BacLinkEnabled
        ' BacLinkPathTextBox is the only executable path for the BacLink section. The second
        ' BacLink entry below loads no path of its own, only an argument template and a cleanup
        ' file.
        BacLinkPathTextBox.Text = My.Settings.BacLinkPath
        BacLinkArgTemplate.Text = My.Settings.BacLinkArgs
        BacLinkCleanupInputCheckbox.Checked = My.Settings.BacLinkCleanupInput
        BacLinkCleanupFileTextBox.Text = My.Settings.BacLinkCleanupInputFile
        ' EnableBacLink2 governs BacLink2Panel on its own, so either BacLink entry can be switched
        ' on without the other.
        EnableBacLink2.Checked = My.Settings.EnableBacLink2
        BacLink2ArgTemplate.Text = My.Settings.BacLinkArgs2
        BacLink2CleanupInputCheckbox.Checked = My.Settings.BacLinkCleanupInput2
        BacLinkCleanupTextBox2.Text = My.Settings.BacLinkCleanupInputFile2

        ' 4. Monitor row count
        MonitorRowCountEnabledCheckbox.Checked = My.Settings.RowCountEnabled
        ' These three templates are stored and shown as typed; nothing here checks that they name
        ' a file or a column.
        RowCount_BacLinkOutputFileTextBox.Text = My.Settings.RowCount_BacLinkFileTemplate
        RowCount_InstitutionColumnTextBox.Text = My.Settings.RowCount_InstitutionColumn
        RowCount_ProcessInputFileTemplate.Text = My.Settings.RowCount_ProcessInputFileTemplate

        ' 5A. Split output
        EnableSplit.Checked = My.Settings.SplitOnInstitutionEnabled
        ' Split and Concatenate can both come back checked here if the stored settings say so.
        ' Only SaveButton_Click refuses that combination, and only when saving.
        SplitInputFileTextBox.Text = My.Settings.SplitInputPattern
        SplitOutputInstitutionFieldNameTextBox.Text = My.Settings.SplitOutput_InstitutionColumnHeader
        SplitOutput_OutputFileNameTemplateTextBox.Text = My.Settings.SplitOutput_FileNameTemplate
        SplitCleanupInputFileCheckbox.Checked = My.Settings.SplitCleanupInput
        ' The crosswalk path loads even when the crosswalk checkbox is off, so unticking the box
        ' never loses the path.
        SplitOutput_UseCrosswalkCheckbox.Checked = My.Settings.SplitOutput_CrosswalkEnabled
        SplitOutput_CrosswalkPathTextBox.Text = My.Settings.SplitOutput_CrosswalkPath

        ' 5B. Concatenate output
        EnableConcatenate.Checked = My.Settings.ConcatenateEnabled
        ' The second Concatenate entry mirrors the first with its own enable flag, patterns and
        ' cleanup flag, and it is not part of the Split conflict check in SaveButton_Click.
        ConcatenateInputFileTextBox.Text = My.Settings.ConcatenateInputPattern
        ConcatenateOutputFileTextBox.Text = My.Settings.ConcatenateOutputPattern
        ConcatenateCleanupInputCheckBox.Checked = My.Settings.ConcatenateCleanupInput
        EnableConcatenate2.Checked = My.Settings.ConcatenateEnabled2
        ConcatenateInputFileTextBox2.Text = My.Settings.ConcatenateInputPattern2
        ConcatenateOutputFileTextBox2.Text = My.Settings.ConcatenateOutputPattern2
        ConcatenateCleanupInputCheckBox2.Checked = My.Settings.ConcatenateCleanupInput2

        ' 6. Copy intermediate file
        EnableCopyIntermediate.Checked = My.Settings.CopyIntEnabled
        CopyIntermediateInputFileTextBox.Text = My.Settings.CopyIntInputFile
        CopyIntermediateOutputFileTextBox.Text = My.Settings.CopyIntOutputFile

        ' 7. CALNEVIO
        EnableCALNEVIO.Checked = My.Settings.CALNEVIOEnabled
        CALNEVIO_PathTextBox.Text = My.Settings.CALNEVIOPath
        CALNEVIO_ArgTemplate.Text = My.Settings.CALNEVIOArgs
        CALNEVIOCleanupInputFileCheckbox.Checked = My.Settings.CALNEVIOCleanupInput
        CALNEVIOCleanupInputFileTextBox.Text = My.Settings.CALNEVIOCleanupInputFile

        ' 8. Copy output
        EnableCopyOutput.Checked = My.Settings.CopyOutputEnabled
        CopyOutputInputFileTextbox.Text = My.Settings.CopyOutputInputFile
        CopyOutputOutputFileTextBox.Text = My.Settings.CopyOutputOutputFile

        ' 9. Concatenate extracts
        Extracts_EnabledCheckbox.Checked = My.Settings.ExtractsEnabled
        ' The input folder and the input pattern are stored apart, so the pattern is matched
        ' inside the chosen folder rather than holding a full path.
        Extracts_InputFolderTextBox.Text = My.Settings.Extracts_InputFolder
        Extracts_InputPatternTextBox.Text = My.Settings.Extracts_InputPattern
        Extracts_OutputFileTextBox.Text = My.Settings.Extracts_OutputFile
        Extracts_SecondEnabledCheckbox.Checked = My.Settings.ExtractsSecondEnabled
        Extracts_SecondInputFolderTextBox.Text = My.Settings.Extracts_SecondInputFolder
        Extracts_SecondInputPatternTextBox.Text = My.Settings.Extracts_SecondInputPattern
        Extracts_SecondOutputFileTextBox.Text = My.Settings.Extracts_SecondOutputFile

        ' 10. Backup
        Backup_EnableBackupCheckbox.Checked = My.Settings.BackupEnabled
        ' Backup folder paths are filled by BrowseForFolder or typed by hand; neither path is
        ' checked for existence here.
        Backup_InputFolderPathTextBox.Text = My.Settings.Backup_InputPath
        Backup_OutputFolderPathTextBox.Text = My.Settings.Backup_OutputPath
        Backup_Secondary_EnableBackupCheckbox.Checked = My.Settings.Backup_Secondary_Enabled
        Backup_Secondary_InputFolderPathTextBox.Text = My.Settings.Backup_Secondary_InputPath
        Backup_Secondary_OutputFolderPathTextBox.Text = My.Settings.Backup_Secondary_OutputPath

        ' 11. Email results
        EmailResults_EnabledCheckbox.Checked = My.Settings.EmailResultsEnabled
        EmailResults_RecipientsTextBox.Text = My.Settings.EmailResults_Recipients
        EmailResults_EmailSubjectTextBox.Text = My.Settings.EmailResults_Subject
        EmailResults_MessageBody.Text = My.Settings.EmailResults_Body
        EmailResults_AttachFileCheckbox.Checked = My.Settings.EmailResults_AttachFileEnabled
        EmailResults_AttachmentFileTemplateTextBox.Text = My.Settings.EmailResults_FileTemplate
        ' Both password boxes get the same stored value, so the match check in SaveButton_Click
        ' passes unless the user edits one box and not the other.
        EmailResults_Password1.Text = My.Settings.EmailResults_FileEncryptionPassword
        EmailResults_Password2.Text = My.Settings.EmailResults_FileEncryptionPassword

        ' 12. Monitoring alerts
        MonitoringAlertsEnabledCheckbox.Checked = My.Settings.MonitoringAlerts_Enabled
        ' One stored Boolean drives two radio buttons, so exactly one of them ends up checked:
        ' True selects one standard deviation, and False selects two.
        MonitoringAlerts_AlertOnOneStandardDevRadioButton.Checked = My.Settings.MonitoringAlerts_AlertOnOneStandardDeviation
        MonitoringAlerts_AlertOnTwoStandardDevRadioButton.Checked = Not My.Settings.MonitoringAlerts_AlertOnOneStandardDeviation
        MonitoringAlerts_Recipients.Text = My.Settings.MonitoringAlerts_Recipients
        MonitoringAlerts_SuppressNonPriorityCheckbox.Checked = My.Settings.MonitoringAlerts_SuppressNonPriorityAlerts
        MonitoringAlerts_SendDailySummaryCheckbox.Checked = My.Settings.MonitoringAlerts_SendDailySummaryReport
        MonitoringAlerts_SuppressHighRatesCheckbox.Checked = My.Settings.MonitoringAlerts_SuppressHighRateAlerts
        MonitoringAlerts_MonitorOutputFileCheckbox.Checked = My.Settings.MonitoringAlerts_MonitorOutputFileEnabled
        ' The output-file name and its recipient list load regardless of the monitor-output
        ' checkbox; that checkbox's handler only enables or disables their panel.
        MonitoringAlerts_OutputFileNameTextBox.Text = My.Settings.MonitoringAlerts_MonitorOutputFileName
        MonitoringAlerts_OutputFileRecipientsTextBox.Text = My.Settings.MonitoringAlerts_MonitorOutputFileRecipients

        ' Control panel
        NhsnReportingCheckbox.Checked = My.Settings.ExecuteOnFirstOfMonthOnly
    End Sub

    ''' <summary>
    ''' Refuses the two combinations that can be seen on the form alone: splitting and
    ''' concatenating together, which ProcessManager.CheckSettings rejects, and two different
    ''' file encryption passwords. Otherwise every control is stored and saved.
    ''' </summary>
    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Both refusals run before any setting is assigned, so a refused save leaves My.Settings
        ' exactly as it was, in memory as well as on disk.
        If EnableSplit.Checked AndAlso EnableConcatenate.Checked Then
            MessageBox.Show("Split on institution and Concatenate output cannot both be enabled.")
            Return
        End If
        ' The comparison is ordinal and case-sensitive, so two entries that differ only in letter
        ' case are refused.
        If EmailResults_Password1.Text <> EmailResults_Password2.Text Then
            MessageBox.Show("The file encryption passwords do not match.")
            Return
        End If

        ' Each control is written back to the same setting it was loaded from in MainForm_Load. A
        ' new control needs a matching line in both places, or it will either not persist or not
        ' be restored.
        My.Settings.CopyInputEnabled = EnableCopyInput.Checked
        My.Settings.CopyInputInputFile = CopyInputInputFileTextBox.Text
        My.Settings.CopyInputOutputFile = CopyInputOutputFileTextBox.Text
        My.Settings.CopySecondaryInputEnabled = EnableSecondaryInputCopy.Checked
        My.Settings.CopySecondaryInputFile = CopyADTInputTextBox.Text
        My.Settings.CopySecondaryOutputFile = CopyADTOutputTextBox.Text

        ' The Enabled flags are saved alongside the values inside their panels, so a disabled step
        ' keeps its configuration for the next run in which it is enabled.
        My.Settings.ParserEnabled = EnableParser.Checked
        My.Settings.ParserPath = ParserPathTextBox.Text
        My.Settings.ParserArgs = ParserArgTemplate.Text
        My.Settings.PreParserCleanupMicro = DeletePreParserInputFileCheckbox.Checked
        My.Settings.PreParserCleanupMicroFileName = PreParserInputFileTextBox.Text
        My.Settings.PreParserCleanupAdt = DeletePreParserAdtFileCheckbox.Checked
        My.Settings.PreParserCleanupAdtFileName = PreParserADTFileTextBox.Text
        My.Settings.AdditionalParserEnabled = EnableAdditionalParserCheckbox.Checked
        My.Settings.AdditionalParserPath = AdditionalParserPathTextBox.Text
        My.Settings.AdditionalParserArgs = AdditionalParserArgTemplateTextBox.Text

        My.Settings.BacLinkEnabled = EnableBacLink.Checked
        My.Settings.BacLinkPath = BacLinkPathTextBox.Text
        My.Settings.BacLinkArgs = BacLinkArgTemplate.Text
        My.Settings.BacLinkCleanupInput = BacLinkCleanupInputCheckbox.Checked
        My.Settings.BacLinkCleanupInputFile = BacLinkCleanupFileTextBox.Text
        My.Settings.EnableBacLink2 = EnableBacLink2.Checked
        My.Settings.BacLinkArgs2 = BacLink2ArgTemplate.Text
        My.Settings.BacLinkCleanupInput2 = BacLink2CleanupInputCheckbox.Checked
        My.Settings.BacLinkCleanupInputFile2 = BacLinkCleanupTextBox2.Text

        My.Settings.RowCountEnabled = MonitorRowCountEnabledCheckbox.Checked
        My.Settings.RowCount_BacLinkFileTemplate = RowCount_BacLinkOutputFileTextBox.Text
        My.Settings.RowCount_InstitutionColumn = RowCount_InstitutionColumnTextBox.Text
        My.Settings.RowCount_ProcessInputFileTemplate = RowCount_ProcessInputFileTemplate.Text

        ' The split and concatenate flags saved here are never both True, because of the check at
        ' the top of this method.
        My.Settings.SplitOnInstitutionEnabled = EnableSplit.Checked
        My.Settings.SplitInputPattern = SplitInputFileTextBox.Text
        My.Settings.SplitOutput_InstitutionColumnHeader = SplitOutputInstitutionFieldNameTextBox.Text
        My.Settings.SplitOutput_FileNameTemplate = SplitOutput_OutputFileNameTemplateTextBox.Text
        My.Settings.SplitCleanupInput = SplitCleanupInputFileCheckbox.Checked
        My.Settings.SplitOutput_CrosswalkEnabled = SplitOutput_UseCrosswalkCheckbox.Checked
        My.Settings.SplitOutput_CrosswalkPath = SplitOutput_CrosswalkPathTextBox.Text

        My.Settings.ConcatenateEnabled = EnableConcatenate.Checked
        My.Settings.ConcatenateInputPattern = ConcatenateInputFileTextBox.Text
        My.Settings.ConcatenateOutputPattern = ConcatenateOutputFileTextBox.Text
        My.Settings.ConcatenateCleanupInput = ConcatenateCleanupInputCheckBox.Checked
        My.Settings.ConcatenateEnabled2 = EnableConcatenate2.Checked
        My.Settings.ConcatenateInputPattern2 = ConcatenateInputFileTextBox2.Text
        My.Settings.ConcatenateOutputPattern2 = ConcatenateOutputFileTextBox2.Text
        My.Settings.ConcatenateCleanupInput2 = ConcatenateCleanupInputCheckBox2.Checked

        My.Settings.CopyIntEnabled = EnableCopyIntermediate.Checked
        My.Settings.CopyIntInputFile = CopyIntermediateInputFileTextBox.Text
        My.Settings.CopyIntOutputFile = CopyIntermediateOutputFileTextBox.Text

        My.Settings.CALNEVIOEnabled = EnableCALNEVIO.Checked
        My.Settings.CALNEVIOPath = CALNEVIO_PathTextBox.Text
        My.Settings.CALNEVIOArgs = CALNEVIO_ArgTemplate.Text
        My.Settings.CALNEVIOCleanupInput = CALNEVIOCleanupInputFileCheckbox.Checked
        My.Settings.CALNEVIOCleanupInputFile = CALNEVIOCleanupInputFileTextBox.Text

        My.Settings.CopyOutputEnabled = EnableCopyOutput.Checked
        My.Settings.CopyOutputInputFile = CopyOutputInputFileTextbox.Text
        My.Settings.CopyOutputOutputFile = CopyOutputOutputFileTextBox.Text

        My.Settings.ExtractsEnabled = Extracts_EnabledCheckbox.Checked
        My.Settings.Extracts_InputFolder = Extracts_InputFolderTextBox.Text
        My.Settings.Extracts_InputPattern = Extracts_InputPatternTextBox.Text
        My.Settings.Extracts_OutputFile = Extracts_OutputFileTextBox.Text
        My.Settings.ExtractsSecondEnabled = Extracts_SecondEnabledCheckbox.Checked
        My.Settings.Extracts_SecondInputFolder = Extracts_SecondInputFolderTextBox.Text
        My.Settings.Extracts_SecondInputPattern = Extracts_SecondInputPatternTextBox.Text
        My.Settings.Extracts_SecondOutputFile = Extracts_SecondOutputFileTextBox.Text

        My.Settings.BackupEnabled = Backup_EnableBackupCheckbox.Checked
        My.Settings.Backup_InputPath = Backup_InputFolderPathTextBox.Text
        My.Settings.Backup_OutputPath = Backup_OutputFolderPathTextBox.Text
        My.Settings.Backup_Secondary_Enabled = Backup_Secondary_EnableBackupCheckbox.Checked
        My.Settings.Backup_Secondary_InputPath = Backup_Secondary_InputFolderPathTextBox.Text
        My.Settings.Backup_Secondary_OutputPath = Backup_Secondary_OutputFolderPathTextBox.Text

        My.Settings.EmailResultsEnabled = EmailResults_EnabledCheckbox.Checked
        My.Settings.EmailResults_Recipients = EmailResults_RecipientsTextBox.Text
        My.Settings.EmailResults_Subject = EmailResults_EmailSubjectTextBox.Text
        My.Settings.EmailResults_Body = EmailResults_MessageBody.Text
        My.Settings.EmailResults_AttachFileEnabled = EmailResults_AttachFileCheckbox.Checked
        My.Settings.EmailResults_FileTemplate = EmailResults_AttachmentFileTemplateTextBox.Text
        ' Only the first password box is stored. The second exists only for the match check and
        ' gets the same value back on load.
        My.Settings.EmailResults_FileEncryptionPassword = EmailResults_Password1.Text

        My.Settings.MonitoringAlerts_Enabled = MonitoringAlertsEnabledCheckbox.Checked
        ' Only the one-standard-deviation button is stored. The two-standard-deviation choice is
        ' recorded as False, matching the way MainForm_Load derives both buttons from this one
        ' value.
        My.Settings.MonitoringAlerts_AlertOnOneStandardDeviation = MonitoringAlerts_AlertOnOneStandardDevRadioButton.Checked
        My.Settings.MonitoringAlerts_Recipients = MonitoringAlerts_Recipients.Text
        My.Settings.MonitoringAlerts_SuppressNonPriorityAlerts = MonitoringAlerts_SuppressNonPriorityCheckbox.Checked
        My.Settings.MonitoringAlerts_SendDailySummaryReport = MonitoringAlerts_SendDailySummaryCheckbox.Checked
        My.Settings.MonitoringAlerts_SuppressHighRateAlerts = MonitoringAlerts_SuppressHighRatesCheckbox.Checked
        My.Settings.MonitoringAlerts_MonitorOutputFileEnabled = MonitoringAlerts_MonitorOutputFileCheckbox.Checked
        My.Settings.MonitoringAlerts_MonitorOutputFileName = MonitoringAlerts_OutputFileNameTextBox.Text
        My.Settings.MonitoringAlerts_MonitorOutputFileRecipients = MonitoringAlerts_OutputFileRecipientsTextBox.Text

        ' The control panel checkbox is stored under ExecuteOnFirstOfMonthOnly.
        My.Settings.ExecuteOnFirstOfMonthOnly = NhsnReportingCheckbox.Checked

        ' Save persists the user-scoped values, so the next MainForm_Load restores them. Before
        ' this call the edited values lived only in memory.
        My.Settings.Save()
        ' The confirmation stays on the status line until the next ShowStatus call, or until
        ' UpdateProgress is given ClearProgressMeter.
        StatusMessage.Text = "Settings saved."
    End Sub

#End Region

#Region "Running a date range"

    ''' <summary>
    ''' Runs the saved settings, not the unsaved state of the controls, once for each date.
    ''' </summary>
    Private Sub ExecuteRangeButton_Click(sender As Object, e As EventArgs) Handles ExecuteRangeButton.Click
        ' A click while a run is still alive does nothing. Disabling the button as well keeps it
        ' from being clicked again until ShowCompletion re-enables it on the form's thread.
        If Not AsyncManager.IsAlive Then
            ExecuteRangeButton.Enabled = False
            ' The bar and label are reset before Run, so values from a previous range don't linger
            ' until the first report arrives.
            UpdateProgress(0)
            ' .Date drops the time of day each picker holds, so both ends of the range are
            ' midnight of the chosen days whatever time was set.
            AsyncManager.Run(StartDatePicker.Value.Date, EndDatePicker.Value.Date)
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' The same button cancels or closes. While a run is alive it only asks for cancellation,
        ' and the form stays open so ShowCompletion can report how the run ended. The null check
        ' covers a click before MainForm_Load has created AsyncManager.
        If AsyncManager IsNot Nothing AndAlso AsyncManager.IsAlive Then
            ' When ProcessComplete later arrives with userCancelled set, ShowCompletion reports
            ' the run as cancelled on finalRunDate.
            AsyncManager.CancelProcessing()
        Else
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' ReportPercentageOfDaysCompleted and ProgressMessage come from the worker's pool thread,
    ''' so each handler passes itself on to the form's thread.
    ''' </summary>
    Private Sub AsyncManager_ReportPercentageOfDaysCompleted(percentCompleted As Integer) Handles AsyncManager.ReportPercentageOfDaysCompleted
        ' When InvokeRequired is True the event came from another thread, and the progress bar
        ' must not be touched from that thread.
        If Me.InvokeRequired Then
            ' BeginInvoke posts the update and returns at once, so the worker does not wait on the
            ' form's thread to paint.
            Me.BeginInvoke(New Action(Of Integer)(AddressOf UpdateProgress), percentCompleted)
        Else
            UpdateProgress(percentCompleted)
        End If
    End Sub

    Private Sub AsyncManager_ProgressMessage(message As String) Handles AsyncManager.ProgressMessage
        ' The same cross-thread hand-off as the percentage handler, with the message passed
        ' unchanged to ShowStatus.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf ShowStatus), message)
        Else
            ShowStatus(message)
        End If
    End Sub

    Private Sub AsyncManager_ProcessComplete(exitCode As ExitCodes, finalRunDate As Date, userCancelled As Boolean) Handles AsyncManager.ProcessComplete
        ' Completion also comes from the worker, and ShowCompletion changes Enabled on
        ' ExecuteRangeButton, which must happen on the thread that owns the control.
        If Me.InvokeRequired Then
            ' The three values are passed through BeginInvoke as arguments, so ShowCompletion
            ' receives the exit code, date and cancel flag as they were when the event was raised.
            Me.BeginInvoke(New Action(Of ExitCodes, Date, Boolean)(AddressOf ShowCompletion), exitCode, finalRunDate, userCancelled)
        Else
            ShowCompletion(exitCode, finalRunDate, userCancelled)
        End If
    End Sub

    ''' <summary>
    ''' ClearProgressMeter empties the bar and its label.
    ''' </summary>
    Private Sub UpdateProgress(percentCompleted As Integer)
        ' Any value equal to ClearProgressMeter clears the meter; every other value is shown as a
        ' percentage.
        If percentCompleted = ClearProgressMeter Then
            TotalProgress.Value = 0
            PercentageLabel.Text = String.Empty
            StatusMessage.Text = String.Empty
        Else
            ' ProgressBar.Value throws ArgumentOutOfRangeException outside Minimum..Maximum, so
            ' the value is clamped first. For example, with a range of 0 to 100, a report of 130
            ' sets the bar to 100 and a report of -5 sets it to 0.
            TotalProgress.Value = Math.Max(TotalProgress.Minimum, Math.Min(TotalProgress.Maximum, percentCompleted))
            ' The label shows the unclamped number, so the 130 from the example above reads "
            ' 130%" while the bar shows full. The format's leading space separates the label from
            ' the bar.
            PercentageLabel.Text = String.Format(" {0}%", percentCompleted)
        End If
    End Sub

    Private Sub ShowStatus(message As String)
        ' ShowStatus exists as a method so that BeginInvoke can target it through an Action(Of
        ' String) delegate.
        StatusMessage.Text = message
    End Sub

    ''' <summary>
    ''' On success finalRunDate is one day (or month) past the end date, so only a stop names it.
    ''' </summary>
    Private Sub ShowCompletion(exitCode As ExitCodes, finalRunDate As Date, userCancelled As Boolean)
        ' The button is re-enabled before the branch, so every kind of ending (cancelled,
        ' successful or failed) allows a new run.
        ExecuteRangeButton.Enabled = True
        If userCancelled Then
            ' In a .NET custom format string "/" is the current culture's date separator, so with
            ' a culture that uses "-" as its separator the date shows with "-" instead of "/".
            ShowStatus(String.Format("Processing cancelled on {0}.", finalRunDate.ToString("yyyy/MM/dd")))
        ElseIf exitCode = ExitCodes.Success Then
            ' No date is named on success, because finalRunDate then lies past the chosen end
            ' date, as the summary above explains.
            ShowStatus("Processing complete.")
        Else
            ' ToString on the enum gives the member name, such as the name of the step's failure
            ' code. A value with no matching member prints as its number.
            ShowStatus(String.Format("Processing stopped on {0}: {1}", finalRunDate.ToString("yyyy/MM/dd"), exitCode.ToString()))
        End If
    End Sub

    Private Sub EmailResults_SendTestMessageButton_Click(sender As Object, e As EventArgs) Handles EmailResults_SendTestMessageButton.Click
        ' SendTestEmail is called through the type rather than AsyncManager, on the form's thread.
        ' The form waits for it to return, and it works whether or not a range run is alive.
        ProcessManager.SendTestEmail()
    End Sub

#End Region

#Region "Checkboxes: each enables the panel or text box it governs"

    Private Sub EnableCopyInput_CheckedChanged(sender As Object, e As EventArgs) Handles EnableCopyInput.CheckedChanged
        ' Setting Enabled on a container disables every control inside it. The step's fields
        ' therefore can't be edited while it is off, but SaveButton_Click still stores their text.
        CopyInputPanel.Enabled = EnableCopyInput.Checked
    End Sub

    Private Sub EnableSecondaryInputCopy_CheckedChanged(sender As Object, e As EventArgs) Handles EnableSecondaryInputCopy.CheckedChanged
        CopySecondaryInputFilePanel.Enabled = EnableSecondaryInputCopy.Checked
    End Sub

    Private Sub EnableParser_CheckedChanged(sender As Object, e As EventArgs) Handles EnableParser.CheckedChanged
        ParserPanel.Enabled = EnableParser.Checked
    End Sub

    Private Sub DeletePreParserInputFileCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles DeletePreParserInputFileCheckbox.CheckedChanged
        ' This checkbox governs only the file name box, so the name can be edited only while the
        ' file is marked for deletion.
        PreParserInputFileTextBox.Enabled = DeletePreParserInputFileCheckbox.Checked
    End Sub

    Private Sub DeletePreParserAdtFileCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles DeletePreParserAdtFileCheckbox.CheckedChanged
        PreParserADTFileTextBox.Enabled = DeletePreParserAdtFileCheckbox.Checked
    End Sub

    Private Sub EnableAdditionalParserCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles EnableAdditionalParserCheckbox.CheckedChanged
        PreParserAdditionalParserPanel.Enabled = EnableAdditionalParserCheckbox.Checked
    End Sub

    Private Sub EnableBacLink_CheckedChanged(sender As Object, e As EventArgs) Handles EnableBacLink.CheckedChanged
        BacLinkPanel.Enabled = EnableBacLink.Checked
    End Sub

    Private Sub BacLinkCleanupInputCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles BacLinkCleanupInputCheckbox.CheckedChanged
        BacLinkCleanupFileTextBox.Enabled = BacLinkCleanupInputCheckbox.Checked
    End Sub

    Private Sub EnableBacLink2_CheckedChanged(sender As Object, e As EventArgs) Handles EnableBacLink2.CheckedChanged
        BacLink2Panel.Enabled = EnableBacLink2.Checked
    End Sub

    Private Sub BacLink2CleanupInputCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles BacLink2CleanupInputCheckbox.CheckedChanged
        BacLinkCleanupTextBox2.Enabled = BacLink2CleanupInputCheckbox.Checked
    End Sub

    Private Sub MonitorRowCountEnabledCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles MonitorRowCountEnabledCheckbox.CheckedChanged
        RowCountPanel.Enabled = MonitorRowCountEnabledCheckbox.Checked
    End Sub

    Private Sub EnableSplit_CheckedChanged(sender As Object, e As EventArgs) Handles EnableSplit.CheckedChanged
        ' The Split and Concatenate checkboxes don't clear each other. The form allows both to be
        ' checked, and SaveButton_Click refuses to save them together.
        SplitPanel.Enabled = EnableSplit.Checked
    End Sub

    Private Sub SplitOutput_UseCrosswalkCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles SplitOutput_UseCrosswalkCheckbox.CheckedChanged
        ' The crosswalk panel follows its own checkbox independently of SplitPanel's Enabled
        ' state.
        SplitOutput_CrosswalkPanel.Enabled = SplitOutput_UseCrosswalkCheckbox.Checked
    End Sub

    Private Sub EnableConcatenate_CheckedChanged(sender As Object, e As EventArgs) Handles EnableConcatenate.CheckedChanged
        ConcatenatePanel.Enabled = EnableConcatenate.Checked
    End Sub

    Private Sub EnableConcatenate2_CheckedChanged(sender As Object, e As EventArgs) Handles EnableConcatenate2.CheckedChanged
        ' The second Concatenate panel follows only EnableConcatenate2.
        ConcatenatePanel2.Enabled = EnableConcatenate2.Checked
    End Sub

    Private Sub EnableCopyIntermediate_CheckedChanged(sender As Object, e As EventArgs) Handles EnableCopyIntermediate.CheckedChanged
        CopyIntermediatePanel.Enabled = EnableCopyIntermediate.Checked
    End Sub

    Private Sub EnableCALNEVIO_CheckedChanged(sender As Object, e As EventArgs) Handles EnableCALNEVIO.CheckedChanged
        CALNEVIO_Panel.Enabled = EnableCALNEVIO.Checked
    End Sub

    Private Sub CALNEVIOCleanupInputFileCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles CALNEVIOCleanupInputFileCheckbox.CheckedChanged
        CALNEVIOCleanupInputFileTextBox.Enabled = CALNEVIOCleanupInputFileCheckbox.Checked
    End Sub

    Private Sub EnableCopyOutput_CheckedChanged(sender As Object, e As EventArgs) Handles EnableCopyOutput.CheckedChanged
        CopyOutputPanel.Enabled = EnableCopyOutput.Checked
    End Sub

    Private Sub Extracts_EnabledCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles Extracts_EnabledCheckbox.CheckedChanged
        ' Extracts_OptionsPanel follows the first extracts checkbox; the second extracts panel has
        ' its own handler below.
        Extracts_OptionsPanel.Enabled = Extracts_EnabledCheckbox.Checked
    End Sub

    Private Sub Extracts_SecondEnabledCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles Extracts_SecondEnabledCheckbox.CheckedChanged
        Extracts_SecondPanel.Enabled = Extracts_SecondEnabledCheckbox.Checked
    End Sub

    Private Sub Backup_EnableBackupCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles Backup_EnableBackupCheckbox.CheckedChanged
        Backup_OptionsPanel.Enabled = Backup_EnableBackupCheckbox.Checked
    End Sub

    Private Sub Backup_Secondary_EnableBackupCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles Backup_Secondary_EnableBackupCheckbox.CheckedChanged
        Backup_Secondary_Panel.Enabled = Backup_Secondary_EnableBackupCheckbox.Checked
    End Sub

    Private Sub EmailResults_EnabledCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles EmailResults_EnabledCheckbox.CheckedChanged
        EmailResults_OptionsPanel.Enabled = EmailResults_EnabledCheckbox.Checked
    End Sub

    Private Sub EmailResults_AttachFileCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles EmailResults_AttachFileCheckbox.CheckedChanged
        ' The attachment panel is governed separately from EmailResults_OptionsPanel, so turning
        ' off attachments keeps the recipients and message editable.
        EmailResults_AttachmentPanel.Enabled = EmailResults_AttachFileCheckbox.Checked
    End Sub

    Private Sub MonitoringAlertsEnabledCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles MonitoringAlertsEnabledCheckbox.CheckedChanged
        MonitorAlertsPanel.Enabled = MonitoringAlertsEnabledCheckbox.Checked
    End Sub

    Private Sub MonitoringAlerts_MonitorOutputFileCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles MonitoringAlerts_MonitorOutputFileCheckbox.CheckedChanged
        ' The output-file panel follows its own checkbox, separately from MonitorAlertsPanel.
        MonitoringAlerts_OutputFilePanel.Enabled = MonitoringAlerts_MonitorOutputFileCheckbox.Checked
    End Sub

#End Region

#Region "Browse buttons"

    Private Sub BrowseParserButton_Click(sender As Object, e As EventArgs) Handles BrowseParserButton.Click
        ' A filter is a sequence of description|pattern pairs, and the first pair is selected when
        ' the dialog opens; here that is executables, with "All files" as the fallback.
        BrowseForFile(ParserPathTextBox, "Programs|*.exe|All files|*.*")
    End Sub

    Private Sub AdditionalParserBrowseButton_Click(sender As Object, e As EventArgs) Handles AdditionalParserBrowseButton.Click
        BrowseForFile(AdditionalParserPathTextBox, "Programs|*.exe|All files|*.*")
    End Sub

    Private Sub BrowseBacLinkButton_Click(sender As Object, e As EventArgs) Handles BrowseBacLinkButton.Click
        BrowseForFile(BacLinkPathTextBox, "Programs|*.exe|All files|*.*")
    End Sub

    Private Sub BrowseCALNEVIO_Click(sender As Object, e As EventArgs) Handles BrowseCALNEVIO.Click
        BrowseForFile(CALNEVIO_PathTextBox, "Programs|*.exe|All files|*.*")
    End Sub

    Private Sub SplitOutput_CrosswalkBrowseButton_Click(sender As Object, e As EventArgs) Handles SplitOutput_CrosswalkBrowseButton.Click
        ' The crosswalk file has no expected extension, so the only filter is "All files".
        BrowseForFile(SplitOutput_CrosswalkPathTextBox, "All files|*.*")
    End Sub

    Private Sub Extracts_BrowseForInputFolderButton_Click(sender As Object, e As EventArgs) Handles Extracts_BrowseForInputFolderButton.Click
        BrowseForFolder(Extracts_InputFolderTextBox)
    End Sub

    Private Sub Extracts_BrowseForOutputFileButton_Click(sender As Object, e As EventArgs) Handles Extracts_BrowseForOutputFileButton.Click
        ' Output files are picked with a save dialog, because the file need not exist yet when it
        ' is chosen.
        BrowseForSaveFile(Extracts_OutputFileTextBox)
    End Sub

    Private Sub Extracts_SecondInputFolderBrowseButton_Click(sender As Object, e As EventArgs) Handles Extracts_SecondInputFolderBrowseButton.Click
        BrowseForFolder(Extracts_SecondInputFolderTextBox)
    End Sub

    Private Sub Extracts_SecondBrowseForOutputFileButton_Click(sender As Object, e As EventArgs) Handles Extracts_SecondBrowseForOutputFileButton.Click
        BrowseForSaveFile(Extracts_SecondOutputFileTextBox)
    End Sub

    Private Sub Backup_BrowseForInputFolderPathButton_Click(sender As Object, e As EventArgs) Handles Backup_BrowseForInputFolderPathButton.Click
        BrowseForFolder(Backup_InputFolderPathTextBox)
    End Sub

    Private Sub Backup_BrowseForOutputFolderPathButton_Click(sender As Object, e As EventArgs) Handles Backup_BrowseForOutputFolderPathButton.Click
        BrowseForFolder(Backup_OutputFolderPathTextBox)
    End Sub

    Private Sub Backup_Secondary_BrowseForInputFolderPathButton_Click(sender As Object, e As EventArgs) Handles Backup_Secondary_BrowseForInputFolderPathButton.Click
        BrowseForFolder(Backup_Secondary_InputFolderPathTextBox)
    End Sub

    Private Sub Backup_Secondary_BrowseForOutputFolderPathButton_Click(sender As Object, e As EventArgs) Handles Backup_Secondary_BrowseForOutputFolderPathButton.Click
        BrowseForFolder(Backup_Secondary_OutputFolderPathTextBox)
    End Sub

    ''' <summary>
    ''' Each browse helper pre-fills the dialog from the text box and writes back only on OK, so
    ''' Cancel or closing the dialog leaves the typed value as it was.
    ''' </summary>
    Private Sub BrowseForFile(target As TextBox, filter As String)
        Using ofd As New OpenFileDialog
            ' An empty box is skipped, so the dialog opens on its default folder instead of an
            ' empty file name.
            If Not String.IsNullOrEmpty(target.Text) Then ofd.FileName = target.Text
            ofd.Filter = filter
            ' ShowDialog(Me) makes the form the dialog's owner, so the dialog stays in front of
            ' it.
            If ofd.ShowDialog(Me) = DialogResult.OK Then target.Text = ofd.FileName
        End Using
    End Sub

    Private Sub BrowseForSaveFile(target As TextBox)
        Using sfd As New SaveFileDialog
            If Not String.IsNullOrEmpty(target.Text) Then sfd.FileName = target.Text
            ' OverwritePrompt is off because nothing is written here; picking an existing file
            ' only records its name for a later step.
            sfd.OverwritePrompt = False
            If sfd.ShowDialog(Me) = DialogResult.OK Then target.Text = sfd.FileName
        End Using
    End Sub

    Private Sub BrowseForFolder(target As TextBox)
        Using fbd As New FolderBrowserDialog
            ' An empty box is skipped, so the folder dialog keeps its default selection.
            If Not String.IsNullOrEmpty(target.Text) Then fbd.SelectedPath = target.Text
            If fbd.ShowDialog(Me) = DialogResult.OK Then target.Text = fbd.SelectedPath
        End Using
    End Sub

#End Region

#Region "Menu"

    Private Sub ViewAutomationLogToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ViewAutomationLogToolStripMenuItem.Click
        ' The log is checked first, so a missing log ends with an explanation instead of an empty
        ' viewer.
        If Not EventLog.Exists(AutomationLogName) Then
            MessageBox.Show(String.Format("The automation log '{0}' does not exist yet. The schedule service creates it when it starts.", AutomationLogName))
            Return
        End If
        Using log As New EventLog(AutomationLogName)
            ' The whole log is read into one string in the order Entries returns it. Each entry is
            ' shown as "[time] message", with TimeWritten formatted by the current culture and a
            ' blank line between entries, so a long log produces a long text.
            ShowText("Automation log", String.Join(vbNewLine & vbNewLine,
                log.Entries.Cast(Of EventLogEntry).Select(Function(entry) String.Format("[{0}] {1}", entry.TimeWritten, entry.Message))))
        End Using
    End Sub

    Private Sub EMailConfigurationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles EMailConfigurationToolStripMenuItem.Click
        Using dialog As New EMailConfiguration
            ' Using disposes the dialog once ShowModalChild returns, and each menu click builds a
            ' fresh instance.
            TorroTec.FormHelper.ShowModalChild(Me, dialog)
        End Using
    End Sub

    Private Sub CodeMappingAssistantToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CodeMappingAssistantToolStripMenuItem.Click
        Using dialog As New CodeMappingAssistant
            TorroTec.FormHelper.ShowModalChild(Me, dialog)
        End Using
    End Sub

    Private Sub MonitoringToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MonitoringToolStripMenuItem.Click
        Using dialog As New MonitoringSettings
            TorroTec.FormHelper.ShowModalChild(Me, dialog)
        End Using
    End Sub

    ''' <summary>
    ''' MonitorDisplay reads the monitoring database as it is created, so a missing or
    ''' unreadable database is reported here.
    ''' </summary>
    Private Sub AutomationMonitorToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AutomationMonitorToolStripMenuItem.Click
        Dim display As MonitorDisplay
        Try
            ' Only the constructor is inside Try, so a database failure while the display is being
            ' created is reported here. Errors raised later while the display is open are not
            ' caught by this handler.
            display = New MonitorDisplay
        Catch ex As Exception
            MessageBox.Show("The monitoring database could not be read. Please check the monitor settings." & vbNewLine & ex.Message)
            ' Return skips the Using block, because no display exists to show or dispose.
            Return
        End Try
        ' Disposal happens in the Using block rather than inside the Try, so the display is
        ' disposed after it closes whether or not it raised an error while open.
        Using display
            TorroTec.FormHelper.ShowModalChild(Me, display)
        End Using
    End Sub

    Private Sub FileTemplateSyntaxToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles FileTemplateSyntaxToolStripMenuItem.Click
        ' The help text is a fixed array of lines joined with vbNewLine, and its empty strings
        ' become blank lines. Any change to how templates are expanded needs this text changed by
        ' hand.
        ShowText("File template syntax", String.Join(vbNewLine, {
            "File names and arguments may hold tokens written between < and >, for example <C:\data\{yyyy}{MM}{dd}.txt>.",
            "Inside a token these placeholders take the run date:",
            "",
            "  {yyyy}   four-digit year",
            "  {yy}     two-digit year",
            "  {MM}     two-digit month",
            "  {MMM}    month abbreviation (current culture)",
            "  {dd}     two-digit day",
            "  {d}      day without a leading zero",
            "  {dd-N} {dd+N} {d-N} {d+N}   the day N days before or after the run date; the token's year and month follow the shifted date",
            "",
            "A * in a token finds the matching files in the token's folder and takes the last by name.",
            "The < and > are removed; text outside tokens is kept as written."}))
    End Sub

    Private Sub SevenZipLicenseMenuItem_Click(sender As Object, e As EventArgs) Handles SevenZipLicenseMenuItem.Click
        ' The notice is a fixed text shown in the same viewer as the other help texts; it is not
        ' read from a file.
        ShowText("7-Zip license", String.Join(vbNewLine, {
            "The email results step encrypts its attachment with 7-Zip (7za.exe), which is not part of this program.",
            "",
            "7-Zip Copyright (C) Igor Pavlov.",
            "",
            "7-Zip is free software. Most of its code is licensed under the GNU Lesser General Public License (LGPL),",
            "version 2.1 or later; some parts are under the BSD 3-clause license.",
            "You can receive its source code and the full license text from www.7-zip.org."}))
    End Sub

    Private Sub AboutToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AboutToolStripMenuItem.Click
        ' The About dialog follows the same create, show and dispose pattern as the other menu
        ' dialogs.
        Using dialog As New AboutForm
            TorroTec.FormHelper.ShowModalChild(Me, dialog)
        End Using
    End Sub

    Private Sub ShowText(title As String, text As String)
        ' The viewer form is built on each call and disposed by Using, which also disposes the
        ' text box it owns.
        Using viewer As New Form With {.Text = title, .Size = New Size(760, 420), .ShowIcon = False}
            ' WordWrap is off and both scroll bars are on, so long log lines scroll sideways
            ' instead of wrapping. ReadOnly still allows the text to be selected and copied.
            viewer.Controls.Add(New TextBox With {.Multiline = True, .ReadOnly = True, .WordWrap = False,
                                                  .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .Text = text})
            ' The viewer is shown through the same helper as the other dialogs, with this form as
            ' its parent.
            TorroTec.FormHelper.ShowModalChild(Me, viewer)
        End Using
    End Sub

#End Region

End Class

Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.MainMenu = New System.Windows.Forms.MenuStrip()
        Me.ViewAutomationLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EMailConfigurationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CodeMappingAssistantToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MonitoringToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AutomationMonitorToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FileTemplateSyntaxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicensesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SevenZipLicenseMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ExecuteRangeButton = New System.Windows.Forms.Button()
        Me.ControlPanel = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.NhsnReportingCheckbox = New System.Windows.Forms.CheckBox()
        Me.StatusStripContainer = New System.Windows.Forms.StatusStrip()
        Me.TotalProgress = New System.Windows.Forms.ToolStripProgressBar()
        Me.PercentageLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.StatusMessage = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolTipHandler = New System.Windows.Forms.ToolTip(Me.components)
        Me.EnableCopyInput = New System.Windows.Forms.CheckBox()
        Me.Backup_EnableBackupCheckbox = New System.Windows.Forms.CheckBox()
        Me.Extracts_EnabledCheckbox = New System.Windows.Forms.CheckBox()
        Me.EnableCopyOutput = New System.Windows.Forms.CheckBox()
        Me.EnableCALNEVIO = New System.Windows.Forms.CheckBox()
        Me.EnableCopyIntermediate = New System.Windows.Forms.CheckBox()
        Me.EnableConcatenate = New System.Windows.Forms.CheckBox()
        Me.EnableSplit = New System.Windows.Forms.CheckBox()
        Me.EnableBacLink = New System.Windows.Forms.CheckBox()
        Me.EnableParser = New System.Windows.Forms.CheckBox()
        Me.BackupFolderTab = New System.Windows.Forms.TabPage()
        Me.Backup_OptionsPanel = New System.Windows.Forms.Panel()
        Me.Backup_Secondary_Panel = New System.Windows.Forms.Panel()
        Me.Backup_Secondary_OutputPathLabel = New System.Windows.Forms.Label()
        Me.Backup_Secondary_BrowseForOutputFolderPathButton = New System.Windows.Forms.Button()
        Me.Backup_Secondary_OutputFolderPathTextBox = New System.Windows.Forms.TextBox()
        Me.Backup_Secondary_BrowseForInputFolderPathButton = New System.Windows.Forms.Button()
        Me.Backup_Secondary_InputPathLabel = New System.Windows.Forms.Label()
        Me.Backup_Secondary_InputFolderPathTextBox = New System.Windows.Forms.TextBox()
        Me.Backup_Secondary_EnableBackupCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Backup_BrowseForOutputFolderPathButton = New System.Windows.Forms.Button()
        Me.Backup_OutputFolderPathTextBox = New System.Windows.Forms.TextBox()
        Me.Backup_BrowseForInputFolderPathButton = New System.Windows.Forms.Button()
        Me.Backup_FolderPathLabel = New System.Windows.Forms.Label()
        Me.Backup_InputFolderPathTextBox = New System.Windows.Forms.TextBox()
        Me.ConcatenateExtractsTab = New System.Windows.Forms.TabPage()
        Me.Extracts_OptionsPanel = New System.Windows.Forms.Panel()
        Me.Extracts_SecondPanel = New System.Windows.Forms.Panel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Extracts_SecondInputPatternTextBox = New System.Windows.Forms.TextBox()
        Me.Extracts_SecondInputFolderBrowseButton = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Extracts_SecondBrowseForOutputFileButton = New System.Windows.Forms.Button()
        Me.Extracts_SecondOutputFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Extracts_SecondInputFolderTextBox = New System.Windows.Forms.TextBox()
        Me.Extracts_SecondEnabledCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Extracts_InputPatternTextBox = New System.Windows.Forms.TextBox()
        Me.Extracts_BrowseForInputFolderButton = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Extracts_BrowseForOutputFileButton = New System.Windows.Forms.Button()
        Me.Extracts_OutputFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Extracts_InputFolderTextBox = New System.Windows.Forms.TextBox()
        Me.CopyOutputPage = New System.Windows.Forms.TabPage()
        Me.CopyOutputPanel = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CopyOutputOutputFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CopyOutputInputFileTextbox = New System.Windows.Forms.TextBox()
        Me.CALNEVIO_OuterPanel = New System.Windows.Forms.Panel()
        Me.CALNEVIO_Panel = New System.Windows.Forms.Panel()
        Me.CALNEVIOCleanupInputFileTextBox = New System.Windows.Forms.TextBox()
        Me.CALNEVIOCleanupInputFileCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CALNEVIO_ArgTemplate = New System.Windows.Forms.TextBox()
        Me.BrowseCALNEVIO = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CALNEVIO_PathTextBox = New System.Windows.Forms.TextBox()
        Me.CopyIntermediatePage = New System.Windows.Forms.TabPage()
        Me.CopyIntermediatePanel = New System.Windows.Forms.Panel()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CopyIntermediateOutputFileTextBox = New System.Windows.Forms.TextBox()
        Me.CopyIntermediateInputFileTextBox = New System.Windows.Forms.TextBox()
        Me.PreliminaryCopyPage = New System.Windows.Forms.TabPage()
        Me.CopyInputPanel = New System.Windows.Forms.Panel()
        Me.CopySecondaryInputFilePanel = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CopyADTOutputTextBox = New System.Windows.Forms.TextBox()
        Me.CopyADTInputTextBox = New System.Windows.Forms.TextBox()
        Me.EnableSecondaryInputCopy = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CopyInputOutputFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CopyInputInputFileTextBox = New System.Windows.Forms.TextBox()
        Me.PreParserPage = New System.Windows.Forms.TabPage()
        Me.ParserOuterPanel = New System.Windows.Forms.Panel()
        Me.ParserPanel = New System.Windows.Forms.Panel()
        Me.PreParserAdditionalParserPanel = New System.Windows.Forms.Panel()
        Me.AdditionalParserPathTextBox = New System.Windows.Forms.TextBox()
        Me.AdditionalParserArgTemplateTextBox = New System.Windows.Forms.TextBox()
        Me.AdditionalParserBrowseButton = New System.Windows.Forms.Button()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.EnableAdditionalParserCheckbox = New System.Windows.Forms.CheckBox()
        Me.PreParserADTFileTextBox = New System.Windows.Forms.TextBox()
        Me.DeletePreParserAdtFileCheckbox = New System.Windows.Forms.CheckBox()
        Me.PreParserInputFileTextBox = New System.Windows.Forms.TextBox()
        Me.DeletePreParserInputFileCheckbox = New System.Windows.Forms.CheckBox()
        Me.ParserPathTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ParserArgTemplate = New System.Windows.Forms.TextBox()
        Me.BrowseParserButton = New System.Windows.Forms.Button()
        Me.BacLinkPage = New System.Windows.Forms.TabPage()
        Me.BacLinkOuterPanel = New System.Windows.Forms.Panel()
        Me.BacLinkPanel = New System.Windows.Forms.Panel()
        Me.EnableBacLink2 = New System.Windows.Forms.CheckBox()
        Me.BacLink2Panel = New System.Windows.Forms.Panel()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.BacLinkCleanupTextBox2 = New System.Windows.Forms.TextBox()
        Me.BacLink2CleanupInputCheckbox = New System.Windows.Forms.CheckBox()
        Me.BacLink2ArgTemplate = New System.Windows.Forms.TextBox()
        Me.BacLinkCleanupFileTextBox = New System.Windows.Forms.TextBox()
        Me.BacLinkCleanupInputCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BacLinkArgTemplate = New System.Windows.Forms.TextBox()
        Me.BrowseBacLinkButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BacLinkPathTextBox = New System.Windows.Forms.TextBox()
        Me.MonitorRowCountTab = New System.Windows.Forms.TabPage()
        Me.RowCountPanel = New System.Windows.Forms.Panel()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.RowCount_ProcessInputFileTemplate = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.RowCount_InstitutionColumnTextBox = New System.Windows.Forms.TextBox()
        Me.RowCount_BacLinkOutputFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.MonitorRowCountEnabledCheckbox = New System.Windows.Forms.CheckBox()
        Me.CALNEVIOPage = New System.Windows.Forms.TabPage()
        Me.EmailResultsTab = New System.Windows.Forms.TabPage()
        Me.EmailResults_OptionsPanel = New System.Windows.Forms.Panel()
        Me.EmailResults_SendTestMessageButton = New System.Windows.Forms.Button()
        Me.EmailResults_AttachmentPanel = New System.Windows.Forms.Panel()
        Me.EmailResults_AttachmentFileTemplateTextBox = New System.Windows.Forms.TextBox()
        Me.EmailResults_AttachmentFileLabel = New System.Windows.Forms.Label()
        Me.EmailResults_Password2 = New System.Windows.Forms.TextBox()
        Me.EmailResults_RepeatePasswordLabel = New System.Windows.Forms.Label()
        Me.EmailResults_Password1 = New System.Windows.Forms.TextBox()
        Me.EmailResults_PasswordLabel = New System.Windows.Forms.Label()
        Me.EmailResults_AttachFileCheckbox = New System.Windows.Forms.CheckBox()
        Me.EmailResults_SubjectLabel = New System.Windows.Forms.Label()
        Me.EmailResults_EmailSubjectTextBox = New System.Windows.Forms.TextBox()
        Me.EmailResults_BodyLabel = New System.Windows.Forms.Label()
        Me.EmailResults_RecipientsTextBox = New System.Windows.Forms.TextBox()
        Me.EmailResults_RecipientsLabel = New System.Windows.Forms.Label()
        Me.EmailResults_MessageBody = New System.Windows.Forms.RichTextBox()
        Me.EmailResults_EnabledCheckbox = New System.Windows.Forms.CheckBox()
        Me.MonitoringAlertsTab = New System.Windows.Forms.TabPage()
        Me.MonitorAlertsPanel = New System.Windows.Forms.Panel()
        Me.MonitoringAlerts_OutputFileNameTextBox = New System.Windows.Forms.TextBox()
        Me.MonitoringAlerts_MonitorOutputFileCheckbox = New System.Windows.Forms.CheckBox()
        Me.MonitoringAlerts_Note = New System.Windows.Forms.Label()
        Me.MonitoringAlerts_StandardDeviationLabel = New System.Windows.Forms.Label()
        Me.MonitoringAlerts_SuppressHighRatesCheckbox = New System.Windows.Forms.CheckBox()
        Me.MonitoringAlerts_SendDailySummaryCheckbox = New System.Windows.Forms.CheckBox()
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.MonitoringAlerts_Recipients = New System.Windows.Forms.TextBox()
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton = New System.Windows.Forms.RadioButton()
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton = New System.Windows.Forms.RadioButton()
        Me.MonitoringAlertsEnabledCheckbox = New System.Windows.Forms.CheckBox()
        Me.TabContainer = New System.Windows.Forms.TabControl()
        Me.SplitPage = New System.Windows.Forms.TabPage()
        Me.SplitOuterPanel = New System.Windows.Forms.Panel()
        Me.SplitPanel = New System.Windows.Forms.Panel()
        Me.SplitOutput_CrosswalkPanel = New System.Windows.Forms.Panel()
        Me.SplitOutput_CrosswalkPathTextBox = New System.Windows.Forms.TextBox()
        Me.SplitOutput_CrosswalkBrowseButton = New System.Windows.Forms.Button()
        Me.SplitOutput_UseCrosswalkCheckbox = New System.Windows.Forms.CheckBox()
        Me.SplitOutput_OutputFileNameTemplateTextBox = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.SplitCleanupInputFileCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SplitInputFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SplitOutputInstitutionFieldNameTextBox = New System.Windows.Forms.TextBox()
        Me.ConcatenatePage = New System.Windows.Forms.TabPage()
        Me.ConcatenateOuterPanel = New System.Windows.Forms.Panel()
        Me.ConcatenatePanel = New System.Windows.Forms.Panel()
        Me.ConcatenatePanel2 = New System.Windows.Forms.Panel()
        Me.ConcatenateCleanupInputCheckBox2 = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.ConcatenateOutputFileTextBox2 = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ConcatenateInputFileTextBox2 = New System.Windows.Forms.TextBox()
        Me.EnableConcatenate2 = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ConcatenateCleanupInputCheckBox = New System.Windows.Forms.CheckBox()
        Me.ConcatenateOutputFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ConcatenateInputFileTextBox = New System.Windows.Forms.TextBox()
        Me.MonitoringAlerts_OutputFilePanel = New System.Windows.Forms.Panel()
        Me.MonitoringAlerts_OutputFileLabel = New System.Windows.Forms.Label()
        Me.MonitoringAlerts_OutputFileRecipientsLabel = New System.Windows.Forms.Label()
        Me.MonitoringAlerts_OutputFileRecipientsTextBox = New System.Windows.Forms.TextBox()
        Me.MainMenu.SuspendLayout()
        Me.ControlPanel.SuspendLayout()
        Me.StatusStripContainer.SuspendLayout()
        Me.BackupFolderTab.SuspendLayout()
        Me.Backup_OptionsPanel.SuspendLayout()
        Me.Backup_Secondary_Panel.SuspendLayout()
        Me.ConcatenateExtractsTab.SuspendLayout()
        Me.Extracts_OptionsPanel.SuspendLayout()
        Me.Extracts_SecondPanel.SuspendLayout()
        Me.CopyOutputPage.SuspendLayout()
        Me.CopyOutputPanel.SuspendLayout()
        Me.CALNEVIO_OuterPanel.SuspendLayout()
        Me.CALNEVIO_Panel.SuspendLayout()
        Me.CopyIntermediatePage.SuspendLayout()
        Me.CopyIntermediatePanel.SuspendLayout()
        Me.PreliminaryCopyPage.SuspendLayout()
        Me.CopyInputPanel.SuspendLayout()
        Me.CopySecondaryInputFilePanel.SuspendLayout()
        Me.PreParserPage.SuspendLayout()
        Me.ParserOuterPanel.SuspendLayout()
        Me.ParserPanel.SuspendLayout()
        Me.PreParserAdditionalParserPanel.SuspendLayout()
        Me.BacLinkPage.SuspendLayout()
        Me.BacLinkOuterPanel.SuspendLayout()
        Me.BacLinkPanel.SuspendLayout()
        Me.BacLink2Panel.SuspendLayout()
        Me.MonitorRowCountTab.SuspendLayout()
        Me.RowCountPanel.SuspendLayout()
        Me.CALNEVIOPage.SuspendLayout()
        Me.EmailResultsTab.SuspendLayout()
        Me.EmailResults_OptionsPanel.SuspendLayout()
        Me.EmailResults_AttachmentPanel.SuspendLayout()
        Me.MonitoringAlertsTab.SuspendLayout()
        Me.MonitorAlertsPanel.SuspendLayout()
        Me.TabContainer.SuspendLayout()
        Me.SplitPage.SuspendLayout()
        Me.SplitOuterPanel.SuspendLayout()
        Me.SplitPanel.SuspendLayout()
        Me.SplitOutput_CrosswalkPanel.SuspendLayout()
        Me.ConcatenatePage.SuspendLayout()
        Me.ConcatenateOuterPanel.SuspendLayout()
        Me.ConcatenatePanel.SuspendLayout()
        Me.ConcatenatePanel2.SuspendLayout()
        Me.MonitoringAlerts_OutputFilePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(696, 398)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(93, 23)
        Me.SaveButton.TabIndex = 0
        Me.SaveButton.Text = "Save settings"
        Me.ToolTipHandler.SetToolTip(Me.SaveButton, "Save all changes you've made to the settings tabs.")
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'MainMenu
        '
        Me.MainMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ViewAutomationLogToolStripMenuItem, Me.EMailConfigurationToolStripMenuItem, Me.CodeMappingAssistantToolStripMenuItem, Me.MonitoringToolStripMenuItem, Me.AutomationMonitorToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.MainMenu.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu.Name = "MainMenu"
        Me.MainMenu.Size = New System.Drawing.Size(801, 24)
        Me.MainMenu.TabIndex = 9
        Me.MainMenu.Text = "Main menu"
        '
        'ViewAutomationLogToolStripMenuItem
        '
        Me.ViewAutomationLogToolStripMenuItem.Name = "ViewAutomationLogToolStripMenuItem"
        Me.ViewAutomationLogToolStripMenuItem.Size = New System.Drawing.Size(129, 20)
        Me.ViewAutomationLogToolStripMenuItem.Text = "View automation log"
        '
        'EMailConfigurationToolStripMenuItem
        '
        Me.EMailConfigurationToolStripMenuItem.Name = "EMailConfigurationToolStripMenuItem"
        Me.EMailConfigurationToolStripMenuItem.Size = New System.Drawing.Size(128, 20)
        Me.EMailConfigurationToolStripMenuItem.Text = "E-Mail configuration"
        '
        'CodeMappingAssistantToolStripMenuItem
        '
        Me.CodeMappingAssistantToolStripMenuItem.Name = "CodeMappingAssistantToolStripMenuItem"
        Me.CodeMappingAssistantToolStripMenuItem.Size = New System.Drawing.Size(146, 20)
        Me.CodeMappingAssistantToolStripMenuItem.Text = "Code mapping assistant"
        '
        'MonitoringToolStripMenuItem
        '
        Me.MonitoringToolStripMenuItem.Name = "MonitoringToolStripMenuItem"
        Me.MonitoringToolStripMenuItem.Size = New System.Drawing.Size(106, 20)
        Me.MonitoringToolStripMenuItem.Text = "Monitor settings"
        '
        'AutomationMonitorToolStripMenuItem
        '
        Me.AutomationMonitorToolStripMenuItem.Name = "AutomationMonitorToolStripMenuItem"
        Me.AutomationMonitorToolStripMenuItem.Size = New System.Drawing.Size(129, 20)
        Me.AutomationMonitorToolStripMenuItem.Text = "Automation monitor"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileTemplateSyntaxToolStripMenuItem, Me.LicensesToolStripMenuItem1, Me.AboutToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'FileTemplateSyntaxToolStripMenuItem
        '
        Me.FileTemplateSyntaxToolStripMenuItem.Name = "FileTemplateSyntaxToolStripMenuItem"
        Me.FileTemplateSyntaxToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.FileTemplateSyntaxToolStripMenuItem.Text = "Help"
        '
        'LicensesToolStripMenuItem1
        '
        Me.LicensesToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SevenZipLicenseMenuItem})
        Me.LicensesToolStripMenuItem1.Name = "LicensesToolStripMenuItem1"
        Me.LicensesToolStripMenuItem1.Size = New System.Drawing.Size(118, 22)
        Me.LicensesToolStripMenuItem1.Text = "Licenses"
        '
        'SevenZipLicenseMenuItem
        '
        Me.SevenZipLicenseMenuItem.Name = "SevenZipLicenseMenuItem"
        Me.SevenZipLicenseMenuItem.Size = New System.Drawing.Size(102, 22)
        Me.SevenZipLicenseMenuItem.Text = "7-Zip"
        '
        'AboutToolStripMenuItem
        '
        Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
        Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(118, 22)
        Me.AboutToolStripMenuItem.Text = "About"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.Location = New System.Drawing.Point(696, 434)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(93, 23)
        Me.Cancel_Button.TabIndex = 10
        Me.Cancel_Button.Text = "Cancel"
        Me.ToolTipHandler.SetToolTip(Me.Cancel_Button, "Cancel processing if active, or close the automation tool.")
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'StartDatePicker
        '
        Me.StartDatePicker.CustomFormat = ""
        Me.StartDatePicker.Location = New System.Drawing.Point(38, 3)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(200, 20)
        Me.StartDatePicker.TabIndex = 22
        Me.ToolTipHandler.SetToolTip(Me.StartDatePicker, "Processing start date.")
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Location = New System.Drawing.Point(38, 29)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(200, 20)
        Me.EndDatePicker.TabIndex = 23
        Me.ToolTipHandler.SetToolTip(Me.EndDatePicker, "Processing end date.")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(3, 8)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 24
        Me.Label7.Text = "Start"
        '
        'ExecuteRangeButton
        '
        Me.ExecuteRangeButton.Location = New System.Drawing.Point(244, 3)
        Me.ExecuteRangeButton.Name = "ExecuteRangeButton"
        Me.ExecuteRangeButton.Size = New System.Drawing.Size(166, 23)
        Me.ExecuteRangeButton.TabIndex = 25
        Me.ExecuteRangeButton.Text = "Execute date range"
        Me.ToolTipHandler.SetToolTip(Me.ExecuteRangeButton, "Run the steps configured (as of the last save) once for each date in the range s" & "elected to the left.")
        Me.ExecuteRangeButton.UseVisualStyleBackColor = True
        '
        'ControlPanel
        '
        Me.ControlPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ControlPanel.Controls.Add(Me.Label35)
        Me.ControlPanel.Controls.Add(Me.NhsnReportingCheckbox)
        Me.ControlPanel.Controls.Add(Me.ExecuteRangeButton)
        Me.ControlPanel.Controls.Add(Me.StartDatePicker)
        Me.ControlPanel.Controls.Add(Me.Label7)
        Me.ControlPanel.Controls.Add(Me.EndDatePicker)
        Me.ControlPanel.Location = New System.Drawing.Point(12, 400)
        Me.ControlPanel.Name = "ControlPanel"
        Me.ControlPanel.Size = New System.Drawing.Size(431, 57)
        Me.ControlPanel.TabIndex = 26
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(3, 32)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(26, 13)
        Me.Label35.TabIndex = 27
        Me.Label35.Text = "End"
        '
        'NhsnReportingCheckbox
        '
        Me.NhsnReportingCheckbox.AutoSize = True
        Me.NhsnReportingCheckbox.Location = New System.Drawing.Point(244, 31)
        Me.NhsnReportingCheckbox.Name = "NhsnReportingCheckbox"
        Me.NhsnReportingCheckbox.Size = New System.Drawing.Size(127, 17)
        Me.NhsnReportingCheckbox.TabIndex = 26
        Me.NhsnReportingCheckbox.Text = "Monthly data extracts"
        Me.ToolTipHandler.SetToolTip(Me.NhsnReportingCheckbox, "Run processing on the first of the month only.")
        Me.NhsnReportingCheckbox.UseVisualStyleBackColor = True
        '
        'StatusStripContainer
        '
        Me.StatusStripContainer.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TotalProgress, Me.PercentageLabel, Me.StatusMessage})
        Me.StatusStripContainer.Location = New System.Drawing.Point(0, 460)
        Me.StatusStripContainer.Name = "StatusStripContainer"
        Me.StatusStripContainer.Size = New System.Drawing.Size(801, 22)
        Me.StatusStripContainer.TabIndex = 27
        Me.StatusStripContainer.Text = "StatusStrip1"
        '
        'TotalProgress
        '
        Me.TotalProgress.AutoSize = False
        Me.TotalProgress.AutoToolTip = True
        Me.TotalProgress.ForeColor = System.Drawing.Color.LimeGreen
        Me.TotalProgress.Name = "TotalProgress"
        Me.TotalProgress.Size = New System.Drawing.Size(150, 16)
        Me.TotalProgress.Step = 1
        Me.TotalProgress.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'PercentageLabel
        '
        Me.PercentageLabel.Name = "PercentageLabel"
        Me.PercentageLabel.Size = New System.Drawing.Size(26, 17)
        Me.PercentageLabel.Text = " 0%"
        '
        'StatusMessage
        '
        Me.StatusMessage.Name = "StatusMessage"
        Me.StatusMessage.Size = New System.Drawing.Size(111, 17)
        Me.StatusMessage.Text = "Status message text"
        '
        'EnableCopyInput
        '
        Me.EnableCopyInput.AutoSize = True
        Me.EnableCopyInput.Checked = True
        Me.EnableCopyInput.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableCopyInput.Location = New System.Drawing.Point(7, 7)
        Me.EnableCopyInput.Name = "EnableCopyInput"
        Me.EnableCopyInput.Size = New System.Drawing.Size(76, 17)
        Me.EnableCopyInput.TabIndex = 0
        Me.EnableCopyInput.Text = "Copy input"
        Me.ToolTipHandler.SetToolTip(Me.EnableCopyInput, "Commonly used to copy a network file to the local hard drive before processing fo" & "r performance reasons.")
        Me.EnableCopyInput.UseVisualStyleBackColor = True
        '
        'Backup_EnableBackupCheckbox
        '
        Me.Backup_EnableBackupCheckbox.AutoSize = True
        Me.Backup_EnableBackupCheckbox.Checked = True
        Me.Backup_EnableBackupCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Backup_EnableBackupCheckbox.Location = New System.Drawing.Point(6, 6)
        Me.Backup_EnableBackupCheckbox.Name = "Backup_EnableBackupCheckbox"
        Me.Backup_EnableBackupCheckbox.Size = New System.Drawing.Size(92, 17)
        Me.Backup_EnableBackupCheckbox.TabIndex = 0
        Me.Backup_EnableBackupCheckbox.Text = "Backup folder"
        Me.ToolTipHandler.SetToolTip(Me.Backup_EnableBackupCheckbox, "Backup all CLUSTER persistent databases below specified root.")
        Me.Backup_EnableBackupCheckbox.UseVisualStyleBackColor = True
        '
        'Extracts_EnabledCheckbox
        '
        Me.Extracts_EnabledCheckbox.AutoSize = True
        Me.Extracts_EnabledCheckbox.Checked = True
        Me.Extracts_EnabledCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Extracts_EnabledCheckbox.Location = New System.Drawing.Point(6, 6)
        Me.Extracts_EnabledCheckbox.Name = "Extracts_EnabledCheckbox"
        Me.Extracts_EnabledCheckbox.Size = New System.Drawing.Size(196, 17)
        Me.Extracts_EnabledCheckbox.TabIndex = 0
        Me.Extracts_EnabledCheckbox.Text = "Concatenate CLUSTER extract files"
        Me.ToolTipHandler.SetToolTip(Me.Extracts_EnabledCheckbox, "Combines many CLUSTER project output files into a single stream.")
        Me.Extracts_EnabledCheckbox.UseVisualStyleBackColor = True
        '
        'EnableCopyOutput
        '
        Me.EnableCopyOutput.AutoSize = True
        Me.EnableCopyOutput.Checked = True
        Me.EnableCopyOutput.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableCopyOutput.Location = New System.Drawing.Point(7, 7)
        Me.EnableCopyOutput.Name = "EnableCopyOutput"
        Me.EnableCopyOutput.Size = New System.Drawing.Size(83, 17)
        Me.EnableCopyOutput.TabIndex = 0
        Me.EnableCopyOutput.Text = "Copy output"
        Me.ToolTipHandler.SetToolTip(Me.EnableCopyOutput, "Intended for copying analysis outputs to another location. For example, you migh" & "t copy the output to a shared network folder.")
        Me.EnableCopyOutput.UseVisualStyleBackColor = True
        '
        'EnableCALNEVIO
        '
        Me.EnableCALNEVIO.AutoSize = True
        Me.EnableCALNEVIO.Checked = True
        Me.EnableCALNEVIO.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableCALNEVIO.Location = New System.Drawing.Point(3, 4)
        Me.EnableCALNEVIO.Name = "EnableCALNEVIO"
        Me.EnableCALNEVIO.Size = New System.Drawing.Size(75, 17)
        Me.EnableCALNEVIO.TabIndex = 6
        Me.EnableCALNEVIO.Text = "CALNEVIO"
        Me.ToolTipHandler.SetToolTip(Me.EnableCALNEVIO, "Invoke CALNEVIO in batch mode using a macro or report specified in the arguments.")
        Me.EnableCALNEVIO.UseVisualStyleBackColor = True
        '
        'EnableCopyIntermediate
        '
        Me.EnableCopyIntermediate.AutoSize = True
        Me.EnableCopyIntermediate.Checked = True
        Me.EnableCopyIntermediate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableCopyIntermediate.Location = New System.Drawing.Point(7, 7)
        Me.EnableCopyIntermediate.Name = "EnableCopyIntermediate"
        Me.EnableCopyIntermediate.Size = New System.Drawing.Size(126, 17)
        Me.EnableCopyIntermediate.TabIndex = 0
        Me.EnableCopyIntermediate.Text = "Copy intermediate file"
        Me.ToolTipHandler.SetToolTip(Me.EnableCopyIntermediate, "Intended for creating a backup of the newly-updated CALNEVIO input file.")
        Me.EnableCopyIntermediate.UseVisualStyleBackColor = True
        '
        'EnableConcatenate
        '
        Me.EnableConcatenate.AutoSize = True
        Me.EnableConcatenate.Checked = True
        Me.EnableConcatenate.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableConcatenate.Location = New System.Drawing.Point(3, 3)
        Me.EnableConcatenate.Name = "EnableConcatenate"
        Me.EnableConcatenate.Size = New System.Drawing.Size(190, 17)
        Me.EnableConcatenate.TabIndex = 0
        Me.EnableConcatenate.Text = "Concatenate BacLink output to file"
        Me.ToolTipHandler.SetToolTip(Me.EnableConcatenate, "Append the BacLink output to other files. This is usually used to build yearly or" & " monthly files automatically when we received the raw input as single-day extra" & "cts.")
        Me.EnableConcatenate.UseVisualStyleBackColor = True
        '
        'EnableSplit
        '
        Me.EnableSplit.AutoSize = True
        Me.EnableSplit.Checked = True
        Me.EnableSplit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableSplit.Location = New System.Drawing.Point(3, 3)
        Me.EnableSplit.Name = "EnableSplit"
        Me.EnableSplit.Size = New System.Drawing.Size(108, 17)
        Me.EnableSplit.TabIndex = 0
        Me.EnableSplit.Text = "Split on institution"
        Me.ToolTipHandler.SetToolTip(Me.EnableSplit, "Separates data into files based on the individual row values for the column speci" & "fied below. ")
        Me.EnableSplit.UseVisualStyleBackColor = True
        '
        'EnableBacLink
        '
        Me.EnableBacLink.AutoSize = True
        Me.EnableBacLink.Checked = True
        Me.EnableBacLink.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableBacLink.Location = New System.Drawing.Point(3, 4)
        Me.EnableBacLink.Name = "EnableBacLink"
        Me.EnableBacLink.Size = New System.Drawing.Size(65, 17)
        Me.EnableBacLink.TabIndex = 5
        Me.EnableBacLink.Text = "BacLink"
        Me.ToolTipHandler.SetToolTip(Me.EnableBacLink, "Standardizes and transforms input data into CALNEVIO-readable format.")
        Me.EnableBacLink.UseVisualStyleBackColor = True
        '
        'EnableParser
        '
        Me.EnableParser.AutoSize = True
        Me.EnableParser.Checked = True
        Me.EnableParser.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableParser.Location = New System.Drawing.Point(3, 4)
        Me.EnableParser.Name = "EnableParser"
        Me.EnableParser.Size = New System.Drawing.Size(91, 17)
        Me.EnableParser.TabIndex = 6
        Me.EnableParser.Text = "Enable parser"
        Me.ToolTipHandler.SetToolTip(Me.EnableParser, "Run one or more raw input processor programs. These programs typically prepare da" & "ta for BacLink in some way.")
        Me.EnableParser.UseVisualStyleBackColor = True
        '
        'BackupFolderTab
        '
        Me.BackupFolderTab.Controls.Add(Me.Backup_OptionsPanel)
        Me.BackupFolderTab.Controls.Add(Me.Backup_EnableBackupCheckbox)
        Me.BackupFolderTab.Location = New System.Drawing.Point(4, 40)
        Me.BackupFolderTab.Name = "BackupFolderTab"
        Me.BackupFolderTab.Padding = New System.Windows.Forms.Padding(3)
        Me.BackupFolderTab.Size = New System.Drawing.Size(769, 323)
        Me.BackupFolderTab.TabIndex = 9
        Me.BackupFolderTab.Text = "10. Backup"
        Me.ToolTipHandler.SetToolTip(Me.BackupFolderTab, "Zip the contents, including subdirectories, of the specified input folders.")
        Me.BackupFolderTab.UseVisualStyleBackColor = True
        '
        'Backup_OptionsPanel
        '
        Me.Backup_OptionsPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Backup_OptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Backup_OptionsPanel.Controls.Add(Me.Backup_Secondary_Panel)
        Me.Backup_OptionsPanel.Controls.Add(Me.Backup_Secondary_EnableBackupCheckbox)
        Me.Backup_OptionsPanel.Controls.Add(Me.Label24)
        Me.Backup_OptionsPanel.Controls.Add(Me.Backup_BrowseForOutputFolderPathButton)
        Me.Backup_OptionsPanel.Controls.Add(Me.Backup_OutputFolderPathTextBox)
        Me.Backup_OptionsPanel.Controls.Add(Me.Backup_BrowseForInputFolderPathButton)
        Me.Backup_OptionsPanel.Controls.Add(Me.Backup_FolderPathLabel)
        Me.Backup_OptionsPanel.Controls.Add(Me.Backup_InputFolderPathTextBox)
        Me.Backup_OptionsPanel.Location = New System.Drawing.Point(6, 29)
        Me.Backup_OptionsPanel.Name = "Backup_OptionsPanel"
        Me.Backup_OptionsPanel.Size = New System.Drawing.Size(757, 288)
        Me.Backup_OptionsPanel.TabIndex = 1
        '
        'Backup_Secondary_Panel
        '
        Me.Backup_Secondary_Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Backup_Secondary_Panel.Controls.Add(Me.Backup_Secondary_OutputPathLabel)
        Me.Backup_Secondary_Panel.Controls.Add(Me.Backup_Secondary_BrowseForOutputFolderPathButton)
        Me.Backup_Secondary_Panel.Controls.Add(Me.Backup_Secondary_OutputFolderPathTextBox)
        Me.Backup_Secondary_Panel.Controls.Add(Me.Backup_Secondary_BrowseForInputFolderPathButton)
        Me.Backup_Secondary_Panel.Controls.Add(Me.Backup_Secondary_InputPathLabel)
        Me.Backup_Secondary_Panel.Controls.Add(Me.Backup_Secondary_InputFolderPathTextBox)
        Me.Backup_Secondary_Panel.Location = New System.Drawing.Point(6, 129)
        Me.Backup_Secondary_Panel.Name = "Backup_Secondary_Panel"
        Me.Backup_Secondary_Panel.Size = New System.Drawing.Size(746, 154)
        Me.Backup_Secondary_Panel.TabIndex = 7
        '
        'Backup_Secondary_OutputPathLabel
        '
        Me.Backup_Secondary_OutputPathLabel.AutoSize = True
        Me.Backup_Secondary_OutputPathLabel.Location = New System.Drawing.Point(3, 37)
        Me.Backup_Secondary_OutputPathLabel.Name = "Backup_Secondary_OutputPathLabel"
        Me.Backup_Secondary_OutputPathLabel.Size = New System.Drawing.Size(63, 13)
        Me.Backup_Secondary_OutputPathLabel.TabIndex = 11
        Me.Backup_Secondary_OutputPathLabel.Text = "Output path"
        '
        'Backup_Secondary_BrowseForOutputFolderPathButton
        '
        Me.Backup_Secondary_BrowseForOutputFolderPathButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup_Secondary_BrowseForOutputFolderPathButton.Location = New System.Drawing.Point(653, 32)
        Me.Backup_Secondary_BrowseForOutputFolderPathButton.Name = "Backup_Secondary_BrowseForOutputFolderPathButton"
        Me.Backup_Secondary_BrowseForOutputFolderPathButton.Size = New System.Drawing.Size(90, 23)
        Me.Backup_Secondary_BrowseForOutputFolderPathButton.TabIndex = 10
        Me.Backup_Secondary_BrowseForOutputFolderPathButton.Text = "Browse"
        Me.Backup_Secondary_BrowseForOutputFolderPathButton.UseVisualStyleBackColor = True
        '
        'Backup_Secondary_OutputFolderPathTextBox
        '
        Me.Backup_Secondary_OutputFolderPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup_Secondary_OutputFolderPathTextBox.Location = New System.Drawing.Point(95, 34)
        Me.Backup_Secondary_OutputFolderPathTextBox.Name = "Backup_Secondary_OutputFolderPathTextBox"
        Me.Backup_Secondary_OutputFolderPathTextBox.ReadOnly = True
        Me.Backup_Secondary_OutputFolderPathTextBox.Size = New System.Drawing.Size(552, 20)
        Me.Backup_Secondary_OutputFolderPathTextBox.TabIndex = 9
        Me.ToolTipHandler.SetToolTip(Me.Backup_Secondary_OutputFolderPathTextBox, "Output *folder* (not file) path. ")
        '
        'Backup_Secondary_BrowseForInputFolderPathButton
        '
        Me.Backup_Secondary_BrowseForInputFolderPathButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup_Secondary_BrowseForInputFolderPathButton.Location = New System.Drawing.Point(653, 3)
        Me.Backup_Secondary_BrowseForInputFolderPathButton.Name = "Backup_Secondary_BrowseForInputFolderPathButton"
        Me.Backup_Secondary_BrowseForInputFolderPathButton.Size = New System.Drawing.Size(90, 23)
        Me.Backup_Secondary_BrowseForInputFolderPathButton.TabIndex = 8
        Me.Backup_Secondary_BrowseForInputFolderPathButton.Text = "Browse"
        Me.Backup_Secondary_BrowseForInputFolderPathButton.UseVisualStyleBackColor = True
        '
        'Backup_Secondary_InputPathLabel
        '
        Me.Backup_Secondary_InputPathLabel.AutoSize = True
        Me.Backup_Secondary_InputPathLabel.Location = New System.Drawing.Point(3, 8)
        Me.Backup_Secondary_InputPathLabel.Name = "Backup_Secondary_InputPathLabel"
        Me.Backup_Secondary_InputPathLabel.Size = New System.Drawing.Size(55, 13)
        Me.Backup_Secondary_InputPathLabel.TabIndex = 7
        Me.Backup_Secondary_InputPathLabel.Text = "Input path"
        '
        'Backup_Secondary_InputFolderPathTextBox
        '
        Me.Backup_Secondary_InputFolderPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup_Secondary_InputFolderPathTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.Backup_Secondary_InputFolderPathTextBox.Location = New System.Drawing.Point(95, 5)
        Me.Backup_Secondary_InputFolderPathTextBox.Name = "Backup_Secondary_InputFolderPathTextBox"
        Me.Backup_Secondary_InputFolderPathTextBox.ReadOnly = True
        Me.Backup_Secondary_InputFolderPathTextBox.Size = New System.Drawing.Size(552, 20)
        Me.Backup_Secondary_InputFolderPathTextBox.TabIndex = 6
        '
        'Backup_Secondary_EnableBackupCheckbox
        '
        Me.Backup_Secondary_EnableBackupCheckbox.AutoSize = True
        Me.Backup_Secondary_EnableBackupCheckbox.Checked = True
        Me.Backup_Secondary_EnableBackupCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Backup_Secondary_EnableBackupCheckbox.Location = New System.Drawing.Point(6, 106)
        Me.Backup_Secondary_EnableBackupCheckbox.Name = "Backup_Secondary_EnableBackupCheckbox"
        Me.Backup_Secondary_EnableBackupCheckbox.Size = New System.Drawing.Size(150, 17)
        Me.Backup_Secondary_EnableBackupCheckbox.TabIndex = 6
        Me.Backup_Secondary_EnableBackupCheckbox.Text = "Enable secondary backup"
        Me.Backup_Secondary_EnableBackupCheckbox.UseVisualStyleBackColor = True
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 32)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(63, 13)
        Me.Label24.TabIndex = 5
        Me.Label24.Text = "Output path"
        '
        'Backup_BrowseForOutputFolderPathButton
        '
        Me.Backup_BrowseForOutputFolderPathButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup_BrowseForOutputFolderPathButton.Location = New System.Drawing.Point(659, 27)
        Me.Backup_BrowseForOutputFolderPathButton.Name = "Backup_BrowseForOutputFolderPathButton"
        Me.Backup_BrowseForOutputFolderPathButton.Size = New System.Drawing.Size(93, 23)
        Me.Backup_BrowseForOutputFolderPathButton.TabIndex = 4
        Me.Backup_BrowseForOutputFolderPathButton.Text = "Browse"
        Me.Backup_BrowseForOutputFolderPathButton.UseVisualStyleBackColor = True
        '
        'Backup_OutputFolderPathTextBox
        '
        Me.Backup_OutputFolderPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup_OutputFolderPathTextBox.Location = New System.Drawing.Point(101, 29)
        Me.Backup_OutputFolderPathTextBox.Name = "Backup_OutputFolderPathTextBox"
        Me.Backup_OutputFolderPathTextBox.ReadOnly = True
        Me.Backup_OutputFolderPathTextBox.Size = New System.Drawing.Size(552, 20)
        Me.Backup_OutputFolderPathTextBox.TabIndex = 3
        Me.ToolTipHandler.SetToolTip(Me.Backup_OutputFolderPathTextBox, "Output *folder* (not file) path. ")
        '
        'Backup_BrowseForInputFolderPathButton
        '
        Me.Backup_BrowseForInputFolderPathButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup_BrowseForInputFolderPathButton.Location = New System.Drawing.Point(659, 1)
        Me.Backup_BrowseForInputFolderPathButton.Name = "Backup_BrowseForInputFolderPathButton"
        Me.Backup_BrowseForInputFolderPathButton.Size = New System.Drawing.Size(93, 23)
        Me.Backup_BrowseForInputFolderPathButton.TabIndex = 2
        Me.Backup_BrowseForInputFolderPathButton.Text = "Browse"
        Me.Backup_BrowseForInputFolderPathButton.UseVisualStyleBackColor = True
        '
        'Backup_FolderPathLabel
        '
        Me.Backup_FolderPathLabel.AutoSize = True
        Me.Backup_FolderPathLabel.Location = New System.Drawing.Point(3, 6)
        Me.Backup_FolderPathLabel.Name = "Backup_FolderPathLabel"
        Me.Backup_FolderPathLabel.Size = New System.Drawing.Size(55, 13)
        Me.Backup_FolderPathLabel.TabIndex = 1
        Me.Backup_FolderPathLabel.Text = "Input path"
        '
        'Backup_InputFolderPathTextBox
        '
        Me.Backup_InputFolderPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Backup_InputFolderPathTextBox.BackColor = System.Drawing.SystemColors.Control
        Me.Backup_InputFolderPathTextBox.Location = New System.Drawing.Point(101, 3)
        Me.Backup_InputFolderPathTextBox.Name = "Backup_InputFolderPathTextBox"
        Me.Backup_InputFolderPathTextBox.ReadOnly = True
        Me.Backup_InputFolderPathTextBox.Size = New System.Drawing.Size(552, 20)
        Me.Backup_InputFolderPathTextBox.TabIndex = 0
        '
        'ConcatenateExtractsTab
        '
        Me.ConcatenateExtractsTab.Controls.Add(Me.Extracts_OptionsPanel)
        Me.ConcatenateExtractsTab.Controls.Add(Me.Extracts_EnabledCheckbox)
        Me.ConcatenateExtractsTab.Location = New System.Drawing.Point(4, 40)
        Me.ConcatenateExtractsTab.Name = "ConcatenateExtractsTab"
        Me.ConcatenateExtractsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ConcatenateExtractsTab.Size = New System.Drawing.Size(769, 323)
        Me.ConcatenateExtractsTab.TabIndex = 10
        Me.ConcatenateExtractsTab.Text = "9. Concatenate extracts"
        Me.ToolTipHandler.SetToolTip(Me.ConcatenateExtractsTab, "Consolidate CLUSTER project extracts.")
        Me.ConcatenateExtractsTab.UseVisualStyleBackColor = True
        '
        'Extracts_OptionsPanel
        '
        Me.Extracts_OptionsPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Extracts_OptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Extracts_OptionsPanel.Controls.Add(Me.Extracts_SecondPanel)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Extracts_SecondEnabledCheckbox)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Label27)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Extracts_InputPatternTextBox)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Extracts_BrowseForInputFolderButton)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Label26)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Extracts_BrowseForOutputFileButton)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Extracts_OutputFileTextBox)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Label25)
        Me.Extracts_OptionsPanel.Controls.Add(Me.Extracts_InputFolderTextBox)
        Me.Extracts_OptionsPanel.Location = New System.Drawing.Point(6, 29)
        Me.Extracts_OptionsPanel.Name = "Extracts_OptionsPanel"
        Me.Extracts_OptionsPanel.Size = New System.Drawing.Size(757, 288)
        Me.Extracts_OptionsPanel.TabIndex = 1
        '
        'Extracts_SecondPanel
        '
        Me.Extracts_SecondPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Extracts_SecondPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Extracts_SecondPanel.Controls.Add(Me.Label28)
        Me.Extracts_SecondPanel.Controls.Add(Me.Extracts_SecondInputPatternTextBox)
        Me.Extracts_SecondPanel.Controls.Add(Me.Extracts_SecondInputFolderBrowseButton)
        Me.Extracts_SecondPanel.Controls.Add(Me.Label29)
        Me.Extracts_SecondPanel.Controls.Add(Me.Extracts_SecondBrowseForOutputFileButton)
        Me.Extracts_SecondPanel.Controls.Add(Me.Extracts_SecondOutputFileTextBox)
        Me.Extracts_SecondPanel.Controls.Add(Me.Label30)
        Me.Extracts_SecondPanel.Controls.Add(Me.Extracts_SecondInputFolderTextBox)
        Me.Extracts_SecondPanel.Location = New System.Drawing.Point(3, 138)
        Me.Extracts_SecondPanel.Name = "Extracts_SecondPanel"
        Me.Extracts_SecondPanel.Size = New System.Drawing.Size(749, 145)
        Me.Extracts_SecondPanel.TabIndex = 9
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(3, 36)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(83, 13)
        Me.Label28.TabIndex = 15
        Me.Label28.Text = "Input file pattern"
        '
        'Extracts_SecondInputPatternTextBox
        '
        Me.Extracts_SecondInputPatternTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_SecondInputPatternTextBox.Location = New System.Drawing.Point(92, 33)
        Me.Extracts_SecondInputPatternTextBox.Name = "Extracts_SecondInputPatternTextBox"
        Me.Extracts_SecondInputPatternTextBox.Size = New System.Drawing.Size(523, 20)
        Me.Extracts_SecondInputPatternTextBox.TabIndex = 14
        '
        'Extracts_SecondInputFolderBrowseButton
        '
        Me.Extracts_SecondInputFolderBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_SecondInputFolderBrowseButton.Location = New System.Drawing.Point(621, 4)
        Me.Extracts_SecondInputFolderBrowseButton.Name = "Extracts_SecondInputFolderBrowseButton"
        Me.Extracts_SecondInputFolderBrowseButton.Size = New System.Drawing.Size(123, 23)
        Me.Extracts_SecondInputFolderBrowseButton.TabIndex = 13
        Me.Extracts_SecondInputFolderBrowseButton.Text = "Browse"
        Me.Extracts_SecondInputFolderBrowseButton.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(3, 62)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(55, 13)
        Me.Label29.TabIndex = 12
        Me.Label29.Text = "Output file"
        '
        'Extracts_SecondBrowseForOutputFileButton
        '
        Me.Extracts_SecondBrowseForOutputFileButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_SecondBrowseForOutputFileButton.Location = New System.Drawing.Point(621, 58)
        Me.Extracts_SecondBrowseForOutputFileButton.Name = "Extracts_SecondBrowseForOutputFileButton"
        Me.Extracts_SecondBrowseForOutputFileButton.Size = New System.Drawing.Size(123, 23)
        Me.Extracts_SecondBrowseForOutputFileButton.TabIndex = 11
        Me.Extracts_SecondBrowseForOutputFileButton.Text = "Browse"
        Me.Extracts_SecondBrowseForOutputFileButton.UseVisualStyleBackColor = True
        '
        'Extracts_SecondOutputFileTextBox
        '
        Me.Extracts_SecondOutputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_SecondOutputFileTextBox.Location = New System.Drawing.Point(92, 59)
        Me.Extracts_SecondOutputFileTextBox.Name = "Extracts_SecondOutputFileTextBox"
        Me.Extracts_SecondOutputFileTextBox.ReadOnly = True
        Me.Extracts_SecondOutputFileTextBox.Size = New System.Drawing.Size(523, 20)
        Me.Extracts_SecondOutputFileTextBox.TabIndex = 10
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(3, 9)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(60, 13)
        Me.Label30.TabIndex = 9
        Me.Label30.Text = "Input folder"
        '
        'Extracts_SecondInputFolderTextBox
        '
        Me.Extracts_SecondInputFolderTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_SecondInputFolderTextBox.Location = New System.Drawing.Point(92, 6)
        Me.Extracts_SecondInputFolderTextBox.Name = "Extracts_SecondInputFolderTextBox"
        Me.Extracts_SecondInputFolderTextBox.ReadOnly = True
        Me.Extracts_SecondInputFolderTextBox.Size = New System.Drawing.Size(523, 20)
        Me.Extracts_SecondInputFolderTextBox.TabIndex = 8
        '
        'Extracts_SecondEnabledCheckbox
        '
        Me.Extracts_SecondEnabledCheckbox.AutoSize = True
        Me.Extracts_SecondEnabledCheckbox.Checked = True
        Me.Extracts_SecondEnabledCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Extracts_SecondEnabledCheckbox.Location = New System.Drawing.Point(3, 115)
        Me.Extracts_SecondEnabledCheckbox.Name = "Extracts_SecondEnabledCheckbox"
        Me.Extracts_SecondEnabledCheckbox.Size = New System.Drawing.Size(247, 17)
        Me.Extracts_SecondEnabledCheckbox.TabIndex = 8
        Me.Extracts_SecondEnabledCheckbox.Text = "Concatenate second set of CLUSTER extracts"
        Me.Extracts_SecondEnabledCheckbox.UseVisualStyleBackColor = True
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(3, 33)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(83, 13)
        Me.Label27.TabIndex = 7
        Me.Label27.Text = "Input file pattern"
        '
        'Extracts_InputPatternTextBox
        '
        Me.Extracts_InputPatternTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_InputPatternTextBox.Location = New System.Drawing.Point(92, 30)
        Me.Extracts_InputPatternTextBox.Name = "Extracts_InputPatternTextBox"
        Me.Extracts_InputPatternTextBox.Size = New System.Drawing.Size(531, 20)
        Me.Extracts_InputPatternTextBox.TabIndex = 6
        '
        'Extracts_BrowseForInputFolderButton
        '
        Me.Extracts_BrowseForInputFolderButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_BrowseForInputFolderButton.Location = New System.Drawing.Point(629, 1)
        Me.Extracts_BrowseForInputFolderButton.Name = "Extracts_BrowseForInputFolderButton"
        Me.Extracts_BrowseForInputFolderButton.Size = New System.Drawing.Size(123, 23)
        Me.Extracts_BrowseForInputFolderButton.TabIndex = 5
        Me.Extracts_BrowseForInputFolderButton.Text = "Browse"
        Me.Extracts_BrowseForInputFolderButton.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(3, 59)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(55, 13)
        Me.Label26.TabIndex = 4
        Me.Label26.Text = "Output file"
        '
        'Extracts_BrowseForOutputFileButton
        '
        Me.Extracts_BrowseForOutputFileButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_BrowseForOutputFileButton.Location = New System.Drawing.Point(629, 54)
        Me.Extracts_BrowseForOutputFileButton.Name = "Extracts_BrowseForOutputFileButton"
        Me.Extracts_BrowseForOutputFileButton.Size = New System.Drawing.Size(123, 23)
        Me.Extracts_BrowseForOutputFileButton.TabIndex = 3
        Me.Extracts_BrowseForOutputFileButton.Text = "Browse"
        Me.Extracts_BrowseForOutputFileButton.UseVisualStyleBackColor = True
        '
        'Extracts_OutputFileTextBox
        '
        Me.Extracts_OutputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_OutputFileTextBox.Location = New System.Drawing.Point(92, 56)
        Me.Extracts_OutputFileTextBox.Name = "Extracts_OutputFileTextBox"
        Me.Extracts_OutputFileTextBox.ReadOnly = True
        Me.Extracts_OutputFileTextBox.Size = New System.Drawing.Size(531, 20)
        Me.Extracts_OutputFileTextBox.TabIndex = 2
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(3, 6)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 13)
        Me.Label25.TabIndex = 1
        Me.Label25.Text = "Input folder"
        '
        'Extracts_InputFolderTextBox
        '
        Me.Extracts_InputFolderTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Extracts_InputFolderTextBox.Location = New System.Drawing.Point(92, 3)
        Me.Extracts_InputFolderTextBox.Name = "Extracts_InputFolderTextBox"
        Me.Extracts_InputFolderTextBox.ReadOnly = True
        Me.Extracts_InputFolderTextBox.Size = New System.Drawing.Size(531, 20)
        Me.Extracts_InputFolderTextBox.TabIndex = 0
        '
        'CopyOutputPage
        '
        Me.CopyOutputPage.Controls.Add(Me.CopyOutputPanel)
        Me.CopyOutputPage.Controls.Add(Me.EnableCopyOutput)
        Me.CopyOutputPage.Location = New System.Drawing.Point(4, 40)
        Me.CopyOutputPage.Name = "CopyOutputPage"
        Me.CopyOutputPage.Padding = New System.Windows.Forms.Padding(3)
        Me.CopyOutputPage.Size = New System.Drawing.Size(769, 323)
        Me.CopyOutputPage.TabIndex = 6
        Me.CopyOutputPage.Text = "8. Copy output"
        Me.ToolTipHandler.SetToolTip(Me.CopyOutputPage, "Backup an analysis output file.")
        Me.CopyOutputPage.UseVisualStyleBackColor = True
        '
        'CopyOutputPanel
        '
        Me.CopyOutputPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CopyOutputPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CopyOutputPanel.Controls.Add(Me.Label16)
        Me.CopyOutputPanel.Controls.Add(Me.CopyOutputOutputFileTextBox)
        Me.CopyOutputPanel.Controls.Add(Me.Label15)
        Me.CopyOutputPanel.Controls.Add(Me.CopyOutputInputFileTextbox)
        Me.CopyOutputPanel.Location = New System.Drawing.Point(7, 31)
        Me.CopyOutputPanel.Name = "CopyOutputPanel"
        Me.CopyOutputPanel.Size = New System.Drawing.Size(756, 62)
        Me.CopyOutputPanel.TabIndex = 1
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 34)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(98, 13)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "Output file template"
        '
        'CopyOutputOutputFileTextBox
        '
        Me.CopyOutputOutputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyOutputOutputFileTextBox.Location = New System.Drawing.Point(107, 31)
        Me.CopyOutputOutputFileTextBox.Name = "CopyOutputOutputFileTextBox"
        Me.CopyOutputOutputFileTextBox.Size = New System.Drawing.Size(644, 20)
        Me.CopyOutputOutputFileTextBox.TabIndex = 2
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(3, 7)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(90, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Input file template"
        '
        'CopyOutputInputFileTextbox
        '
        Me.CopyOutputInputFileTextbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyOutputInputFileTextbox.Location = New System.Drawing.Point(107, 4)
        Me.CopyOutputInputFileTextbox.Name = "CopyOutputInputFileTextbox"
        Me.CopyOutputInputFileTextbox.Size = New System.Drawing.Size(644, 20)
        Me.CopyOutputInputFileTextbox.TabIndex = 0
        '
        'CALNEVIO_OuterPanel
        '
        Me.CALNEVIO_OuterPanel.Controls.Add(Me.CALNEVIO_Panel)
        Me.CALNEVIO_OuterPanel.Controls.Add(Me.EnableCALNEVIO)
        Me.CALNEVIO_OuterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CALNEVIO_OuterPanel.Location = New System.Drawing.Point(3, 3)
        Me.CALNEVIO_OuterPanel.Name = "CALNEVIO_OuterPanel"
        Me.CALNEVIO_OuterPanel.Size = New System.Drawing.Size(763, 317)
        Me.CALNEVIO_OuterPanel.TabIndex = 13
        Me.ToolTipHandler.SetToolTip(Me.CALNEVIO_OuterPanel, "Run CALNEVIO with the supplied command line arguments.")
        '
        'CALNEVIO_Panel
        '
        Me.CALNEVIO_Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CALNEVIO_Panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CALNEVIO_Panel.Controls.Add(Me.CALNEVIOCleanupInputFileTextBox)
        Me.CALNEVIO_Panel.Controls.Add(Me.CALNEVIOCleanupInputFileCheckbox)
        Me.CALNEVIO_Panel.Controls.Add(Me.Label6)
        Me.CALNEVIO_Panel.Controls.Add(Me.CALNEVIO_ArgTemplate)
        Me.CALNEVIO_Panel.Controls.Add(Me.BrowseCALNEVIO)
        Me.CALNEVIO_Panel.Controls.Add(Me.Label5)
        Me.CALNEVIO_Panel.Controls.Add(Me.CALNEVIO_PathTextBox)
        Me.CALNEVIO_Panel.Location = New System.Drawing.Point(3, 27)
        Me.CALNEVIO_Panel.Name = "CALNEVIO_Panel"
        Me.CALNEVIO_Panel.Size = New System.Drawing.Size(756, 109)
        Me.CALNEVIO_Panel.TabIndex = 8
        '
        'CALNEVIOCleanupInputFileTextBox
        '
        Me.CALNEVIOCleanupInputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CALNEVIOCleanupInputFileTextBox.Location = New System.Drawing.Point(112, 75)
        Me.CALNEVIOCleanupInputFileTextBox.Name = "CALNEVIOCleanupInputFileTextBox"
        Me.CALNEVIOCleanupInputFileTextBox.Size = New System.Drawing.Size(638, 20)
        Me.CALNEVIOCleanupInputFileTextBox.TabIndex = 7
        '
        'CALNEVIOCleanupInputFileCheckbox
        '
        Me.CALNEVIOCleanupInputFileCheckbox.AutoSize = True
        Me.CALNEVIOCleanupInputFileCheckbox.Checked = True
        Me.CALNEVIOCleanupInputFileCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CALNEVIOCleanupInputFileCheckbox.Location = New System.Drawing.Point(7, 77)
        Me.CALNEVIOCleanupInputFileCheckbox.Name = "CALNEVIOCleanupInputFileCheckbox"
        Me.CALNEVIOCleanupInputFileCheckbox.Size = New System.Drawing.Size(99, 17)
        Me.CALNEVIOCleanupInputFileCheckbox.TabIndex = 6
        Me.CALNEVIOCleanupInputFileCheckbox.Text = "Delete input file"
        Me.CALNEVIOCleanupInputFileCheckbox.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Arg template"
        '
        'CALNEVIO_ArgTemplate
        '
        Me.CALNEVIO_ArgTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CALNEVIO_ArgTemplate.Location = New System.Drawing.Point(75, 29)
        Me.CALNEVIO_ArgTemplate.Name = "CALNEVIO_ArgTemplate"
        Me.CALNEVIO_ArgTemplate.Size = New System.Drawing.Size(675, 20)
        Me.CALNEVIO_ArgTemplate.TabIndex = 4
        '
        'BrowseCALNEVIO
        '
        Me.BrowseCALNEVIO.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseCALNEVIO.Location = New System.Drawing.Point(676, 1)
        Me.BrowseCALNEVIO.Name = "BrowseCALNEVIO"
        Me.BrowseCALNEVIO.Size = New System.Drawing.Size(75, 23)
        Me.BrowseCALNEVIO.TabIndex = 3
        Me.BrowseCALNEVIO.Text = "Browse"
        Me.BrowseCALNEVIO.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 13)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "CALNEVIO"
        '
        'CALNEVIO_PathTextBox
        '
        Me.CALNEVIO_PathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CALNEVIO_PathTextBox.Location = New System.Drawing.Point(75, 3)
        Me.CALNEVIO_PathTextBox.Name = "CALNEVIO_PathTextBox"
        Me.CALNEVIO_PathTextBox.ReadOnly = True
        Me.CALNEVIO_PathTextBox.Size = New System.Drawing.Size(595, 20)
        Me.CALNEVIO_PathTextBox.TabIndex = 0
        '
        'CopyIntermediatePage
        '
        Me.CopyIntermediatePage.Controls.Add(Me.CopyIntermediatePanel)
        Me.CopyIntermediatePage.Controls.Add(Me.EnableCopyIntermediate)
        Me.CopyIntermediatePage.Location = New System.Drawing.Point(4, 40)
        Me.CopyIntermediatePage.Name = "CopyIntermediatePage"
        Me.CopyIntermediatePage.Padding = New System.Windows.Forms.Padding(3)
        Me.CopyIntermediatePage.Size = New System.Drawing.Size(769, 323)
        Me.CopyIntermediatePage.TabIndex = 8
        Me.CopyIntermediatePage.Text = "6. Copy intermediate file"
        Me.ToolTipHandler.SetToolTip(Me.CopyIntermediatePage, "Copy a file, such as the concatenated yearly file, to another location.")
        Me.CopyIntermediatePage.UseVisualStyleBackColor = True
        '
        'CopyIntermediatePanel
        '
        Me.CopyIntermediatePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CopyIntermediatePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CopyIntermediatePanel.Controls.Add(Me.Label20)
        Me.CopyIntermediatePanel.Controls.Add(Me.Label19)
        Me.CopyIntermediatePanel.Controls.Add(Me.CopyIntermediateOutputFileTextBox)
        Me.CopyIntermediatePanel.Controls.Add(Me.CopyIntermediateInputFileTextBox)
        Me.CopyIntermediatePanel.Location = New System.Drawing.Point(7, 31)
        Me.CopyIntermediatePanel.Name = "CopyIntermediatePanel"
        Me.CopyIntermediatePanel.Size = New System.Drawing.Size(756, 62)
        Me.CopyIntermediatePanel.TabIndex = 1
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 34)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(98, 13)
        Me.Label20.TabIndex = 3
        Me.Label20.Text = "Output file template"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 7)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(90, 13)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Input file template"
        '
        'CopyIntermediateOutputFileTextBox
        '
        Me.CopyIntermediateOutputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyIntermediateOutputFileTextBox.Location = New System.Drawing.Point(107, 31)
        Me.CopyIntermediateOutputFileTextBox.Name = "CopyIntermediateOutputFileTextBox"
        Me.CopyIntermediateOutputFileTextBox.Size = New System.Drawing.Size(644, 20)
        Me.CopyIntermediateOutputFileTextBox.TabIndex = 1
        '
        'CopyIntermediateInputFileTextBox
        '
        Me.CopyIntermediateInputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyIntermediateInputFileTextBox.Location = New System.Drawing.Point(107, 4)
        Me.CopyIntermediateInputFileTextBox.Name = "CopyIntermediateInputFileTextBox"
        Me.CopyIntermediateInputFileTextBox.Size = New System.Drawing.Size(644, 20)
        Me.CopyIntermediateInputFileTextBox.TabIndex = 0
        '
        'PreliminaryCopyPage
        '
        Me.PreliminaryCopyPage.Controls.Add(Me.CopyInputPanel)
        Me.PreliminaryCopyPage.Controls.Add(Me.EnableCopyInput)
        Me.PreliminaryCopyPage.Location = New System.Drawing.Point(4, 40)
        Me.PreliminaryCopyPage.Name = "PreliminaryCopyPage"
        Me.PreliminaryCopyPage.Padding = New System.Windows.Forms.Padding(3)
        Me.PreliminaryCopyPage.Size = New System.Drawing.Size(769, 323)
        Me.PreliminaryCopyPage.TabIndex = 0
        Me.PreliminaryCopyPage.Text = "1. Copy input"
        Me.ToolTipHandler.SetToolTip(Me.PreliminaryCopyPage, "Copy up to two input files to a working folder.")
        Me.PreliminaryCopyPage.UseVisualStyleBackColor = True
        '
        'CopyInputPanel
        '
        Me.CopyInputPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CopyInputPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CopyInputPanel.Controls.Add(Me.CopySecondaryInputFilePanel)
        Me.CopyInputPanel.Controls.Add(Me.EnableSecondaryInputCopy)
        Me.CopyInputPanel.Controls.Add(Me.Label14)
        Me.CopyInputPanel.Controls.Add(Me.CopyInputOutputFileTextBox)
        Me.CopyInputPanel.Controls.Add(Me.Label13)
        Me.CopyInputPanel.Controls.Add(Me.CopyInputInputFileTextBox)
        Me.CopyInputPanel.Location = New System.Drawing.Point(6, 30)
        Me.CopyInputPanel.Name = "CopyInputPanel"
        Me.CopyInputPanel.Size = New System.Drawing.Size(757, 287)
        Me.CopyInputPanel.TabIndex = 1
        '
        'CopySecondaryInputFilePanel
        '
        Me.CopySecondaryInputFilePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CopySecondaryInputFilePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CopySecondaryInputFilePanel.Controls.Add(Me.Label18)
        Me.CopySecondaryInputFilePanel.Controls.Add(Me.Label17)
        Me.CopySecondaryInputFilePanel.Controls.Add(Me.CopyADTOutputTextBox)
        Me.CopySecondaryInputFilePanel.Controls.Add(Me.CopyADTInputTextBox)
        Me.CopySecondaryInputFilePanel.Location = New System.Drawing.Point(2, 98)
        Me.CopySecondaryInputFilePanel.Name = "CopySecondaryInputFilePanel"
        Me.CopySecondaryInputFilePanel.Size = New System.Drawing.Size(750, 184)
        Me.CopySecondaryInputFilePanel.TabIndex = 5
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 34)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(98, 13)
        Me.Label18.TabIndex = 3
        Me.Label18.Text = "Output file template"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 7)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 13)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Input file template"
        '
        'CopyADTOutputTextBox
        '
        Me.CopyADTOutputTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyADTOutputTextBox.Location = New System.Drawing.Point(107, 31)
        Me.CopyADTOutputTextBox.Name = "CopyADTOutputTextBox"
        Me.CopyADTOutputTextBox.Size = New System.Drawing.Size(638, 20)
        Me.CopyADTOutputTextBox.TabIndex = 1
        '
        'CopyADTInputTextBox
        '
        Me.CopyADTInputTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyADTInputTextBox.Location = New System.Drawing.Point(107, 4)
        Me.CopyADTInputTextBox.Name = "CopyADTInputTextBox"
        Me.CopyADTInputTextBox.Size = New System.Drawing.Size(638, 20)
        Me.CopyADTInputTextBox.TabIndex = 0
        '
        'EnableSecondaryInputCopy
        '
        Me.EnableSecondaryInputCopy.AutoSize = True
        Me.EnableSecondaryInputCopy.Checked = True
        Me.EnableSecondaryInputCopy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableSecondaryInputCopy.Location = New System.Drawing.Point(3, 74)
        Me.EnableSecondaryInputCopy.Name = "EnableSecondaryInputCopy"
        Me.EnableSecondaryInputCopy.Size = New System.Drawing.Size(114, 17)
        Me.EnableSecondaryInputCopy.TabIndex = 4
        Me.EnableSecondaryInputCopy.Text = "Copy additional file"
        Me.EnableSecondaryInputCopy.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(3, 34)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(98, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "Output file template"
        '
        'CopyInputOutputFileTextBox
        '
        Me.CopyInputOutputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyInputOutputFileTextBox.Location = New System.Drawing.Point(107, 31)
        Me.CopyInputOutputFileTextBox.Name = "CopyInputOutputFileTextBox"
        Me.CopyInputOutputFileTextBox.Size = New System.Drawing.Size(645, 20)
        Me.CopyInputOutputFileTextBox.TabIndex = 2
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 7)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Input file template"
        '
        'CopyInputInputFileTextBox
        '
        Me.CopyInputInputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyInputInputFileTextBox.Location = New System.Drawing.Point(107, 4)
        Me.CopyInputInputFileTextBox.Name = "CopyInputInputFileTextBox"
        Me.CopyInputInputFileTextBox.Size = New System.Drawing.Size(645, 20)
        Me.CopyInputInputFileTextBox.TabIndex = 0
        '
        'PreParserPage
        '
        Me.PreParserPage.Controls.Add(Me.ParserOuterPanel)
        Me.PreParserPage.Location = New System.Drawing.Point(4, 40)
        Me.PreParserPage.Name = "PreParserPage"
        Me.PreParserPage.Padding = New System.Windows.Forms.Padding(3)
        Me.PreParserPage.Size = New System.Drawing.Size(769, 323)
        Me.PreParserPage.TabIndex = 1
        Me.PreParserPage.Text = "2. Pre-parser"
        Me.ToolTipHandler.SetToolTip(Me.PreParserPage, "Run up to two data parsers on the input files.")
        Me.PreParserPage.UseVisualStyleBackColor = True
        '
        'ParserOuterPanel
        '
        Me.ParserOuterPanel.Controls.Add(Me.ParserPanel)
        Me.ParserOuterPanel.Controls.Add(Me.EnableParser)
        Me.ParserOuterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ParserOuterPanel.Location = New System.Drawing.Point(3, 3)
        Me.ParserOuterPanel.Name = "ParserOuterPanel"
        Me.ParserOuterPanel.Size = New System.Drawing.Size(763, 317)
        Me.ParserOuterPanel.TabIndex = 15
        '
        'ParserPanel
        '
        Me.ParserPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ParserPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ParserPanel.Controls.Add(Me.PreParserAdditionalParserPanel)
        Me.ParserPanel.Controls.Add(Me.EnableAdditionalParserCheckbox)
        Me.ParserPanel.Controls.Add(Me.PreParserADTFileTextBox)
        Me.ParserPanel.Controls.Add(Me.DeletePreParserAdtFileCheckbox)
        Me.ParserPanel.Controls.Add(Me.PreParserInputFileTextBox)
        Me.ParserPanel.Controls.Add(Me.DeletePreParserInputFileCheckbox)
        Me.ParserPanel.Controls.Add(Me.ParserPathTextBox)
        Me.ParserPanel.Controls.Add(Me.Label2)
        Me.ParserPanel.Controls.Add(Me.Label1)
        Me.ParserPanel.Controls.Add(Me.ParserArgTemplate)
        Me.ParserPanel.Controls.Add(Me.BrowseParserButton)
        Me.ParserPanel.Location = New System.Drawing.Point(3, 25)
        Me.ParserPanel.Name = "ParserPanel"
        Me.ParserPanel.Size = New System.Drawing.Size(756, 287)
        Me.ParserPanel.TabIndex = 6
        '
        'PreParserAdditionalParserPanel
        '
        Me.PreParserAdditionalParserPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PreParserAdditionalParserPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PreParserAdditionalParserPanel.Controls.Add(Me.AdditionalParserPathTextBox)
        Me.PreParserAdditionalParserPanel.Controls.Add(Me.AdditionalParserArgTemplateTextBox)
        Me.PreParserAdditionalParserPanel.Controls.Add(Me.AdditionalParserBrowseButton)
        Me.PreParserAdditionalParserPanel.Controls.Add(Me.Label31)
        Me.PreParserAdditionalParserPanel.Location = New System.Drawing.Point(3, 127)
        Me.PreParserAdditionalParserPanel.Name = "PreParserAdditionalParserPanel"
        Me.PreParserAdditionalParserPanel.Size = New System.Drawing.Size(748, 155)
        Me.PreParserAdditionalParserPanel.TabIndex = 11
        '
        'AdditionalParserPathTextBox
        '
        Me.AdditionalParserPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdditionalParserPathTextBox.Location = New System.Drawing.Point(71, 6)
        Me.AdditionalParserPathTextBox.Name = "AdditionalParserPathTextBox"
        Me.AdditionalParserPathTextBox.ReadOnly = True
        Me.AdditionalParserPathTextBox.Size = New System.Drawing.Size(591, 20)
        Me.AdditionalParserPathTextBox.TabIndex = 5
        '
        'AdditionalParserArgTemplateTextBox
        '
        Me.AdditionalParserArgTemplateTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdditionalParserArgTemplateTextBox.Location = New System.Drawing.Point(71, 33)
        Me.AdditionalParserArgTemplateTextBox.Name = "AdditionalParserArgTemplateTextBox"
        Me.AdditionalParserArgTemplateTextBox.Size = New System.Drawing.Size(672, 20)
        Me.AdditionalParserArgTemplateTextBox.TabIndex = 7
        '
        'AdditionalParserBrowseButton
        '
        Me.AdditionalParserBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdditionalParserBrowseButton.Location = New System.Drawing.Point(668, 4)
        Me.AdditionalParserBrowseButton.Name = "AdditionalParserBrowseButton"
        Me.AdditionalParserBrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.AdditionalParserBrowseButton.TabIndex = 6
        Me.AdditionalParserBrowseButton.Text = "Browse"
        Me.AdditionalParserBrowseButton.UseVisualStyleBackColor = True
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(3, 6)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(37, 13)
        Me.Label31.TabIndex = 0
        Me.Label31.Text = "Parser"
        '
        'EnableAdditionalParserCheckbox
        '
        Me.EnableAdditionalParserCheckbox.AutoSize = True
        Me.EnableAdditionalParserCheckbox.Checked = True
        Me.EnableAdditionalParserCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableAdditionalParserCheckbox.Location = New System.Drawing.Point(6, 104)
        Me.EnableAdditionalParserCheckbox.Name = "EnableAdditionalParserCheckbox"
        Me.EnableAdditionalParserCheckbox.Size = New System.Drawing.Size(104, 17)
        Me.EnableAdditionalParserCheckbox.TabIndex = 10
        Me.EnableAdditionalParserCheckbox.Text = "Additional parser"
        Me.EnableAdditionalParserCheckbox.UseVisualStyleBackColor = True
        '
        'PreParserADTFileTextBox
        '
        Me.PreParserADTFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreParserADTFileTextBox.Location = New System.Drawing.Point(163, 83)
        Me.PreParserADTFileTextBox.Name = "PreParserADTFileTextBox"
        Me.PreParserADTFileTextBox.Size = New System.Drawing.Size(588, 20)
        Me.PreParserADTFileTextBox.TabIndex = 9
        '
        'DeletePreParserAdtFileCheckbox
        '
        Me.DeletePreParserAdtFileCheckbox.AutoSize = True
        Me.DeletePreParserAdtFileCheckbox.Checked = True
        Me.DeletePreParserAdtFileCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DeletePreParserAdtFileCheckbox.Location = New System.Drawing.Point(6, 81)
        Me.DeletePreParserAdtFileCheckbox.Name = "DeletePreParserAdtFileCheckbox"
        Me.DeletePreParserAdtFileCheckbox.Size = New System.Drawing.Size(150, 17)
        Me.DeletePreParserAdtFileCheckbox.TabIndex = 8
        Me.DeletePreParserAdtFileCheckbox.Text = "Delete Pre-Parser ADT file"
        Me.DeletePreParserAdtFileCheckbox.UseVisualStyleBackColor = True
        '
        'PreParserInputFileTextBox
        '
        Me.PreParserInputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreParserInputFileTextBox.Location = New System.Drawing.Point(163, 56)
        Me.PreParserInputFileTextBox.Name = "PreParserInputFileTextBox"
        Me.PreParserInputFileTextBox.Size = New System.Drawing.Size(588, 20)
        Me.PreParserInputFileTextBox.TabIndex = 7
        '
        'DeletePreParserInputFileCheckbox
        '
        Me.DeletePreParserInputFileCheckbox.AutoSize = True
        Me.DeletePreParserInputFileCheckbox.Checked = True
        Me.DeletePreParserInputFileCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DeletePreParserInputFileCheckbox.Location = New System.Drawing.Point(6, 58)
        Me.DeletePreParserInputFileCheckbox.Name = "DeletePreParserInputFileCheckbox"
        Me.DeletePreParserInputFileCheckbox.Size = New System.Drawing.Size(151, 17)
        Me.DeletePreParserInputFileCheckbox.TabIndex = 6
        Me.DeletePreParserInputFileCheckbox.Text = "Delete Pre-Parser input file"
        Me.DeletePreParserInputFileCheckbox.UseVisualStyleBackColor = True
        '
        'ParserPathTextBox
        '
        Me.ParserPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParserPathTextBox.Location = New System.Drawing.Point(75, 3)
        Me.ParserPathTextBox.Name = "ParserPathTextBox"
        Me.ParserPathTextBox.ReadOnly = True
        Me.ParserPathTextBox.Size = New System.Drawing.Size(595, 20)
        Me.ParserPathTextBox.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 33)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Arg template"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Parser"
        '
        'ParserArgTemplate
        '
        Me.ParserArgTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParserArgTemplate.Location = New System.Drawing.Point(75, 30)
        Me.ParserArgTemplate.Name = "ParserArgTemplate"
        Me.ParserArgTemplate.Size = New System.Drawing.Size(676, 20)
        Me.ParserArgTemplate.TabIndex = 4
        '
        'BrowseParserButton
        '
        Me.BrowseParserButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseParserButton.Location = New System.Drawing.Point(676, 1)
        Me.BrowseParserButton.Name = "BrowseParserButton"
        Me.BrowseParserButton.Size = New System.Drawing.Size(75, 23)
        Me.BrowseParserButton.TabIndex = 3
        Me.BrowseParserButton.Text = "Browse"
        Me.BrowseParserButton.UseVisualStyleBackColor = True
        '
        'BacLinkPage
        '
        Me.BacLinkPage.Controls.Add(Me.BacLinkOuterPanel)
        Me.BacLinkPage.Location = New System.Drawing.Point(4, 40)
        Me.BacLinkPage.Name = "BacLinkPage"
        Me.BacLinkPage.Padding = New System.Windows.Forms.Padding(3)
        Me.BacLinkPage.Size = New System.Drawing.Size(769, 323)
        Me.BacLinkPage.TabIndex = 2
        Me.BacLinkPage.Text = "3. BacLink"
        Me.ToolTipHandler.SetToolTip(Me.BacLinkPage, "Process up to two files with BacLink.")
        Me.BacLinkPage.UseVisualStyleBackColor = True
        '
        'BacLinkOuterPanel
        '
        Me.BacLinkOuterPanel.Controls.Add(Me.BacLinkPanel)
        Me.BacLinkOuterPanel.Controls.Add(Me.EnableBacLink)
        Me.BacLinkOuterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BacLinkOuterPanel.Location = New System.Drawing.Point(3, 3)
        Me.BacLinkOuterPanel.Name = "BacLinkOuterPanel"
        Me.BacLinkOuterPanel.Size = New System.Drawing.Size(763, 317)
        Me.BacLinkOuterPanel.TabIndex = 14
        '
        'BacLinkPanel
        '
        Me.BacLinkPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.BacLinkPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BacLinkPanel.Controls.Add(Me.EnableBacLink2)
        Me.BacLinkPanel.Controls.Add(Me.BacLink2Panel)
        Me.BacLinkPanel.Controls.Add(Me.BacLinkCleanupFileTextBox)
        Me.BacLinkPanel.Controls.Add(Me.BacLinkCleanupInputCheckbox)
        Me.BacLinkPanel.Controls.Add(Me.Label4)
        Me.BacLinkPanel.Controls.Add(Me.BacLinkArgTemplate)
        Me.BacLinkPanel.Controls.Add(Me.BrowseBacLinkButton)
        Me.BacLinkPanel.Controls.Add(Me.Label3)
        Me.BacLinkPanel.Controls.Add(Me.BacLinkPathTextBox)
        Me.BacLinkPanel.Location = New System.Drawing.Point(3, 27)
        Me.BacLinkPanel.Name = "BacLinkPanel"
        Me.BacLinkPanel.Size = New System.Drawing.Size(756, 285)
        Me.BacLinkPanel.TabIndex = 7
        '
        'EnableBacLink2
        '
        Me.EnableBacLink2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EnableBacLink2.AutoSize = True
        Me.EnableBacLink2.Checked = True
        Me.EnableBacLink2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableBacLink2.Location = New System.Drawing.Point(7, 197)
        Me.EnableBacLink2.Name = "EnableBacLink2"
        Me.EnableBacLink2.Size = New System.Drawing.Size(140, 17)
        Me.EnableBacLink2.TabIndex = 11
        Me.EnableBacLink2.Text = "Enable 2nd BacLink run"
        Me.EnableBacLink2.UseVisualStyleBackColor = True
        '
        'BacLink2Panel
        '
        Me.BacLink2Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BacLink2Panel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.BacLink2Panel.Controls.Add(Me.Label21)
        Me.BacLink2Panel.Controls.Add(Me.BacLinkCleanupTextBox2)
        Me.BacLink2Panel.Controls.Add(Me.BacLink2CleanupInputCheckbox)
        Me.BacLink2Panel.Controls.Add(Me.BacLink2ArgTemplate)
        Me.BacLink2Panel.Location = New System.Drawing.Point(4, 220)
        Me.BacLink2Panel.Name = "BacLink2Panel"
        Me.BacLink2Panel.Size = New System.Drawing.Size(748, 58)
        Me.BacLink2Panel.TabIndex = 10
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(3, 7)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(66, 13)
        Me.Label21.TabIndex = 3
        Me.Label21.Text = "Arg template"
        '
        'BacLinkCleanupTextBox2
        '
        Me.BacLinkCleanupTextBox2.Location = New System.Drawing.Point(108, 28)
        Me.BacLinkCleanupTextBox2.Name = "BacLinkCleanupTextBox2"
        Me.BacLinkCleanupTextBox2.Size = New System.Drawing.Size(589, 20)
        Me.BacLinkCleanupTextBox2.TabIndex = 2
        '
        'BacLink2CleanupInputCheckbox
        '
        Me.BacLink2CleanupInputCheckbox.AutoSize = True
        Me.BacLink2CleanupInputCheckbox.Checked = True
        Me.BacLink2CleanupInputCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BacLink2CleanupInputCheckbox.Location = New System.Drawing.Point(3, 30)
        Me.BacLink2CleanupInputCheckbox.Name = "BacLink2CleanupInputCheckbox"
        Me.BacLink2CleanupInputCheckbox.Size = New System.Drawing.Size(99, 17)
        Me.BacLink2CleanupInputCheckbox.TabIndex = 1
        Me.BacLink2CleanupInputCheckbox.Text = "Delete input file"
        Me.BacLink2CleanupInputCheckbox.UseVisualStyleBackColor = True
        '
        'BacLink2ArgTemplate
        '
        Me.BacLink2ArgTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BacLink2ArgTemplate.Location = New System.Drawing.Point(75, 4)
        Me.BacLink2ArgTemplate.Name = "BacLink2ArgTemplate"
        Me.BacLink2ArgTemplate.Size = New System.Drawing.Size(666, 20)
        Me.BacLink2ArgTemplate.TabIndex = 0
        '
        'BacLinkCleanupFileTextBox
        '
        Me.BacLinkCleanupFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BacLinkCleanupFileTextBox.Location = New System.Drawing.Point(111, 54)
        Me.BacLinkCleanupFileTextBox.Name = "BacLinkCleanupFileTextBox"
        Me.BacLinkCleanupFileTextBox.Size = New System.Drawing.Size(639, 20)
        Me.BacLinkCleanupFileTextBox.TabIndex = 6
        '
        'BacLinkCleanupInputCheckbox
        '
        Me.BacLinkCleanupInputCheckbox.AutoSize = True
        Me.BacLinkCleanupInputCheckbox.Checked = True
        Me.BacLinkCleanupInputCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.BacLinkCleanupInputCheckbox.Location = New System.Drawing.Point(7, 56)
        Me.BacLinkCleanupInputCheckbox.Name = "BacLinkCleanupInputCheckbox"
        Me.BacLinkCleanupInputCheckbox.Size = New System.Drawing.Size(99, 17)
        Me.BacLinkCleanupInputCheckbox.TabIndex = 5
        Me.BacLinkCleanupInputCheckbox.Text = "Delete input file"
        Me.BacLinkCleanupInputCheckbox.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(66, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Arg template"
        '
        'BacLinkArgTemplate
        '
        Me.BacLinkArgTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BacLinkArgTemplate.Location = New System.Drawing.Point(75, 30)
        Me.BacLinkArgTemplate.Name = "BacLinkArgTemplate"
        Me.BacLinkArgTemplate.Size = New System.Drawing.Size(676, 20)
        Me.BacLinkArgTemplate.TabIndex = 3
        '
        'BrowseBacLinkButton
        '
        Me.BrowseBacLinkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseBacLinkButton.Location = New System.Drawing.Point(676, 1)
        Me.BrowseBacLinkButton.Name = "BrowseBacLinkButton"
        Me.BrowseBacLinkButton.Size = New System.Drawing.Size(75, 23)
        Me.BrowseBacLinkButton.TabIndex = 2
        Me.BrowseBacLinkButton.Text = "Browse"
        Me.BrowseBacLinkButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "BacLink"
        '
        'BacLinkPathTextBox
        '
        Me.BacLinkPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BacLinkPathTextBox.Location = New System.Drawing.Point(75, 3)
        Me.BacLinkPathTextBox.Name = "BacLinkPathTextBox"
        Me.BacLinkPathTextBox.ReadOnly = True
        Me.BacLinkPathTextBox.Size = New System.Drawing.Size(595, 20)
        Me.BacLinkPathTextBox.TabIndex = 0
        '
        'MonitorRowCountTab
        '
        Me.MonitorRowCountTab.Controls.Add(Me.RowCountPanel)
        Me.MonitorRowCountTab.Controls.Add(Me.MonitorRowCountEnabledCheckbox)
        Me.MonitorRowCountTab.Location = New System.Drawing.Point(4, 40)
        Me.MonitorRowCountTab.Name = "MonitorRowCountTab"
        Me.MonitorRowCountTab.Padding = New System.Windows.Forms.Padding(3)
        Me.MonitorRowCountTab.Size = New System.Drawing.Size(769, 323)
        Me.MonitorRowCountTab.TabIndex = 12
        Me.MonitorRowCountTab.Text = "4. Monitor row count"
        Me.ToolTipHandler.SetToolTip(Me.MonitorRowCountTab, "Monitor the row counts stratified by institution. Also performs a check to detect" & " duplicate input files.")
        Me.MonitorRowCountTab.UseVisualStyleBackColor = True
        '
        'RowCountPanel
        '
        Me.RowCountPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RowCountPanel.Controls.Add(Me.Label36)
        Me.RowCountPanel.Controls.Add(Me.RowCount_ProcessInputFileTemplate)
        Me.RowCountPanel.Controls.Add(Me.Label33)
        Me.RowCountPanel.Controls.Add(Me.RowCount_InstitutionColumnTextBox)
        Me.RowCountPanel.Controls.Add(Me.RowCount_BacLinkOutputFileTextBox)
        Me.RowCountPanel.Controls.Add(Me.Label8)
        Me.RowCountPanel.Location = New System.Drawing.Point(6, 29)
        Me.RowCountPanel.Name = "RowCountPanel"
        Me.RowCountPanel.Size = New System.Drawing.Size(757, 84)
        Me.RowCountPanel.TabIndex = 1
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(3, 58)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(87, 13)
        Me.Label36.TabIndex = 5
        Me.Label36.Text = "Process input file"
        '
        'RowCount_ProcessInputFileTemplate
        '
        Me.RowCount_ProcessInputFileTemplate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowCount_ProcessInputFileTemplate.Location = New System.Drawing.Point(98, 55)
        Me.RowCount_ProcessInputFileTemplate.Name = "RowCount_ProcessInputFileTemplate"
        Me.RowCount_ProcessInputFileTemplate.Size = New System.Drawing.Size(656, 20)
        Me.RowCount_ProcessInputFileTemplate.TabIndex = 4
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(3, 32)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(89, 13)
        Me.Label33.TabIndex = 3
        Me.Label33.Text = "Institution column"
        '
        'RowCount_InstitutionColumnTextBox
        '
        Me.RowCount_InstitutionColumnTextBox.Location = New System.Drawing.Point(98, 29)
        Me.RowCount_InstitutionColumnTextBox.Name = "RowCount_InstitutionColumnTextBox"
        Me.RowCount_InstitutionColumnTextBox.Size = New System.Drawing.Size(154, 20)
        Me.RowCount_InstitutionColumnTextBox.TabIndex = 2
        '
        'RowCount_BacLinkOutputFileTextBox
        '
        Me.RowCount_BacLinkOutputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowCount_BacLinkOutputFileTextBox.Location = New System.Drawing.Point(98, 3)
        Me.RowCount_BacLinkOutputFileTextBox.Name = "RowCount_BacLinkOutputFileTextBox"
        Me.RowCount_BacLinkOutputFileTextBox.Size = New System.Drawing.Size(656, 20)
        Me.RowCount_BacLinkOutputFileTextBox.TabIndex = 1
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(79, 13)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "BacLink output"
        '
        'MonitorRowCountEnabledCheckbox
        '
        Me.MonitorRowCountEnabledCheckbox.AutoSize = True
        Me.MonitorRowCountEnabledCheckbox.Checked = True
        Me.MonitorRowCountEnabledCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MonitorRowCountEnabledCheckbox.Location = New System.Drawing.Point(6, 6)
        Me.MonitorRowCountEnabledCheckbox.Name = "MonitorRowCountEnabledCheckbox"
        Me.MonitorRowCountEnabledCheckbox.Size = New System.Drawing.Size(116, 17)
        Me.MonitorRowCountEnabledCheckbox.TabIndex = 0
        Me.MonitorRowCountEnabledCheckbox.Text = "Monitor row counts"
        Me.MonitorRowCountEnabledCheckbox.UseVisualStyleBackColor = True
        '
        'CALNEVIOPage
        '
        Me.CALNEVIOPage.Controls.Add(Me.CALNEVIO_OuterPanel)
        Me.CALNEVIOPage.Location = New System.Drawing.Point(4, 40)
        Me.CALNEVIOPage.Name = "CALNEVIOPage"
        Me.CALNEVIOPage.Padding = New System.Windows.Forms.Padding(3)
        Me.CALNEVIOPage.Size = New System.Drawing.Size(769, 323)
        Me.CALNEVIOPage.TabIndex = 5
        Me.CALNEVIOPage.Text = "7. CALNEVIO"
        Me.ToolTipHandler.SetToolTip(Me.CALNEVIOPage, "Run CALNEVIO using a predetermined macro or report set.")
        Me.CALNEVIOPage.UseVisualStyleBackColor = True
        '
        'EmailResultsTab
        '
        Me.EmailResultsTab.Controls.Add(Me.EmailResults_OptionsPanel)
        Me.EmailResultsTab.Controls.Add(Me.EmailResults_EnabledCheckbox)
        Me.EmailResultsTab.Location = New System.Drawing.Point(4, 40)
        Me.EmailResultsTab.Name = "EmailResultsTab"
        Me.EmailResultsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.EmailResultsTab.Size = New System.Drawing.Size(769, 323)
        Me.EmailResultsTab.TabIndex = 11
        Me.EmailResultsTab.Text = "11. Email results"
        Me.ToolTipHandler.SetToolTip(Me.EmailResultsTab, "Send an automated email, potentially attaching an encrypted file.")
        Me.EmailResultsTab.UseVisualStyleBackColor = True
        '
        'EmailResults_OptionsPanel
        '
        Me.EmailResults_OptionsPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_SendTestMessageButton)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_AttachmentPanel)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_AttachFileCheckbox)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_SubjectLabel)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_EmailSubjectTextBox)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_BodyLabel)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_RecipientsTextBox)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_RecipientsLabel)
        Me.EmailResults_OptionsPanel.Controls.Add(Me.EmailResults_MessageBody)
        Me.EmailResults_OptionsPanel.Location = New System.Drawing.Point(6, 29)
        Me.EmailResults_OptionsPanel.Name = "EmailResults_OptionsPanel"
        Me.EmailResults_OptionsPanel.Size = New System.Drawing.Size(757, 288)
        Me.EmailResults_OptionsPanel.TabIndex = 3
        '
        'EmailResults_SendTestMessageButton
        '
        Me.EmailResults_SendTestMessageButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmailResults_SendTestMessageButton.Location = New System.Drawing.Point(620, 262)
        Me.EmailResults_SendTestMessageButton.Name = "EmailResults_SendTestMessageButton"
        Me.EmailResults_SendTestMessageButton.Size = New System.Drawing.Size(134, 23)
        Me.EmailResults_SendTestMessageButton.TabIndex = 7
        Me.EmailResults_SendTestMessageButton.Text = "Send test email"
        Me.EmailResults_SendTestMessageButton.UseVisualStyleBackColor = True
        '
        'EmailResults_AttachmentPanel
        '
        Me.EmailResults_AttachmentPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmailResults_AttachmentPanel.Controls.Add(Me.EmailResults_AttachmentFileTemplateTextBox)
        Me.EmailResults_AttachmentPanel.Controls.Add(Me.EmailResults_AttachmentFileLabel)
        Me.EmailResults_AttachmentPanel.Controls.Add(Me.EmailResults_Password2)
        Me.EmailResults_AttachmentPanel.Controls.Add(Me.EmailResults_RepeatePasswordLabel)
        Me.EmailResults_AttachmentPanel.Controls.Add(Me.EmailResults_Password1)
        Me.EmailResults_AttachmentPanel.Controls.Add(Me.EmailResults_PasswordLabel)
        Me.EmailResults_AttachmentPanel.Location = New System.Drawing.Point(3, 199)
        Me.EmailResults_AttachmentPanel.Name = "EmailResults_AttachmentPanel"
        Me.EmailResults_AttachmentPanel.Size = New System.Drawing.Size(751, 57)
        Me.EmailResults_AttachmentPanel.TabIndex = 6
        '
        'EmailResults_AttachmentFileTemplateTextBox
        '
        Me.EmailResults_AttachmentFileTemplateTextBox.Location = New System.Drawing.Point(75, 29)
        Me.EmailResults_AttachmentFileTemplateTextBox.Name = "EmailResults_AttachmentFileTemplateTextBox"
        Me.EmailResults_AttachmentFileTemplateTextBox.Size = New System.Drawing.Size(673, 20)
        Me.EmailResults_AttachmentFileTemplateTextBox.TabIndex = 5
        '
        'EmailResults_AttachmentFileLabel
        '
        Me.EmailResults_AttachmentFileLabel.AutoSize = True
        Me.EmailResults_AttachmentFileLabel.Location = New System.Drawing.Point(3, 32)
        Me.EmailResults_AttachmentFileLabel.Name = "EmailResults_AttachmentFileLabel"
        Me.EmailResults_AttachmentFileLabel.Size = New System.Drawing.Size(66, 13)
        Me.EmailResults_AttachmentFileLabel.TabIndex = 4
        Me.EmailResults_AttachmentFileLabel.Text = "File template"
        '
        'EmailResults_Password2
        '
        Me.EmailResults_Password2.Location = New System.Drawing.Point(388, 3)
        Me.EmailResults_Password2.Name = "EmailResults_Password2"
        Me.EmailResults_Password2.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.EmailResults_Password2.Size = New System.Drawing.Size(156, 20)
        Me.EmailResults_Password2.TabIndex = 3
        '
        'EmailResults_RepeatePasswordLabel
        '
        Me.EmailResults_RepeatePasswordLabel.AutoSize = True
        Me.EmailResults_RepeatePasswordLabel.Location = New System.Drawing.Point(292, 6)
        Me.EmailResults_RepeatePasswordLabel.Name = "EmailResults_RepeatePasswordLabel"
        Me.EmailResults_RepeatePasswordLabel.Size = New System.Drawing.Size(90, 13)
        Me.EmailResults_RepeatePasswordLabel.TabIndex = 2
        Me.EmailResults_RepeatePasswordLabel.Text = "Repeat password"
        '
        'EmailResults_Password1
        '
        Me.EmailResults_Password1.Location = New System.Drawing.Point(132, 3)
        Me.EmailResults_Password1.Name = "EmailResults_Password1"
        Me.EmailResults_Password1.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.EmailResults_Password1.Size = New System.Drawing.Size(154, 20)
        Me.EmailResults_Password1.TabIndex = 1
        '
        'EmailResults_PasswordLabel
        '
        Me.EmailResults_PasswordLabel.AutoSize = True
        Me.EmailResults_PasswordLabel.Location = New System.Drawing.Point(3, 6)
        Me.EmailResults_PasswordLabel.Name = "EmailResults_PasswordLabel"
        Me.EmailResults_PasswordLabel.Size = New System.Drawing.Size(123, 13)
        Me.EmailResults_PasswordLabel.TabIndex = 0
        Me.EmailResults_PasswordLabel.Text = "File encryption password"
        '
        'EmailResults_AttachFileCheckbox
        '
        Me.EmailResults_AttachFileCheckbox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EmailResults_AttachFileCheckbox.AutoSize = True
        Me.EmailResults_AttachFileCheckbox.Checked = True
        Me.EmailResults_AttachFileCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EmailResults_AttachFileCheckbox.Location = New System.Drawing.Point(3, 176)
        Me.EmailResults_AttachFileCheckbox.Name = "EmailResults_AttachFileCheckbox"
        Me.EmailResults_AttachFileCheckbox.Size = New System.Drawing.Size(132, 17)
        Me.EmailResults_AttachFileCheckbox.TabIndex = 5
        Me.EmailResults_AttachFileCheckbox.Text = "Encrypt and attach file"
        Me.EmailResults_AttachFileCheckbox.UseVisualStyleBackColor = True
        '
        'EmailResults_SubjectLabel
        '
        Me.EmailResults_SubjectLabel.AutoSize = True
        Me.EmailResults_SubjectLabel.Location = New System.Drawing.Point(3, 33)
        Me.EmailResults_SubjectLabel.Name = "EmailResults_SubjectLabel"
        Me.EmailResults_SubjectLabel.Size = New System.Drawing.Size(43, 13)
        Me.EmailResults_SubjectLabel.TabIndex = 5
        Me.EmailResults_SubjectLabel.Text = "Subject"
        '
        'EmailResults_EmailSubjectTextBox
        '
        Me.EmailResults_EmailSubjectTextBox.Location = New System.Drawing.Point(66, 30)
        Me.EmailResults_EmailSubjectTextBox.Name = "EmailResults_EmailSubjectTextBox"
        Me.EmailResults_EmailSubjectTextBox.Size = New System.Drawing.Size(774, 20)
        Me.EmailResults_EmailSubjectTextBox.TabIndex = 3
        Me.ToolTipHandler.SetToolTip(Me.EmailResults_EmailSubjectTextBox, "Subject line of outgoing emails")
        '
        'EmailResults_BodyLabel
        '
        Me.EmailResults_BodyLabel.AutoSize = True
        Me.EmailResults_BodyLabel.Location = New System.Drawing.Point(3, 58)
        Me.EmailResults_BodyLabel.Name = "EmailResults_BodyLabel"
        Me.EmailResults_BodyLabel.Size = New System.Drawing.Size(61, 13)
        Me.EmailResults_BodyLabel.TabIndex = 3
        Me.EmailResults_BodyLabel.Text = "Email body:"
        '
        'EmailResults_RecipientsTextBox
        '
        Me.EmailResults_RecipientsTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmailResults_RecipientsTextBox.Location = New System.Drawing.Point(66, 3)
        Me.EmailResults_RecipientsTextBox.Name = "EmailResults_RecipientsTextBox"
        Me.EmailResults_RecipientsTextBox.Size = New System.Drawing.Size(688, 20)
        Me.EmailResults_RecipientsTextBox.TabIndex = 2
        Me.ToolTipHandler.SetToolTip(Me.EmailResults_RecipientsTextBox, "Comma separated list of email addresses.")
        '
        'EmailResults_RecipientsLabel
        '
        Me.EmailResults_RecipientsLabel.AutoSize = True
        Me.EmailResults_RecipientsLabel.Location = New System.Drawing.Point(3, 6)
        Me.EmailResults_RecipientsLabel.Name = "EmailResults_RecipientsLabel"
        Me.EmailResults_RecipientsLabel.Size = New System.Drawing.Size(57, 13)
        Me.EmailResults_RecipientsLabel.TabIndex = 1
        Me.EmailResults_RecipientsLabel.Text = "Recipients"
        '
        'EmailResults_MessageBody
        '
        Me.EmailResults_MessageBody.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmailResults_MessageBody.Location = New System.Drawing.Point(3, 75)
        Me.EmailResults_MessageBody.Name = "EmailResults_MessageBody"
        Me.EmailResults_MessageBody.Size = New System.Drawing.Size(751, 95)
        Me.EmailResults_MessageBody.TabIndex = 4
        Me.EmailResults_MessageBody.Text = "The automation process has completed successfully."
        Me.ToolTipHandler.SetToolTip(Me.EmailResults_MessageBody, "Type the email body here. Do not include the encryption password in this text.")
        '
        'EmailResults_EnabledCheckbox
        '
        Me.EmailResults_EnabledCheckbox.AutoSize = True
        Me.EmailResults_EnabledCheckbox.Checked = True
        Me.EmailResults_EnabledCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EmailResults_EnabledCheckbox.Location = New System.Drawing.Point(6, 6)
        Me.EmailResults_EnabledCheckbox.Name = "EmailResults_EnabledCheckbox"
        Me.EmailResults_EnabledCheckbox.Size = New System.Drawing.Size(187, 17)
        Me.EmailResults_EnabledCheckbox.TabIndex = 1
        Me.EmailResults_EnabledCheckbox.Text = "Notify recipients of results by email"
        Me.ToolTipHandler.SetToolTip(Me.EmailResults_EnabledCheckbox, "You must configure email settings from the toolbar above before you can use this" & " option.")
        Me.EmailResults_EnabledCheckbox.UseVisualStyleBackColor = True
        '
        'MonitoringAlertsTab
        '
        Me.MonitoringAlertsTab.Controls.Add(Me.MonitorAlertsPanel)
        Me.MonitoringAlertsTab.Controls.Add(Me.MonitoringAlertsEnabledCheckbox)
        Me.MonitoringAlertsTab.Location = New System.Drawing.Point(4, 40)
        Me.MonitoringAlertsTab.Name = "MonitoringAlertsTab"
        Me.MonitoringAlertsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.MonitoringAlertsTab.Size = New System.Drawing.Size(769, 323)
        Me.MonitoringAlertsTab.TabIndex = 13
        Me.MonitoringAlertsTab.Text = "12. Monitoring alerts"
        Me.ToolTipHandler.SetToolTip(Me.MonitoringAlertsTab, "Send automated process summaries and alerts.")
        Me.MonitoringAlertsTab.UseVisualStyleBackColor = True
        '
        'MonitorAlertsPanel
        '
        Me.MonitorAlertsPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_OutputFilePanel)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_MonitorOutputFileCheckbox)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_Note)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_StandardDeviationLabel)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_SuppressHighRatesCheckbox)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_SendDailySummaryCheckbox)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_SuppressNonPriorityCheckbox)
        Me.MonitorAlertsPanel.Controls.Add(Me.Label34)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_Recipients)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton)
        Me.MonitorAlertsPanel.Controls.Add(Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton)
        Me.MonitorAlertsPanel.Location = New System.Drawing.Point(6, 29)
        Me.MonitorAlertsPanel.Name = "MonitorAlertsPanel"
        Me.MonitorAlertsPanel.Size = New System.Drawing.Size(757, 288)
        Me.MonitorAlertsPanel.TabIndex = 1
        '
        'MonitoringAlerts_OutputFileNameTextBox
        '
        Me.MonitoringAlerts_OutputFileNameTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MonitoringAlerts_OutputFileNameTextBox.Location = New System.Drawing.Point(101, 3)
        Me.MonitoringAlerts_OutputFileNameTextBox.Name = "MonitoringAlerts_OutputFileNameTextBox"
        Me.MonitoringAlerts_OutputFileNameTextBox.Size = New System.Drawing.Size(647, 20)
        Me.MonitoringAlerts_OutputFileNameTextBox.TabIndex = 0
        '
        'MonitoringAlerts_MonitorOutputFileCheckbox
        '
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.AutoSize = True
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.Checked = True
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.Location = New System.Drawing.Point(6, 210)
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.Name = "MonitoringAlerts_MonitorOutputFileCheckbox"
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.Size = New System.Drawing.Size(241, 17)
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.TabIndex = 6
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.Text = "Notify recipients when an output file changes."
        Me.MonitoringAlerts_MonitorOutputFileCheckbox.UseVisualStyleBackColor = True
        '
        'MonitoringAlerts_Note
        '
        Me.MonitoringAlerts_Note.AutoSize = True
        Me.MonitoringAlerts_Note.Location = New System.Drawing.Point(3, 49)
        Me.MonitoringAlerts_Note.Name = "MonitoringAlerts_Note"
        Me.MonitoringAlerts_Note.Size = New System.Drawing.Size(401, 13)
        Me.MonitoringAlerts_Note.TabIndex = 8
        Me.MonitoringAlerts_Note.Text = "Please note: No alerts will be sent until at least ten data points have been coll" & "ected."
        '
        'MonitoringAlerts_StandardDeviationLabel
        '
        Me.MonitoringAlerts_StandardDeviationLabel.AutoSize = True
        Me.MonitoringAlerts_StandardDeviationLabel.Location = New System.Drawing.Point(3, 74)
        Me.MonitoringAlerts_StandardDeviationLabel.Name = "MonitoringAlerts_StandardDeviationLabel"
        Me.MonitoringAlerts_StandardDeviationLabel.Size = New System.Drawing.Size(381, 13)
        Me.MonitoringAlerts_StandardDeviationLabel.TabIndex = 7
        Me.MonitoringAlerts_StandardDeviationLabel.Text = "Send an additional alert when unexpected runtimes or row-counts are detected."
        '
        'MonitoringAlerts_SuppressHighRatesCheckbox
        '
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.AutoSize = True
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.Checked = True
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.Location = New System.Drawing.Point(6, 172)
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.Name = "MonitoringAlerts_SuppressHighRatesCheckbox"
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.Size = New System.Drawing.Size(432, 17)
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.TabIndex = 5
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.Text = "Suppress high row count and high runtime warnings. (Low results are always reporte" & "d.)"
        Me.MonitoringAlerts_SuppressHighRatesCheckbox.UseVisualStyleBackColor = True
        '
        'MonitoringAlerts_SendDailySummaryCheckbox
        '
        Me.MonitoringAlerts_SendDailySummaryCheckbox.AutoSize = True
        Me.MonitoringAlerts_SendDailySummaryCheckbox.Checked = True
        Me.MonitoringAlerts_SendDailySummaryCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MonitoringAlerts_SendDailySummaryCheckbox.Location = New System.Drawing.Point(6, 29)
        Me.MonitoringAlerts_SendDailySummaryCheckbox.Name = "MonitoringAlerts_SendDailySummaryCheckbox"
        Me.MonitoringAlerts_SendDailySummaryCheckbox.Size = New System.Drawing.Size(235, 17)
        Me.MonitoringAlerts_SendDailySummaryCheckbox.TabIndex = 1
        Me.MonitoringAlerts_SendDailySummaryCheckbox.Text = "Always send a daily process summary report."
        Me.MonitoringAlerts_SendDailySummaryCheckbox.UseVisualStyleBackColor = True
        '
        'MonitoringAlerts_SuppressNonPriorityCheckbox
        '
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.AutoSize = True
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.Checked = True
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.Location = New System.Drawing.Point(6, 149)
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.Name = "MonitoringAlerts_SuppressNonPriorityCheckbox"
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.Size = New System.Drawing.Size(313, 17)
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.TabIndex = 4
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.Text = "Suppress alerts associated with non-priority processing steps."
        Me.MonitoringAlerts_SuppressNonPriorityCheckbox.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(3, 6)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(57, 13)
        Me.Label34.TabIndex = 3
        Me.Label34.Text = "Recipients"
        '
        'MonitoringAlerts_Recipients
        '
        Me.MonitoringAlerts_Recipients.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MonitoringAlerts_Recipients.Location = New System.Drawing.Point(66, 3)
        Me.MonitoringAlerts_Recipients.Name = "MonitoringAlerts_Recipients"
        Me.MonitoringAlerts_Recipients.Size = New System.Drawing.Size(688, 20)
        Me.MonitoringAlerts_Recipients.TabIndex = 0
        '
        'MonitoringAlerts_AlertOnTwoStandardDevRadioButton
        '
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton.AutoSize = True
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton.Location = New System.Drawing.Point(6, 113)
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton.Name = "MonitoringAlerts_AlertOnTwoStandardDevRadioButton"
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton.Size = New System.Drawing.Size(243, 17)
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton.TabIndex = 3
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton.TabStop = True
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton.Text = "More than two standard deviations from mean."
        Me.MonitoringAlerts_AlertOnTwoStandardDevRadioButton.UseVisualStyleBackColor = True
        '
        'MonitoringAlerts_AlertOnOneStandardDevRadioButton
        '
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton.AutoSize = True
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton.Location = New System.Drawing.Point(6, 90)
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton.Name = "MonitoringAlerts_AlertOnOneStandardDevRadioButton"
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton.Size = New System.Drawing.Size(239, 17)
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton.TabIndex = 2
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton.TabStop = True
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton.Text = "More than one standard deviation from mean."
        Me.MonitoringAlerts_AlertOnOneStandardDevRadioButton.UseVisualStyleBackColor = True
        '
        'MonitoringAlertsEnabledCheckbox
        '
        Me.MonitoringAlertsEnabledCheckbox.AutoSize = True
        Me.MonitoringAlertsEnabledCheckbox.Checked = True
        Me.MonitoringAlertsEnabledCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.MonitoringAlertsEnabledCheckbox.Location = New System.Drawing.Point(6, 6)
        Me.MonitoringAlertsEnabledCheckbox.Name = "MonitoringAlertsEnabledCheckbox"
        Me.MonitoringAlertsEnabledCheckbox.Size = New System.Drawing.Size(160, 17)
        Me.MonitoringAlertsEnabledCheckbox.TabIndex = 0
        Me.MonitoringAlertsEnabledCheckbox.Text = "Send monitor alerts via email"
        Me.MonitoringAlertsEnabledCheckbox.UseVisualStyleBackColor = True
        '
        'TabContainer
        '
        Me.TabContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TabContainer.Controls.Add(Me.PreliminaryCopyPage)
        Me.TabContainer.Controls.Add(Me.PreParserPage)
        Me.TabContainer.Controls.Add(Me.BacLinkPage)
        Me.TabContainer.Controls.Add(Me.MonitorRowCountTab)
        Me.TabContainer.Controls.Add(Me.SplitPage)
        Me.TabContainer.Controls.Add(Me.ConcatenatePage)
        Me.TabContainer.Controls.Add(Me.CopyIntermediatePage)
        Me.TabContainer.Controls.Add(Me.CALNEVIOPage)
        Me.TabContainer.Controls.Add(Me.CopyOutputPage)
        Me.TabContainer.Controls.Add(Me.ConcatenateExtractsTab)
        Me.TabContainer.Controls.Add(Me.BackupFolderTab)
        Me.TabContainer.Controls.Add(Me.EmailResultsTab)
        Me.TabContainer.Controls.Add(Me.MonitoringAlertsTab)
        Me.TabContainer.Location = New System.Drawing.Point(12, 27)
        Me.TabContainer.MinimumSize = New System.Drawing.Size(733, 181)
        Me.TabContainer.Multiline = True
        Me.TabContainer.Name = "TabContainer"
        Me.TabContainer.SelectedIndex = 0
        Me.TabContainer.ShowToolTips = True
        Me.TabContainer.Size = New System.Drawing.Size(777, 367)
        Me.TabContainer.TabIndex = 21
        '
        'SplitPage
        '
        Me.SplitPage.Controls.Add(Me.SplitOuterPanel)
        Me.SplitPage.Location = New System.Drawing.Point(4, 40)
        Me.SplitPage.Name = "SplitPage"
        Me.SplitPage.Padding = New System.Windows.Forms.Padding(3)
        Me.SplitPage.Size = New System.Drawing.Size(769, 323)
        Me.SplitPage.TabIndex = 3
        Me.SplitPage.Text = "5A. Split output"
        Me.SplitPage.ToolTipText = "You may not combine the 'split' and 'concatenate' options."
        Me.SplitPage.UseVisualStyleBackColor = True
        '
        'SplitOuterPanel
        '
        Me.SplitOuterPanel.Controls.Add(Me.SplitPanel)
        Me.SplitOuterPanel.Controls.Add(Me.EnableSplit)
        Me.SplitOuterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitOuterPanel.Location = New System.Drawing.Point(3, 3)
        Me.SplitOuterPanel.Name = "SplitOuterPanel"
        Me.SplitOuterPanel.Size = New System.Drawing.Size(763, 317)
        Me.SplitOuterPanel.TabIndex = 19
        '
        'SplitPanel
        '
        Me.SplitPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.SplitPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SplitPanel.Controls.Add(Me.SplitOutput_CrosswalkPanel)
        Me.SplitPanel.Controls.Add(Me.SplitOutput_UseCrosswalkCheckbox)
        Me.SplitPanel.Controls.Add(Me.SplitOutput_OutputFileNameTemplateTextBox)
        Me.SplitPanel.Controls.Add(Me.Label32)
        Me.SplitPanel.Controls.Add(Me.SplitCleanupInputFileCheckbox)
        Me.SplitPanel.Controls.Add(Me.Label10)
        Me.SplitPanel.Controls.Add(Me.SplitInputFileTextBox)
        Me.SplitPanel.Controls.Add(Me.Label9)
        Me.SplitPanel.Controls.Add(Me.SplitOutputInstitutionFieldNameTextBox)
        Me.SplitPanel.Location = New System.Drawing.Point(3, 26)
        Me.SplitPanel.Name = "SplitPanel"
        Me.SplitPanel.Size = New System.Drawing.Size(757, 288)
        Me.SplitPanel.TabIndex = 6
        '
        'SplitOutput_CrosswalkPanel
        '
        Me.SplitOutput_CrosswalkPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitOutput_CrosswalkPanel.Controls.Add(Me.SplitOutput_CrosswalkPathTextBox)
        Me.SplitOutput_CrosswalkPanel.Controls.Add(Me.SplitOutput_CrosswalkBrowseButton)
        Me.SplitOutput_CrosswalkPanel.Location = New System.Drawing.Point(118, 57)
        Me.SplitOutput_CrosswalkPanel.Name = "SplitOutput_CrosswalkPanel"
        Me.SplitOutput_CrosswalkPanel.Size = New System.Drawing.Size(634, 26)
        Me.SplitOutput_CrosswalkPanel.TabIndex = 14
        '
        'SplitOutput_CrosswalkPathTextBox
        '
        Me.SplitOutput_CrosswalkPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitOutput_CrosswalkPathTextBox.Location = New System.Drawing.Point(3, 3)
        Me.SplitOutput_CrosswalkPathTextBox.Name = "SplitOutput_CrosswalkPathTextBox"
        Me.SplitOutput_CrosswalkPathTextBox.ReadOnly = True
        Me.SplitOutput_CrosswalkPathTextBox.Size = New System.Drawing.Size(548, 20)
        Me.SplitOutput_CrosswalkPathTextBox.TabIndex = 12
        '
        'SplitOutput_CrosswalkBrowseButton
        '
        Me.SplitOutput_CrosswalkBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitOutput_CrosswalkBrowseButton.Location = New System.Drawing.Point(556, 1)
        Me.SplitOutput_CrosswalkBrowseButton.Name = "SplitOutput_CrosswalkBrowseButton"
        Me.SplitOutput_CrosswalkBrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.SplitOutput_CrosswalkBrowseButton.TabIndex = 13
        Me.SplitOutput_CrosswalkBrowseButton.Text = "Browse"
        Me.SplitOutput_CrosswalkBrowseButton.UseVisualStyleBackColor = True
        '
        'SplitOutput_UseCrosswalkCheckbox
        '
        Me.SplitOutput_UseCrosswalkCheckbox.AutoSize = True
        Me.SplitOutput_UseCrosswalkCheckbox.Checked = True
        Me.SplitOutput_UseCrosswalkCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SplitOutput_UseCrosswalkCheckbox.Location = New System.Drawing.Point(6, 62)
        Me.SplitOutput_UseCrosswalkCheckbox.Name = "SplitOutput_UseCrosswalkCheckbox"
        Me.SplitOutput_UseCrosswalkCheckbox.Size = New System.Drawing.Size(109, 17)
        Me.SplitOutput_UseCrosswalkCheckbox.TabIndex = 11
        Me.SplitOutput_UseCrosswalkCheckbox.Text = "Enable crosswalk"
        Me.SplitOutput_UseCrosswalkCheckbox.UseVisualStyleBackColor = True
        '
        'SplitOutput_OutputFileNameTemplateTextBox
        '
        Me.SplitOutput_OutputFileNameTemplateTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitOutput_OutputFileNameTemplateTextBox.Location = New System.Drawing.Point(121, 86)
        Me.SplitOutput_OutputFileNameTemplateTextBox.Name = "SplitOutput_OutputFileNameTemplateTextBox"
        Me.SplitOutput_OutputFileNameTemplateTextBox.Size = New System.Drawing.Size(628, 20)
        Me.SplitOutput_OutputFileNameTemplateTextBox.TabIndex = 10
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(3, 89)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(95, 13)
        Me.Label32.TabIndex = 9
        Me.Label32.Text = "File name template"
        '
        'SplitCleanupInputFileCheckbox
        '
        Me.SplitCleanupInputFileCheckbox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SplitCleanupInputFileCheckbox.AutoSize = True
        Me.SplitCleanupInputFileCheckbox.Checked = True
        Me.SplitCleanupInputFileCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.SplitCleanupInputFileCheckbox.Location = New System.Drawing.Point(3, 266)
        Me.SplitCleanupInputFileCheckbox.Name = "SplitCleanupInputFileCheckbox"
        Me.SplitCleanupInputFileCheckbox.Size = New System.Drawing.Size(99, 17)
        Me.SplitCleanupInputFileCheckbox.TabIndex = 8
        Me.SplitCleanupInputFileCheckbox.Text = "Delete input file"
        Me.SplitCleanupInputFileCheckbox.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(3, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 13)
        Me.Label10.TabIndex = 7
        Me.Label10.Text = "Input file template"
        '
        'SplitInputFileTextBox
        '
        Me.SplitInputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitInputFileTextBox.Location = New System.Drawing.Point(121, 3)
        Me.SplitInputFileTextBox.Name = "SplitInputFileTextBox"
        Me.SplitInputFileTextBox.Size = New System.Drawing.Size(628, 20)
        Me.SplitInputFileTextBox.TabIndex = 6
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Institution column"
        '
        'SplitOutputInstitutionFieldNameTextBox
        '
        Me.SplitOutputInstitutionFieldNameTextBox.Location = New System.Drawing.Point(121, 29)
        Me.SplitOutputInstitutionFieldNameTextBox.Name = "SplitOutputInstitutionFieldNameTextBox"
        Me.SplitOutputInstitutionFieldNameTextBox.Size = New System.Drawing.Size(132, 20)
        Me.SplitOutputInstitutionFieldNameTextBox.TabIndex = 4
        '
        'ConcatenatePage
        '
        Me.ConcatenatePage.Controls.Add(Me.ConcatenateOuterPanel)
        Me.ConcatenatePage.Location = New System.Drawing.Point(4, 40)
        Me.ConcatenatePage.Name = "ConcatenatePage"
        Me.ConcatenatePage.Padding = New System.Windows.Forms.Padding(3)
        Me.ConcatenatePage.Size = New System.Drawing.Size(769, 323)
        Me.ConcatenatePage.TabIndex = 4
        Me.ConcatenatePage.Text = "5B. Concatenate output"
        Me.ConcatenatePage.ToolTipText = "You may not combine the 'split' and 'concatenate' options."
        Me.ConcatenatePage.UseVisualStyleBackColor = True
        '
        'ConcatenateOuterPanel
        '
        Me.ConcatenateOuterPanel.Controls.Add(Me.ConcatenatePanel)
        Me.ConcatenateOuterPanel.Controls.Add(Me.EnableConcatenate)
        Me.ConcatenateOuterPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ConcatenateOuterPanel.Location = New System.Drawing.Point(3, 3)
        Me.ConcatenateOuterPanel.Name = "ConcatenateOuterPanel"
        Me.ConcatenateOuterPanel.Size = New System.Drawing.Size(763, 317)
        Me.ConcatenateOuterPanel.TabIndex = 20
        '
        'ConcatenatePanel
        '
        Me.ConcatenatePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ConcatenatePanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConcatenatePanel.Controls.Add(Me.ConcatenatePanel2)
        Me.ConcatenatePanel.Controls.Add(Me.EnableConcatenate2)
        Me.ConcatenatePanel.Controls.Add(Me.Label12)
        Me.ConcatenatePanel.Controls.Add(Me.ConcatenateCleanupInputCheckBox)
        Me.ConcatenatePanel.Controls.Add(Me.ConcatenateOutputFileTextBox)
        Me.ConcatenatePanel.Controls.Add(Me.Label11)
        Me.ConcatenatePanel.Controls.Add(Me.ConcatenateInputFileTextBox)
        Me.ConcatenatePanel.Location = New System.Drawing.Point(4, 27)
        Me.ConcatenatePanel.Name = "ConcatenatePanel"
        Me.ConcatenatePanel.Size = New System.Drawing.Size(755, 287)
        Me.ConcatenatePanel.TabIndex = 1
        '
        'ConcatenatePanel2
        '
        Me.ConcatenatePanel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConcatenatePanel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ConcatenatePanel2.Controls.Add(Me.ConcatenateCleanupInputCheckBox2)
        Me.ConcatenatePanel2.Controls.Add(Me.Label23)
        Me.ConcatenatePanel2.Controls.Add(Me.ConcatenateOutputFileTextBox2)
        Me.ConcatenatePanel2.Controls.Add(Me.Label22)
        Me.ConcatenatePanel2.Controls.Add(Me.ConcatenateInputFileTextBox2)
        Me.ConcatenatePanel2.Location = New System.Drawing.Point(3, 202)
        Me.ConcatenatePanel2.Name = "ConcatenatePanel2"
        Me.ConcatenatePanel2.Size = New System.Drawing.Size(747, 80)
        Me.ConcatenatePanel2.TabIndex = 6
        '
        'ConcatenateCleanupInputCheckBox2
        '
        Me.ConcatenateCleanupInputCheckBox2.AutoSize = True
        Me.ConcatenateCleanupInputCheckBox2.Checked = True
        Me.ConcatenateCleanupInputCheckBox2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ConcatenateCleanupInputCheckBox2.Location = New System.Drawing.Point(6, 57)
        Me.ConcatenateCleanupInputCheckBox2.Name = "ConcatenateCleanupInputCheckBox2"
        Me.ConcatenateCleanupInputCheckBox2.Size = New System.Drawing.Size(99, 17)
        Me.ConcatenateCleanupInputCheckBox2.TabIndex = 4
        Me.ConcatenateCleanupInputCheckBox2.Text = "Delete input file"
        Me.ConcatenateCleanupInputCheckBox2.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(3, 34)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(84, 13)
        Me.Label23.TabIndex = 3
        Me.Label23.Text = "Output file name"
        '
        'ConcatenateOutputFileTextBox2
        '
        Me.ConcatenateOutputFileTextBox2.Location = New System.Drawing.Point(103, 31)
        Me.ConcatenateOutputFileTextBox2.Name = "ConcatenateOutputFileTextBox2"
        Me.ConcatenateOutputFileTextBox2.Size = New System.Drawing.Size(595, 20)
        Me.ConcatenateOutputFileTextBox2.TabIndex = 2
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(3, 7)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(90, 13)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Input file template"
        '
        'ConcatenateInputFileTextBox2
        '
        Me.ConcatenateInputFileTextBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConcatenateInputFileTextBox2.Location = New System.Drawing.Point(103, 4)
        Me.ConcatenateInputFileTextBox2.Name = "ConcatenateInputFileTextBox2"
        Me.ConcatenateInputFileTextBox2.Size = New System.Drawing.Size(639, 20)
        Me.ConcatenateInputFileTextBox2.TabIndex = 0
        '
        'EnableConcatenate2
        '
        Me.EnableConcatenate2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.EnableConcatenate2.AutoSize = True
        Me.EnableConcatenate2.Checked = True
        Me.EnableConcatenate2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableConcatenate2.Location = New System.Drawing.Point(6, 179)
        Me.EnableConcatenate2.Name = "EnableConcatenate2"
        Me.EnableConcatenate2.Size = New System.Drawing.Size(228, 17)
        Me.EnableConcatenate2.TabIndex = 5
        Me.EnableConcatenate2.Text = "Concatenate second BacLink output to file"
        Me.EnableConcatenate2.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(3, 33)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Output file template"
        '
        'ConcatenateCleanupInputCheckBox
        '
        Me.ConcatenateCleanupInputCheckBox.AutoSize = True
        Me.ConcatenateCleanupInputCheckBox.Checked = True
        Me.ConcatenateCleanupInputCheckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ConcatenateCleanupInputCheckBox.Location = New System.Drawing.Point(6, 56)
        Me.ConcatenateCleanupInputCheckBox.Name = "ConcatenateCleanupInputCheckBox"
        Me.ConcatenateCleanupInputCheckBox.Size = New System.Drawing.Size(99, 17)
        Me.ConcatenateCleanupInputCheckBox.TabIndex = 3
        Me.ConcatenateCleanupInputCheckBox.Text = "Delete input file"
        Me.ConcatenateCleanupInputCheckBox.UseVisualStyleBackColor = True
        '
        'ConcatenateOutputFileTextBox
        '
        Me.ConcatenateOutputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConcatenateOutputFileTextBox.Location = New System.Drawing.Point(107, 30)
        Me.ConcatenateOutputFileTextBox.Name = "ConcatenateOutputFileTextBox"
        Me.ConcatenateOutputFileTextBox.Size = New System.Drawing.Size(641, 20)
        Me.ConcatenateOutputFileTextBox.TabIndex = 2
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(90, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Input file template"
        '
        'ConcatenateInputFileTextBox
        '
        Me.ConcatenateInputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ConcatenateInputFileTextBox.Location = New System.Drawing.Point(107, 3)
        Me.ConcatenateInputFileTextBox.Name = "ConcatenateInputFileTextBox"
        Me.ConcatenateInputFileTextBox.Size = New System.Drawing.Size(641, 20)
        Me.ConcatenateInputFileTextBox.TabIndex = 0
        '
        'MonitoringAlerts_OutputFilePanel
        '
        Me.MonitoringAlerts_OutputFilePanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MonitoringAlerts_OutputFilePanel.Controls.Add(Me.MonitoringAlerts_OutputFileRecipientsLabel)
        Me.MonitoringAlerts_OutputFilePanel.Controls.Add(Me.MonitoringAlerts_OutputFileRecipientsTextBox)
        Me.MonitoringAlerts_OutputFilePanel.Controls.Add(Me.MonitoringAlerts_OutputFileLabel)
        Me.MonitoringAlerts_OutputFilePanel.Controls.Add(Me.MonitoringAlerts_OutputFileNameTextBox)
        Me.MonitoringAlerts_OutputFilePanel.Location = New System.Drawing.Point(3, 233)
        Me.MonitoringAlerts_OutputFilePanel.Name = "MonitoringAlerts_OutputFilePanel"
        Me.MonitoringAlerts_OutputFilePanel.Size = New System.Drawing.Size(751, 52)
        Me.MonitoringAlerts_OutputFilePanel.TabIndex = 9
        '
        'MonitoringAlerts_OutputFileLabel
        '
        Me.MonitoringAlerts_OutputFileLabel.AutoSize = True
        Me.MonitoringAlerts_OutputFileLabel.Location = New System.Drawing.Point(3, 6)
        Me.MonitoringAlerts_OutputFileLabel.Name = "MonitoringAlerts_OutputFileLabel"
        Me.MonitoringAlerts_OutputFileLabel.Size = New System.Drawing.Size(52, 13)
        Me.MonitoringAlerts_OutputFileLabel.TabIndex = 1
        Me.MonitoringAlerts_OutputFileLabel.Text = "File name"
        '
        'MonitoringAlerts_OutputFileRecipientsLabel
        '
        Me.MonitoringAlerts_OutputFileRecipientsLabel.AutoSize = True
        Me.MonitoringAlerts_OutputFileRecipientsLabel.Location = New System.Drawing.Point(3, 32)
        Me.MonitoringAlerts_OutputFileRecipientsLabel.Name = "MonitoringAlerts_OutputFileRecipientsLabel"
        Me.MonitoringAlerts_OutputFileRecipientsLabel.Size = New System.Drawing.Size(57, 13)
        Me.MonitoringAlerts_OutputFileRecipientsLabel.TabIndex = 3
        Me.MonitoringAlerts_OutputFileRecipientsLabel.Text = "Recipients"
        '
        'MonitoringAlerts_OutputFileRecipientsTextBox
        '
        Me.MonitoringAlerts_OutputFileRecipientsTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MonitoringAlerts_OutputFileRecipientsTextBox.Location = New System.Drawing.Point(101, 29)
        Me.MonitoringAlerts_OutputFileRecipientsTextBox.Name = "MonitoringAlerts_OutputFileRecipientsTextBox"
        Me.MonitoringAlerts_OutputFileRecipientsTextBox.Size = New System.Drawing.Size(647, 20)
        Me.MonitoringAlerts_OutputFileRecipientsTextBox.TabIndex = 2
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(801, 482)
        Me.Controls.Add(Me.StatusStripContainer)
        Me.Controls.Add(Me.ControlPanel)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.TabContainer)
        Me.Controls.Add(Me.MainMenu)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MainMenu
        Me.MinimumSize = New System.Drawing.Size(817, 471)
        Me.Name = "MainForm"
        Me.Text = "CALNEVIO Automation control panel"
        Me.MainMenu.ResumeLayout(False)
        Me.MainMenu.PerformLayout()
        Me.ControlPanel.ResumeLayout(False)
        Me.ControlPanel.PerformLayout()
        Me.StatusStripContainer.ResumeLayout(False)
        Me.StatusStripContainer.PerformLayout()
        Me.BackupFolderTab.ResumeLayout(False)
        Me.BackupFolderTab.PerformLayout()
        Me.Backup_OptionsPanel.ResumeLayout(False)
        Me.Backup_OptionsPanel.PerformLayout()
        Me.Backup_Secondary_Panel.ResumeLayout(False)
        Me.Backup_Secondary_Panel.PerformLayout()
        Me.ConcatenateExtractsTab.ResumeLayout(False)
        Me.ConcatenateExtractsTab.PerformLayout()
        Me.Extracts_OptionsPanel.ResumeLayout(False)
        Me.Extracts_OptionsPanel.PerformLayout()
        Me.Extracts_SecondPanel.ResumeLayout(False)
        Me.Extracts_SecondPanel.PerformLayout()
        Me.CopyOutputPage.ResumeLayout(False)
        Me.CopyOutputPage.PerformLayout()
        Me.CopyOutputPanel.ResumeLayout(False)
        Me.CopyOutputPanel.PerformLayout()
        Me.CALNEVIO_OuterPanel.ResumeLayout(False)
        Me.CALNEVIO_OuterPanel.PerformLayout()
        Me.CALNEVIO_Panel.ResumeLayout(False)
        Me.CALNEVIO_Panel.PerformLayout()
        Me.CopyIntermediatePage.ResumeLayout(False)
        Me.CopyIntermediatePage.PerformLayout()
        Me.CopyIntermediatePanel.ResumeLayout(False)
        Me.CopyIntermediatePanel.PerformLayout()
        Me.PreliminaryCopyPage.ResumeLayout(False)
        Me.PreliminaryCopyPage.PerformLayout()
        Me.CopyInputPanel.ResumeLayout(False)
        Me.CopyInputPanel.PerformLayout()
        Me.CopySecondaryInputFilePanel.ResumeLayout(False)
        Me.CopySecondaryInputFilePanel.PerformLayout()
        Me.PreParserPage.ResumeLayout(False)
        Me.ParserOuterPanel.ResumeLayout(False)
        Me.ParserOuterPanel.PerformLayout()
        Me.ParserPanel.ResumeLayout(False)
        Me.ParserPanel.PerformLayout()
        Me.PreParserAdditionalParserPanel.ResumeLayout(False)
        Me.PreParserAdditionalParserPanel.PerformLayout()
        Me.BacLinkPage.ResumeLayout(False)
        Me.BacLinkOuterPanel.ResumeLayout(False)
        Me.BacLinkOuterPanel.PerformLayout()
        Me.BacLinkPanel.ResumeLayout(False)
        Me.BacLinkPanel.PerformLayout()
        Me.BacLink2Panel.ResumeLayout(False)
        Me.BacLink2Panel.PerformLayout()
        Me.MonitorRowCountTab.ResumeLayout(False)
        Me.MonitorRowCountTab.PerformLayout()
        Me.RowCountPanel.ResumeLayout(False)
        Me.RowCountPanel.PerformLayout()
        Me.CALNEVIOPage.ResumeLayout(False)
        Me.EmailResultsTab.ResumeLayout(False)
        Me.EmailResultsTab.PerformLayout()
        Me.EmailResults_OptionsPanel.ResumeLayout(False)
        Me.EmailResults_OptionsPanel.PerformLayout()
        Me.EmailResults_AttachmentPanel.ResumeLayout(False)
        Me.EmailResults_AttachmentPanel.PerformLayout()
        Me.MonitoringAlertsTab.ResumeLayout(False)
        Me.MonitoringAlertsTab.PerformLayout()
        Me.MonitorAlertsPanel.ResumeLayout(False)
        Me.MonitorAlertsPanel.PerformLayout()
        Me.TabContainer.ResumeLayout(False)
        Me.SplitPage.ResumeLayout(False)
        Me.SplitOuterPanel.ResumeLayout(False)
        Me.SplitOuterPanel.PerformLayout()
        Me.SplitPanel.ResumeLayout(False)
        Me.SplitPanel.PerformLayout()
        Me.SplitOutput_CrosswalkPanel.ResumeLayout(False)
        Me.SplitOutput_CrosswalkPanel.PerformLayout()
        Me.ConcatenatePage.ResumeLayout(False)
        Me.ConcatenateOuterPanel.ResumeLayout(False)
        Me.ConcatenateOuterPanel.PerformLayout()
        Me.ConcatenatePanel.ResumeLayout(False)
        Me.ConcatenatePanel.PerformLayout()
        Me.ConcatenatePanel2.ResumeLayout(False)
        Me.ConcatenatePanel2.PerformLayout()
        Me.MonitoringAlerts_OutputFilePanel.ResumeLayout(False)
        Me.MonitoringAlerts_OutputFilePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class

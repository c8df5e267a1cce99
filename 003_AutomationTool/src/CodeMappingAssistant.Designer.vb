<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeMappingAssistant
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CodeMappingAssistant))
        Me.PreviousCodeMappingDate = New System.Windows.Forms.DateTimePicker()
        Me.PreviousCodeMappingDateLabel = New System.Windows.Forms.Label()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SaveSettingsButton = New System.Windows.Forms.Button()
        Me.ProductionDataFileLabel = New System.Windows.Forms.Label()
        Me.ProductionDataFolderTextBox = New System.Windows.Forms.TextBox()
        Me.RestoreSnapshotsButton = New System.Windows.Forms.Button()
        Me.CodeMappingInstructions = New System.Windows.Forms.Label()
        Me.OpenBacLink = New System.Windows.Forms.LinkLabel()
        Me.StepTwoText = New System.Windows.Forms.Label()
        Me.StepThreeText = New System.Windows.Forms.Label()
        Me.CreateProductionFileBackup = New System.Windows.Forms.Button()
        Me.ProductionBackupOutputFolderTextBox = New System.Windows.Forms.TextBox()
        Me.BackupOutputFolderLabel = New System.Windows.Forms.Label()
        Me.StepFourText = New System.Windows.Forms.Label()
        Me.StepFiveText = New System.Windows.Forms.Label()
        Me.ProcessDataFilesButton = New System.Windows.Forms.Button()
        Me.StepSixText = New System.Windows.Forms.Label()
        Me.OverwriteSnapshotButton = New System.Windows.Forms.Button()
        Me.CodeMappingTabControl = New System.Windows.Forms.TabControl()
        Me.StepOneTab = New System.Windows.Forms.TabPage()
        Me.StepTwoTab = New System.Windows.Forms.TabPage()
        Me.ProductionDataFileTemplateTexbBox = New System.Windows.Forms.TextBox()
        Me.DataFileTemplateLabel = New System.Windows.Forms.Label()
        Me.CreateBackup_InputFolderBrowseButton = New System.Windows.Forms.Button()
        Me.ProductionOutputDirectoryBrowseButton = New System.Windows.Forms.Button()
        Me.StepThreeTab = New System.Windows.Forms.TabPage()
        Me.StepFourTab = New System.Windows.Forms.TabPage()
        Me.RestoreProductionBackupButton = New System.Windows.Forms.Button()
        Me.StepFiveTab = New System.Windows.Forms.TabPage()
        Me.SnapshotLabel = New System.Windows.Forms.Label()
        Me.SnapshotFolderTextBox = New System.Windows.Forms.TextBox()
        Me.SnapshotBrowseForFolderButton = New System.Windows.Forms.Button()
        Me.CodeMappingTabControl.SuspendLayout()
        Me.StepOneTab.SuspendLayout()
        Me.StepTwoTab.SuspendLayout()
        Me.StepThreeTab.SuspendLayout()
        Me.StepFourTab.SuspendLayout()
        Me.StepFiveTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'PreviousCodeMappingDate
        '
        Me.PreviousCodeMappingDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviousCodeMappingDate.Location = New System.Drawing.Point(295, 44)
        Me.PreviousCodeMappingDate.Name = "PreviousCodeMappingDate"
        Me.PreviousCodeMappingDate.Size = New System.Drawing.Size(199, 20)
        Me.PreviousCodeMappingDate.TabIndex = 2
        '
        'PreviousCodeMappingDateLabel
        '
        Me.PreviousCodeMappingDateLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PreviousCodeMappingDateLabel.AutoSize = True
        Me.PreviousCodeMappingDateLabel.Location = New System.Drawing.Point(133, 46)
        Me.PreviousCodeMappingDateLabel.Name = "PreviousCodeMappingDateLabel"
        Me.PreviousCodeMappingDateLabel.Size = New System.Drawing.Size(156, 13)
        Me.PreviousCodeMappingDateLabel.TabIndex = 3
        Me.PreviousCodeMappingDateLabel.Text = "Previous code mapping session"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(562, 229)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(114, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "&Close"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'SaveSettingsButton
        '
        Me.SaveSettingsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveSettingsButton.Location = New System.Drawing.Point(442, 229)
        Me.SaveSettingsButton.Name = "SaveSettingsButton"
        Me.SaveSettingsButton.Size = New System.Drawing.Size(114, 23)
        Me.SaveSettingsButton.TabIndex = 5
        Me.SaveSettingsButton.Text = "&Save settings"
        Me.SaveSettingsButton.UseVisualStyleBackColor = True
        '
        'ProductionDataFileLabel
        '
        Me.ProductionDataFileLabel.AutoSize = True
        Me.ProductionDataFileLabel.Location = New System.Drawing.Point(6, 38)
        Me.ProductionDataFileLabel.Name = "ProductionDataFileLabel"
        Me.ProductionDataFileLabel.Size = New System.Drawing.Size(75, 13)
        Me.ProductionDataFileLabel.TabIndex = 7
        Me.ProductionDataFileLabel.Text = "Data file folder"
        '
        'ProductionDataFolderTextBox
        '
        Me.ProductionDataFolderTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProductionDataFolderTextBox.Location = New System.Drawing.Point(110, 35)
        Me.ProductionDataFolderTextBox.Name = "ProductionDataFolderTextBox"
        Me.ProductionDataFolderTextBox.ReadOnly = True
        Me.ProductionDataFolderTextBox.Size = New System.Drawing.Size(457, 20)
        Me.ProductionDataFolderTextBox.TabIndex = 6
        '
        'RestoreSnapshotsButton
        '
        Me.RestoreSnapshotsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RestoreSnapshotsButton.Location = New System.Drawing.Point(366, 150)
        Me.RestoreSnapshotsButton.Name = "RestoreSnapshotsButton"
        Me.RestoreSnapshotsButton.Size = New System.Drawing.Size(282, 23)
        Me.RestoreSnapshotsButton.TabIndex = 8
        Me.RestoreSnapshotsButton.Text = "Overwrite production data files with snapshots"
        Me.RestoreSnapshotsButton.UseVisualStyleBackColor = True
        '
        'CodeMappingInstructions
        '
        Me.CodeMappingInstructions.AutoSize = True
        Me.CodeMappingInstructions.Location = New System.Drawing.Point(87, 11)
        Me.CodeMappingInstructions.Name = "CodeMappingInstructions"
        Me.CodeMappingInstructions.Size = New System.Drawing.Size(418, 13)
        Me.CodeMappingInstructions.TabIndex = 9
        Me.CodeMappingInstructions.Text = "then proceed to 'Edit format,' 'Codes and dates,' and finally press 'Unrecognized " &
    "codes.'"
        '
        'OpenBacLink
        '
        Me.OpenBacLink.AutoSize = True
        Me.OpenBacLink.Location = New System.Drawing.Point(6, 11)
        Me.OpenBacLink.Name = "OpenBacLink"
        Me.OpenBacLink.Size = New System.Drawing.Size(75, 13)
        Me.OpenBacLink.TabIndex = 10
        Me.OpenBacLink.TabStop = True
        Me.OpenBacLink.Text = "Open BacLink"
        '
        'StepTwoText
        '
        Me.StepTwoText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StepTwoText.Location = New System.Drawing.Point(6, 35)
        Me.StepTwoText.Name = "StepTwoText"
        Me.StepTwoText.Size = New System.Drawing.Size(642, 20)
        Me.StepTwoText.TabIndex = 11
        Me.StepTwoText.Text = "Use the interface to map as many codes as you are able to. Please close BacLink b" &
    "efore proceeding."
        '
        'StepThreeText
        '
        Me.StepThreeText.AutoSize = True
        Me.StepThreeText.Location = New System.Drawing.Point(6, 6)
        Me.StepThreeText.Name = "StepThreeText"
        Me.StepThreeText.Size = New System.Drawing.Size(451, 13)
        Me.StepThreeText.TabIndex = 12
        Me.StepThreeText.Text = "Next, create production backups using the button below, and confirm that this was" &
    " successful."
        '
        'CreateProductionFileBackup
        '
        Me.CreateProductionFileBackup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CreateProductionFileBackup.Location = New System.Drawing.Point(476, 144)
        Me.CreateProductionFileBackup.Name = "CreateProductionFileBackup"
        Me.CreateProductionFileBackup.Size = New System.Drawing.Size(172, 23)
        Me.CreateProductionFileBackup.TabIndex = 13
        Me.CreateProductionFileBackup.Text = "Create production backup"
        Me.CreateProductionFileBackup.UseVisualStyleBackColor = True
        '
        'ProductionBackupOutputFolderTextBox
        '
        Me.ProductionBackupOutputFolderTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProductionBackupOutputFolderTextBox.Location = New System.Drawing.Point(110, 88)
        Me.ProductionBackupOutputFolderTextBox.Name = "ProductionBackupOutputFolderTextBox"
        Me.ProductionBackupOutputFolderTextBox.ReadOnly = True
        Me.ProductionBackupOutputFolderTextBox.Size = New System.Drawing.Size(457, 20)
        Me.ProductionBackupOutputFolderTextBox.TabIndex = 14
        '
        'BackupOutputFolderLabel
        '
        Me.BackupOutputFolderLabel.AutoSize = True
        Me.BackupOutputFolderLabel.Location = New System.Drawing.Point(6, 91)
        Me.BackupOutputFolderLabel.Name = "BackupOutputFolderLabel"
        Me.BackupOutputFolderLabel.Size = New System.Drawing.Size(73, 13)
        Me.BackupOutputFolderLabel.TabIndex = 15
        Me.BackupOutputFolderLabel.Text = "Backup folder"
        '
        'StepFourText
        '
        Me.StepFourText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StepFourText.Location = New System.Drawing.Point(6, 6)
        Me.StepFourText.Name = "StepFourText"
        Me.StepFourText.Size = New System.Drawing.Size(642, 67)
        Me.StepFourText.TabIndex = 16
        Me.StepFourText.Text = resources.GetString("StepFourText.Text")
        '
        'StepFiveText
        '
        Me.StepFiveText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StepFiveText.Location = New System.Drawing.Point(6, 6)
        Me.StepFiveText.Name = "StepFiveText"
        Me.StepFiveText.Size = New System.Drawing.Size(642, 32)
        Me.StepFiveText.TabIndex = 17
        Me.StepFiveText.Text = "Now that the previous 'snapshot' databases have been restored, we must reprocess " &
    "the daily data files accumulated since the previous code mapping session date."
        '
        'ProcessDataFilesButton
        '
        Me.ProcessDataFilesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProcessDataFilesButton.Location = New System.Drawing.Point(500, 41)
        Me.ProcessDataFilesButton.Name = "ProcessDataFilesButton"
        Me.ProcessDataFilesButton.Size = New System.Drawing.Size(148, 23)
        Me.ProcessDataFilesButton.TabIndex = 18
        Me.ProcessDataFilesButton.Text = "Reprocess data files"
        Me.ProcessDataFilesButton.UseVisualStyleBackColor = True
        '
        'StepSixText
        '
        Me.StepSixText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.StepSixText.Location = New System.Drawing.Point(6, 6)
        Me.StepSixText.Name = "StepSixText"
        Me.StepSixText.Size = New System.Drawing.Size(642, 38)
        Me.StepSixText.TabIndex = 19
        Me.StepSixText.Text = resources.GetString("StepSixText.Text")
        '
        'OverwriteSnapshotButton
        '
        Me.OverwriteSnapshotButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OverwriteSnapshotButton.Location = New System.Drawing.Point(399, 47)
        Me.OverwriteSnapshotButton.Name = "OverwriteSnapshotButton"
        Me.OverwriteSnapshotButton.Size = New System.Drawing.Size(249, 23)
        Me.OverwriteSnapshotButton.TabIndex = 20
        Me.OverwriteSnapshotButton.Text = "Update snapshots && save progress"
        Me.OverwriteSnapshotButton.UseVisualStyleBackColor = True
        '
        'CodeMappingTabControl
        '
        Me.CodeMappingTabControl.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CodeMappingTabControl.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.CodeMappingTabControl.Controls.Add(Me.StepOneTab)
        Me.CodeMappingTabControl.Controls.Add(Me.StepTwoTab)
        Me.CodeMappingTabControl.Controls.Add(Me.StepThreeTab)
        Me.CodeMappingTabControl.Controls.Add(Me.StepFourTab)
        Me.CodeMappingTabControl.Controls.Add(Me.StepFiveTab)
        Me.CodeMappingTabControl.Location = New System.Drawing.Point(12, 12)
        Me.CodeMappingTabControl.Name = "CodeMappingTabControl"
        Me.CodeMappingTabControl.SelectedIndex = 0
        Me.CodeMappingTabControl.Size = New System.Drawing.Size(664, 210)
        Me.CodeMappingTabControl.TabIndex = 21
        '
        'StepOneTab
        '
        Me.StepOneTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StepOneTab.Controls.Add(Me.CodeMappingInstructions)
        Me.StepOneTab.Controls.Add(Me.OpenBacLink)
        Me.StepOneTab.Controls.Add(Me.StepTwoText)
        Me.StepOneTab.Location = New System.Drawing.Point(4, 25)
        Me.StepOneTab.Name = "StepOneTab"
        Me.StepOneTab.Padding = New System.Windows.Forms.Padding(3)
        Me.StepOneTab.Size = New System.Drawing.Size(656, 181)
        Me.StepOneTab.TabIndex = 0
        Me.StepOneTab.Text = "Step 1"
        Me.StepOneTab.UseVisualStyleBackColor = True
        '
        'StepTwoTab
        '
        Me.StepTwoTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StepTwoTab.Controls.Add(Me.ProductionDataFileTemplateTexbBox)
        Me.StepTwoTab.Controls.Add(Me.DataFileTemplateLabel)
        Me.StepTwoTab.Controls.Add(Me.CreateBackup_InputFolderBrowseButton)
        Me.StepTwoTab.Controls.Add(Me.ProductionOutputDirectoryBrowseButton)
        Me.StepTwoTab.Controls.Add(Me.StepThreeText)
        Me.StepTwoTab.Controls.Add(Me.ProductionDataFolderTextBox)
        Me.StepTwoTab.Controls.Add(Me.ProductionDataFileLabel)
        Me.StepTwoTab.Controls.Add(Me.CreateProductionFileBackup)
        Me.StepTwoTab.Controls.Add(Me.ProductionBackupOutputFolderTextBox)
        Me.StepTwoTab.Controls.Add(Me.BackupOutputFolderLabel)
        Me.StepTwoTab.Location = New System.Drawing.Point(4, 25)
        Me.StepTwoTab.Name = "StepTwoTab"
        Me.StepTwoTab.Padding = New System.Windows.Forms.Padding(3)
        Me.StepTwoTab.Size = New System.Drawing.Size(656, 181)
        Me.StepTwoTab.TabIndex = 1
        Me.StepTwoTab.Text = "Step 2"
        Me.StepTwoTab.UseVisualStyleBackColor = True
        '
        'ProductionDataFileTemplateTexbBox
        '
        Me.ProductionDataFileTemplateTexbBox.Location = New System.Drawing.Point(110, 62)
        Me.ProductionDataFileTemplateTexbBox.Name = "ProductionDataFileTemplateTexbBox"
        Me.ProductionDataFileTemplateTexbBox.Size = New System.Drawing.Size(163, 20)
        Me.ProductionDataFileTemplateTexbBox.TabIndex = 19
        '
        'DataFileTemplateLabel
        '
        Me.DataFileTemplateLabel.AutoSize = True
        Me.DataFileTemplateLabel.Location = New System.Drawing.Point(6, 65)
        Me.DataFileTemplateLabel.Name = "DataFileTemplateLabel"
        Me.DataFileTemplateLabel.Size = New System.Drawing.Size(89, 13)
        Me.DataFileTemplateLabel.TabIndex = 18
        Me.DataFileTemplateLabel.Text = "Data file template"
        '
        'CreateBackup_InputFolderBrowseButton
        '
        Me.CreateBackup_InputFolderBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CreateBackup_InputFolderBrowseButton.Location = New System.Drawing.Point(573, 33)
        Me.CreateBackup_InputFolderBrowseButton.Name = "CreateBackup_InputFolderBrowseButton"
        Me.CreateBackup_InputFolderBrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.CreateBackup_InputFolderBrowseButton.TabIndex = 17
        Me.CreateBackup_InputFolderBrowseButton.Text = "Browse"
        Me.CreateBackup_InputFolderBrowseButton.UseVisualStyleBackColor = True
        '
        'ProductionOutputDirectoryBrowseButton
        '
        Me.ProductionOutputDirectoryBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProductionOutputDirectoryBrowseButton.Location = New System.Drawing.Point(573, 86)
        Me.ProductionOutputDirectoryBrowseButton.Name = "ProductionOutputDirectoryBrowseButton"
        Me.ProductionOutputDirectoryBrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.ProductionOutputDirectoryBrowseButton.TabIndex = 16
        Me.ProductionOutputDirectoryBrowseButton.Text = "Browse"
        Me.ProductionOutputDirectoryBrowseButton.UseVisualStyleBackColor = True
        '
        'StepThreeTab
        '
        Me.StepThreeTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StepThreeTab.Controls.Add(Me.SnapshotBrowseForFolderButton)
        Me.StepThreeTab.Controls.Add(Me.SnapshotFolderTextBox)
        Me.StepThreeTab.Controls.Add(Me.SnapshotLabel)
        Me.StepThreeTab.Controls.Add(Me.StepFourText)
        Me.StepThreeTab.Controls.Add(Me.RestoreSnapshotsButton)
        Me.StepThreeTab.Location = New System.Drawing.Point(4, 25)
        Me.StepThreeTab.Name = "StepThreeTab"
        Me.StepThreeTab.Padding = New System.Windows.Forms.Padding(3)
        Me.StepThreeTab.Size = New System.Drawing.Size(656, 181)
        Me.StepThreeTab.TabIndex = 2
        Me.StepThreeTab.Text = "Step 3"
        Me.StepThreeTab.UseVisualStyleBackColor = True
        '
        'StepFourTab
        '
        Me.StepFourTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StepFourTab.Controls.Add(Me.RestoreProductionBackupButton)
        Me.StepFourTab.Controls.Add(Me.StepFiveText)
        Me.StepFourTab.Controls.Add(Me.PreviousCodeMappingDate)
        Me.StepFourTab.Controls.Add(Me.PreviousCodeMappingDateLabel)
        Me.StepFourTab.Controls.Add(Me.ProcessDataFilesButton)
        Me.StepFourTab.Location = New System.Drawing.Point(4, 25)
        Me.StepFourTab.Name = "StepFourTab"
        Me.StepFourTab.Padding = New System.Windows.Forms.Padding(3)
        Me.StepFourTab.Size = New System.Drawing.Size(656, 181)
        Me.StepFourTab.TabIndex = 3
        Me.StepFourTab.Text = "Step 4"
        Me.StepFourTab.UseVisualStyleBackColor = True
        '
        'RestoreProductionBackupButton
        '
        Me.RestoreProductionBackupButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RestoreProductionBackupButton.Enabled = False
        Me.RestoreProductionBackupButton.ForeColor = System.Drawing.Color.Red
        Me.RestoreProductionBackupButton.Location = New System.Drawing.Point(6, 150)
        Me.RestoreProductionBackupButton.Name = "RestoreProductionBackupButton"
        Me.RestoreProductionBackupButton.Size = New System.Drawing.Size(188, 23)
        Me.RestoreProductionBackupButton.TabIndex = 19
        Me.RestoreProductionBackupButton.Text = "Restore production backup"
        Me.RestoreProductionBackupButton.UseVisualStyleBackColor = True
        '
        'StepFiveTab
        '
        Me.StepFiveTab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.StepFiveTab.Controls.Add(Me.StepSixText)
        Me.StepFiveTab.Controls.Add(Me.OverwriteSnapshotButton)
        Me.StepFiveTab.Location = New System.Drawing.Point(4, 25)
        Me.StepFiveTab.Name = "StepFiveTab"
        Me.StepFiveTab.Padding = New System.Windows.Forms.Padding(3)
        Me.StepFiveTab.Size = New System.Drawing.Size(656, 181)
        Me.StepFiveTab.TabIndex = 4
        Me.StepFiveTab.Text = "Step 5"
        Me.StepFiveTab.UseVisualStyleBackColor = True
        '
        'SnapshotLabel
        '
        Me.SnapshotLabel.AutoSize = True
        Me.SnapshotLabel.Location = New System.Drawing.Point(6, 79)
        Me.SnapshotLabel.Name = "SnapshotLabel"
        Me.SnapshotLabel.Size = New System.Drawing.Size(81, 13)
        Me.SnapshotLabel.TabIndex = 17
        Me.SnapshotLabel.Text = "Snapshot folder"
        '
        'SnapshotFolderTextBox
        '
        Me.SnapshotFolderTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SnapshotFolderTextBox.Location = New System.Drawing.Point(93, 76)
        Me.SnapshotFolderTextBox.Name = "SnapshotFolderTextBox"
        Me.SnapshotFolderTextBox.ReadOnly = True
        Me.SnapshotFolderTextBox.Size = New System.Drawing.Size(474, 20)
        Me.SnapshotFolderTextBox.TabIndex = 18
        '
        'SnapshotBrowseForFolderButton
        '
        Me.SnapshotBrowseForFolderButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SnapshotBrowseForFolderButton.Location = New System.Drawing.Point(573, 74)
        Me.SnapshotBrowseForFolderButton.Name = "SnapshotBrowseForFolderButton"
        Me.SnapshotBrowseForFolderButton.Size = New System.Drawing.Size(75, 23)
        Me.SnapshotBrowseForFolderButton.TabIndex = 19
        Me.SnapshotBrowseForFolderButton.Text = "Browse"
        Me.SnapshotBrowseForFolderButton.UseVisualStyleBackColor = True
        '
        'CodeMappingAssistant
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(688, 264)
        Me.Controls.Add(Me.CodeMappingTabControl)
        Me.Controls.Add(Me.SaveSettingsButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(704, 253)
        Me.Name = "CodeMappingAssistant"
        Me.Text = "Code mapping assistant"
        Me.CodeMappingTabControl.ResumeLayout(False)
        Me.StepOneTab.ResumeLayout(False)
        Me.StepOneTab.PerformLayout()
        Me.StepTwoTab.ResumeLayout(False)
        Me.StepTwoTab.PerformLayout()
        Me.StepThreeTab.ResumeLayout(False)
        Me.StepThreeTab.PerformLayout()
        Me.StepFourTab.ResumeLayout(False)
        Me.StepFourTab.PerformLayout()
        Me.StepFiveTab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents PreviousCodeMappingDate As DateTimePicker
    Friend WithEvents PreviousCodeMappingDateLabel As Label
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents SaveSettingsButton As Button
    Friend WithEvents ProductionDataFileLabel As Label
    Friend WithEvents ProductionDataFolderTextBox As TextBox
    Friend WithEvents RestoreSnapshotsButton As Button
    Friend WithEvents CodeMappingInstructions As Label
    Friend WithEvents OpenBacLink As LinkLabel
    Friend WithEvents StepTwoText As Label
    Friend WithEvents StepThreeText As Label
    Friend WithEvents CreateProductionFileBackup As Button
    Friend WithEvents ProductionBackupOutputFolderTextBox As TextBox
    Friend WithEvents BackupOutputFolderLabel As Label
    Friend WithEvents StepFourText As Label
    Friend WithEvents StepFiveText As Label
    Friend WithEvents ProcessDataFilesButton As Button
    Friend WithEvents StepSixText As Label
    Friend WithEvents OverwriteSnapshotButton As Button
    Friend WithEvents CodeMappingTabControl As TabControl
    Friend WithEvents StepOneTab As TabPage
    Friend WithEvents StepTwoTab As TabPage
    Friend WithEvents StepThreeTab As TabPage
    Friend WithEvents StepFourTab As TabPage
    Friend WithEvents StepFiveTab As TabPage
    Friend WithEvents RestoreProductionBackupButton As Button
    Friend WithEvents ProductionOutputDirectoryBrowseButton As Button
    Friend WithEvents CreateBackup_InputFolderBrowseButton As Button
    Friend WithEvents ProductionDataFileTemplateTexbBox As TextBox
    Friend WithEvents DataFileTemplateLabel As Label
    Friend WithEvents SnapshotBrowseForFolderButton As Button
    Friend WithEvents SnapshotFolderTextBox As TextBox
    Friend WithEvents SnapshotLabel As Label
End Class

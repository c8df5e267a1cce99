<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DHIS2AdditionalInputDialog
    Inherits FormTemplate

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ParentLevelNumericUpDown = New System.Windows.Forms.NumericUpDown()
        Me.ParentLevelNumberLabel = New System.Windows.Forms.Label()
        Me.MetadataBrowseButton = New System.Windows.Forms.Button()
        Me.MetadataOutputFileLabel = New System.Windows.Forms.Label()
        Me.MetadataOutputFileTextBox = New System.Windows.Forms.TextBox()
        Me.OutputFile1BrowseButton = New System.Windows.Forms.Button()
        Me.OutputFile1TextBox = New System.Windows.Forms.TextBox()
        Me.OutputFile1Label = New System.Windows.Forms.Label()
        Me.ParentOrgUnitUIDTextBox = New System.Windows.Forms.TextBox()
        Me.OrgUnitLabel = New System.Windows.Forms.Label()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OutputFile2BrowseButton = New System.Windows.Forms.Button()
        Me.OutputFile2TextBox = New System.Windows.Forms.TextBox()
        Me.OutputFile2Label = New System.Windows.Forms.Label()
        Me.OutputFile3BrowseButton = New System.Windows.Forms.Button()
        Me.OutputFile3TextBox = New System.Windows.Forms.TextBox()
        Me.OutputFile3Label = New System.Windows.Forms.Label()
        Me.OutputDataFile2Panel = New System.Windows.Forms.Panel()
        Me.OutputDataFile3Panel = New System.Windows.Forms.Panel()
        CType(Me.ParentLevelNumericUpDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OutputDataFile2Panel.SuspendLayout()
        Me.OutputDataFile3Panel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ParentLevelNumericUpDown
        '
        Me.ParentLevelNumericUpDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParentLevelNumericUpDown.Location = New System.Drawing.Point(356, 38)
        Me.ParentLevelNumericUpDown.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.ParentLevelNumericUpDown.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.ParentLevelNumericUpDown.Name = "ParentLevelNumericUpDown"
        Me.ParentLevelNumericUpDown.Size = New System.Drawing.Size(106, 20)
        Me.ParentLevelNumericUpDown.TabIndex = 1
        Me.ParentLevelNumericUpDown.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'ParentLevelNumberLabel
        '
        Me.ParentLevelNumberLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParentLevelNumberLabel.Location = New System.Drawing.Point(12, 40)
        Me.ParentLevelNumberLabel.Name = "ParentLevelNumberLabel"
        Me.ParentLevelNumberLabel.Size = New System.Drawing.Size(338, 18)
        Me.ParentLevelNumberLabel.TabIndex = 5
        Me.ParentLevelNumberLabel.Text = "Parent organisational unit level"
        '
        'MetadataBrowseButton
        '
        Me.MetadataBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetadataBrowseButton.Location = New System.Drawing.Point(468, 246)
        Me.MetadataBrowseButton.Name = "MetadataBrowseButton"
        Me.MetadataBrowseButton.Size = New System.Drawing.Size(106, 23)
        Me.MetadataBrowseButton.TabIndex = 7
        Me.MetadataBrowseButton.Text = "&Browse"
        Me.MetadataBrowseButton.UseVisualStyleBackColor = True
        '
        'MetadataOutputFileLabel
        '
        Me.MetadataOutputFileLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetadataOutputFileLabel.Location = New System.Drawing.Point(12, 227)
        Me.MetadataOutputFileLabel.Name = "MetadataOutputFileLabel"
        Me.MetadataOutputFileLabel.Size = New System.Drawing.Size(562, 18)
        Me.MetadataOutputFileLabel.TabIndex = 0
        Me.MetadataOutputFileLabel.Text = "Metadata file output"
        '
        'MetadataOutputFileTextBox
        '
        Me.MetadataOutputFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MetadataOutputFileTextBox.Location = New System.Drawing.Point(12, 248)
        Me.MetadataOutputFileTextBox.Name = "MetadataOutputFileTextBox"
        Me.MetadataOutputFileTextBox.Size = New System.Drawing.Size(450, 20)
        Me.MetadataOutputFileTextBox.TabIndex = 6
        '
        'OutputFile1BrowseButton
        '
        Me.OutputFile1BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile1BrowseButton.Location = New System.Drawing.Point(468, 81)
        Me.OutputFile1BrowseButton.Name = "OutputFile1BrowseButton"
        Me.OutputFile1BrowseButton.Size = New System.Drawing.Size(106, 23)
        Me.OutputFile1BrowseButton.TabIndex = 3
        Me.OutputFile1BrowseButton.Text = "&Browse"
        Me.OutputFile1BrowseButton.UseVisualStyleBackColor = True
        '
        'OutputFile1TextBox
        '
        Me.OutputFile1TextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile1TextBox.Location = New System.Drawing.Point(12, 83)
        Me.OutputFile1TextBox.Name = "OutputFile1TextBox"
        Me.OutputFile1TextBox.Size = New System.Drawing.Size(450, 20)
        Me.OutputFile1TextBox.TabIndex = 2
        '
        'OutputFile1Label
        '
        Me.OutputFile1Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile1Label.Location = New System.Drawing.Point(12, 61)
        Me.OutputFile1Label.Name = "OutputFile1Label"
        Me.OutputFile1Label.Size = New System.Drawing.Size(562, 19)
        Me.OutputFile1Label.TabIndex = 3
        Me.OutputFile1Label.Text = "Data file output"
        '
        'ParentOrgUnitUIDTextBox
        '
        Me.ParentOrgUnitUIDTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParentOrgUnitUIDTextBox.Location = New System.Drawing.Point(356, 12)
        Me.ParentOrgUnitUIDTextBox.MaxLength = 11
        Me.ParentOrgUnitUIDTextBox.Name = "ParentOrgUnitUIDTextBox"
        Me.ParentOrgUnitUIDTextBox.Size = New System.Drawing.Size(106, 20)
        Me.ParentOrgUnitUIDTextBox.TabIndex = 0
        '
        'OrgUnitLabel
        '
        Me.OrgUnitLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrgUnitLabel.Location = New System.Drawing.Point(12, 15)
        Me.OrgUnitLabel.Name = "OrgUnitLabel"
        Me.OrgUnitLabel.Size = New System.Drawing.Size(338, 18)
        Me.OrgUnitLabel.TabIndex = 0
        Me.OrgUnitLabel.Text = "Parent organisational unit UID"
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(356, 278)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(106, 23)
        Me.OkButton.TabIndex = 8
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(468, 278)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(106, 23)
        Me.Cancel_Button.TabIndex = 9
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'OutputFile2BrowseButton
        '
        Me.OutputFile2BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile2BrowseButton.Location = New System.Drawing.Point(465, 26)
        Me.OutputFile2BrowseButton.Name = "OutputFile2BrowseButton"
        Me.OutputFile2BrowseButton.Size = New System.Drawing.Size(106, 23)
        Me.OutputFile2BrowseButton.TabIndex = 1
        Me.OutputFile2BrowseButton.Text = "&Browse"
        Me.OutputFile2BrowseButton.UseVisualStyleBackColor = True
        '
        'OutputFile2TextBox
        '
        Me.OutputFile2TextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile2TextBox.Location = New System.Drawing.Point(9, 28)
        Me.OutputFile2TextBox.Name = "OutputFile2TextBox"
        Me.OutputFile2TextBox.Size = New System.Drawing.Size(450, 20)
        Me.OutputFile2TextBox.TabIndex = 0
        '
        'OutputFile2Label
        '
        Me.OutputFile2Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile2Label.Location = New System.Drawing.Point(9, 6)
        Me.OutputFile2Label.Name = "OutputFile2Label"
        Me.OutputFile2Label.Size = New System.Drawing.Size(562, 19)
        Me.OutputFile2Label.TabIndex = 10
        Me.OutputFile2Label.Text = "Data file output"
        '
        'OutputFile3BrowseButton
        '
        Me.OutputFile3BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile3BrowseButton.Location = New System.Drawing.Point(465, 25)
        Me.OutputFile3BrowseButton.Name = "OutputFile3BrowseButton"
        Me.OutputFile3BrowseButton.Size = New System.Drawing.Size(106, 23)
        Me.OutputFile3BrowseButton.TabIndex = 1
        Me.OutputFile3BrowseButton.Text = "&Browse"
        Me.OutputFile3BrowseButton.UseVisualStyleBackColor = True
        '
        'OutputFile3TextBox
        '
        Me.OutputFile3TextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile3TextBox.Location = New System.Drawing.Point(9, 27)
        Me.OutputFile3TextBox.Name = "OutputFile3TextBox"
        Me.OutputFile3TextBox.Size = New System.Drawing.Size(450, 20)
        Me.OutputFile3TextBox.TabIndex = 0
        '
        'OutputFile3Label
        '
        Me.OutputFile3Label.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputFile3Label.Location = New System.Drawing.Point(9, 5)
        Me.OutputFile3Label.Name = "OutputFile3Label"
        Me.OutputFile3Label.Size = New System.Drawing.Size(562, 19)
        Me.OutputFile3Label.TabIndex = 13
        Me.OutputFile3Label.Text = "Data file output"
        '
        'OutputDataFile2Panel
        '
        Me.OutputDataFile2Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputDataFile2Panel.Controls.Add(Me.OutputFile2Label)
        Me.OutputDataFile2Panel.Controls.Add(Me.OutputFile2TextBox)
        Me.OutputDataFile2Panel.Controls.Add(Me.OutputFile2BrowseButton)
        Me.OutputDataFile2Panel.Location = New System.Drawing.Point(3, 110)
        Me.OutputDataFile2Panel.Name = "OutputDataFile2Panel"
        Me.OutputDataFile2Panel.Size = New System.Drawing.Size(580, 54)
        Me.OutputDataFile2Panel.TabIndex = 4
        '
        'OutputDataFile3Panel
        '
        Me.OutputDataFile3Panel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputDataFile3Panel.Controls.Add(Me.OutputFile3Label)
        Me.OutputDataFile3Panel.Controls.Add(Me.OutputFile3TextBox)
        Me.OutputDataFile3Panel.Controls.Add(Me.OutputFile3BrowseButton)
        Me.OutputDataFile3Panel.Location = New System.Drawing.Point(3, 170)
        Me.OutputDataFile3Panel.Name = "OutputDataFile3Panel"
        Me.OutputDataFile3Panel.Size = New System.Drawing.Size(580, 54)
        Me.OutputDataFile3Panel.TabIndex = 5
        '
        'DHIS2AdditionalInputDialog
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(586, 313)
        Me.Controls.Add(Me.OutputDataFile3Panel)
        Me.Controls.Add(Me.OutputDataFile2Panel)
        Me.Controls.Add(Me.OutputFile1Label)
        Me.Controls.Add(Me.OutputFile1TextBox)
        Me.Controls.Add(Me.OutputFile1BrowseButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.MetadataBrowseButton)
        Me.Controls.Add(Me.ParentLevelNumericUpDown)
        Me.Controls.Add(Me.MetadataOutputFileLabel)
        Me.Controls.Add(Me.MetadataOutputFileTextBox)
        Me.Controls.Add(Me.ParentLevelNumberLabel)
        Me.Controls.Add(Me.OrgUnitLabel)
        Me.Controls.Add(Me.ParentOrgUnitUIDTextBox)
        Me.MinimumSize = New System.Drawing.Size(602, 352)
        Me.Name = "DHIS2AdditionalInputDialog"
        Me.Text = "DHIS2"
        CType(Me.ParentLevelNumericUpDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OutputDataFile2Panel.ResumeLayout(False)
        Me.OutputDataFile2Panel.PerformLayout()
        Me.OutputDataFile3Panel.ResumeLayout(False)
        Me.OutputDataFile3Panel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ParentLevelNumericUpDown As NumericUpDown
    Friend WithEvents ParentLevelNumberLabel As Label
    Friend WithEvents MetadataBrowseButton As Button
    Friend WithEvents MetadataOutputFileLabel As Label
    Friend WithEvents MetadataOutputFileTextBox As TextBox
    Friend WithEvents OutputFile1BrowseButton As Button
    Friend WithEvents OutputFile1TextBox As TextBox
    Friend WithEvents OutputFile1Label As Label
    Friend WithEvents ParentOrgUnitUIDTextBox As TextBox
    Friend WithEvents OrgUnitLabel As Label
    Friend WithEvents OkButton As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents OutputFile2BrowseButton As Button
    Friend WithEvents OutputFile2TextBox As TextBox
    Friend WithEvents OutputFile2Label As Label
    Friend WithEvents OutputFile3BrowseButton As Button
    Friend WithEvents OutputFile3TextBox As TextBox
    Friend WithEvents OutputFile3Label As Label
    Friend WithEvents OutputDataFile2Panel As Panel
    Friend WithEvents OutputDataFile3Panel As Panel
End Class

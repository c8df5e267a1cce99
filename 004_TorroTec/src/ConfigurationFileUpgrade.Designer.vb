<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConfigurationFileUpgrade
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
        Me.FileOriginLabel = New System.Windows.Forms.Label()
        Me.FileOriginComboBox = New System.Windows.Forms.ComboBox()
        Me.CodePageLabel = New System.Windows.Forms.Label()
        Me.CodePageComboBox = New System.Windows.Forms.ComboBox()
        Me.SampleText = New System.Windows.Forms.TextBox()
        Me.UpgradeButton = New System.Windows.Forms.Button()
        Me.InstructionsLabel = New System.Windows.Forms.Label()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.AdditionalInformationLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.SuspendLayout()
        '
        'FileOriginLabel
        '
        Me.FileOriginLabel.AutoSize = True
        Me.FileOriginLabel.Location = New System.Drawing.Point(12, 60)
        Me.FileOriginLabel.Name = "FileOriginLabel"
        Me.FileOriginLabel.Size = New System.Drawing.Size(51, 13)
        Me.FileOriginLabel.TabIndex = 0
        Me.FileOriginLabel.Text = "File origin"
        '
        'FileOriginComboBox
        '
        Me.FileOriginComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FileOriginComboBox.FormattingEnabled = True
        Me.FileOriginComboBox.Location = New System.Drawing.Point(15, 76)
        Me.FileOriginComboBox.Name = "FileOriginComboBox"
        Me.FileOriginComboBox.Size = New System.Drawing.Size(125, 21)
        Me.FileOriginComboBox.TabIndex = 1
        '
        'CodePageLabel
        '
        Me.CodePageLabel.AutoSize = True
        Me.CodePageLabel.Location = New System.Drawing.Point(143, 60)
        Me.CodePageLabel.Name = "CodePageLabel"
        Me.CodePageLabel.Size = New System.Drawing.Size(70, 13)
        Me.CodePageLabel.TabIndex = 2
        Me.CodePageLabel.Text = "Character set"
        '
        'CodePageComboBox
        '
        Me.CodePageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CodePageComboBox.FormattingEnabled = True
        Me.CodePageComboBox.Location = New System.Drawing.Point(146, 76)
        Me.CodePageComboBox.Name = "CodePageComboBox"
        Me.CodePageComboBox.Size = New System.Drawing.Size(188, 21)
        Me.CodePageComboBox.TabIndex = 3
        '
        'SampleText
        '
        Me.SampleText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SampleText.BackColor = System.Drawing.Color.White
        Me.SampleText.Location = New System.Drawing.Point(15, 103)
        Me.SampleText.Multiline = True
        Me.SampleText.Name = "SampleText"
        Me.SampleText.ReadOnly = True
        Me.SampleText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SampleText.Size = New System.Drawing.Size(591, 273)
        Me.SampleText.TabIndex = 4
        Me.SampleText.WordWrap = False
        '
        'UpgradeButton
        '
        Me.UpgradeButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UpgradeButton.Location = New System.Drawing.Point(312, 382)
        Me.UpgradeButton.Name = "UpgradeButton"
        Me.UpgradeButton.Size = New System.Drawing.Size(144, 23)
        Me.UpgradeButton.TabIndex = 5
        Me.UpgradeButton.Text = "Upgrade"
        Me.UpgradeButton.UseVisualStyleBackColor = True
        '
        'InstructionsLabel
        '
        Me.InstructionsLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstructionsLabel.Location = New System.Drawing.Point(12, 9)
        Me.InstructionsLabel.Name = "InstructionsLabel"
        Me.InstructionsLabel.Size = New System.Drawing.Size(594, 51)
        Me.InstructionsLabel.TabIndex = 6
        Me.InstructionsLabel.Text = "The file includes letters that are not in the standard Latin alphabet for English." &
    " If the text does not display correctly, change the ""File origin"" and the ""Chara" &
    "cter set""."
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(462, 382)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(144, 23)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'AdditionalInformationLinkLabel
        '
        Me.AdditionalInformationLinkLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdditionalInformationLinkLabel.Location = New System.Drawing.Point(340, 79)
        Me.AdditionalInformationLinkLabel.Name = "AdditionalInformationLinkLabel"
        Me.AdditionalInformationLinkLabel.Size = New System.Drawing.Size(266, 13)
        Me.AdditionalInformationLinkLabel.TabIndex = 8
        Me.AdditionalInformationLinkLabel.TabStop = True
        Me.AdditionalInformationLinkLabel.Text = "Additional information"
        Me.AdditionalInformationLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'ConfigurationFileUpgrade
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(618, 417)
        Me.Controls.Add(Me.AdditionalInformationLinkLabel)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.InstructionsLabel)
        Me.Controls.Add(Me.UpgradeButton)
        Me.Controls.Add(Me.SampleText)
        Me.Controls.Add(Me.CodePageComboBox)
        Me.Controls.Add(Me.CodePageLabel)
        Me.Controls.Add(Me.FileOriginComboBox)
        Me.Controls.Add(Me.FileOriginLabel)
        Me.Name = "ConfigurationFileUpgrade"
        Me.Text = "Configuration file upgrade"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FileOriginLabel As Label
    Friend WithEvents FileOriginComboBox As ComboBox
    Friend WithEvents CodePageLabel As Label
    Friend WithEvents CodePageComboBox As ComboBox
    Friend WithEvents SampleText As TextBox
    Friend WithEvents UpgradeButton As Button
    Friend WithEvents InstructionsLabel As Label
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents AdditionalInformationLinkLabel As LinkLabel
End Class

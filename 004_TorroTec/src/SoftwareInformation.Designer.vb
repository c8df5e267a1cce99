<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SoftwareInformation
Inherits FormTemplate

	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents CloseButton As System.Windows.Forms.Button
	Public WithEvents TechnicalSupportLabel As System.Windows.Forms.Label
	Public WithEvents BuildDateLabel As System.Windows.Forms.Label
	Public WithEvents SoftwareTitle2Label As System.Windows.Forms.Label
	Public WithEvents SwitzerlandLabel As System.Windows.Forms.Label
	Public WithEvents AntimicrobialDrugResistanceLabel As System.Windows.Forms.Label
	Public WithEvents WhoLabel As System.Windows.Forms.Label
	Public WithEvents WhoAddressLabel As System.Windows.Forms.Label
	Public WithEvents MicrobiologyLabLabel As System.Windows.Forms.Label
	Public WithEvents DrsDorroTroAndJalvetraLabel As System.Windows.Forms.Label
	Public WithEvents WhoCollaboratingCentreLabel As System.Windows.Forms.Label
	Public WithEvents UnitedStatesLabel As System.Windows.Forms.Label
	Public WithEvents GalroviaLabel As System.Windows.Forms.Label
	Public WithEvents GalroviaAddressLabel As System.Windows.Forms.Label
	Public WithEvents GalroviaAddress2Label As System.Windows.Forms.Label
	Public WithEvents EmailLabel As System.Windows.Forms.Label
	Public WithEvents SoftwareTitleLabel As System.Windows.Forms.Label
	Public WithEvents CopyrightLabel As System.Windows.Forms.Label
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.TechnicalSupportLabel = New System.Windows.Forms.Label()
        Me.BuildDateLabel = New System.Windows.Forms.Label()
        Me.SoftwareTitle2Label = New System.Windows.Forms.Label()
        Me.SwitzerlandLabel = New System.Windows.Forms.Label()
        Me.AntimicrobialDrugResistanceLabel = New System.Windows.Forms.Label()
        Me.WhoLabel = New System.Windows.Forms.Label()
        Me.WhoAddressLabel = New System.Windows.Forms.Label()
        Me.MicrobiologyLabLabel = New System.Windows.Forms.Label()
        Me.DrsDorroTroAndJalvetraLabel = New System.Windows.Forms.Label()
        Me.WhoCollaboratingCentreLabel = New System.Windows.Forms.Label()
        Me.UnitedStatesLabel = New System.Windows.Forms.Label()
        Me.GalroviaLabel = New System.Windows.Forms.Label()
        Me.GalroviaAddressLabel = New System.Windows.Forms.Label()
        Me.GalroviaAddress2Label = New System.Windows.Forms.Label()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.SoftwareTitleLabel = New System.Windows.Forms.Label()
        Me.CopyrightLabel = New System.Windows.Forms.Label()
        Me.CALNEVIODotOrgLink = New System.Windows.Forms.LinkLabel()
        Me.WHOLink = New System.Windows.Forms.LinkLabel()
        Me.BuildNumberTextBox = New System.Windows.Forms.Label()
        Me.DrDorrotroEmail = New System.Windows.Forms.LinkLabel()
        Me.DrJalvetraEmail = New System.Windows.Forms.LinkLabel()
        Me.HelpEmail = New System.Windows.Forms.LinkLabel()
        Me.Architecture = New System.Windows.Forms.Label()
        Me.ExePathLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.BackColor = System.Drawing.SystemColors.Control
        Me.CloseButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Font = Me.Font
        Me.CloseButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CloseButton.Location = New System.Drawing.Point(653, 266)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CloseButton.Size = New System.Drawing.Size(73, 23)
        Me.CloseButton.TabIndex = 0
        Me.CloseButton.Text = "&OK"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'TechnicalSupportLabel
        '
        Me.TechnicalSupportLabel.BackColor = System.Drawing.Color.Transparent
        Me.TechnicalSupportLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TechnicalSupportLabel.Font = Me.Font
        Me.TechnicalSupportLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.TechnicalSupportLabel.Location = New System.Drawing.Point(11, 228)
        Me.TechnicalSupportLabel.Name = "_Label1_6"
        Me.TechnicalSupportLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TechnicalSupportLabel.Size = New System.Drawing.Size(97, 19)
        Me.TechnicalSupportLabel.TabIndex = 26
        Me.TechnicalSupportLabel.Text = "Technical support"
        '
        'BuildDateLabel
        '
        Me.BuildDateLabel.BackColor = System.Drawing.Color.Transparent
        Me.BuildDateLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.BuildDateLabel.Font = Me.Font
        Me.BuildDateLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.BuildDateLabel.Location = New System.Drawing.Point(399, 224)
        Me.BuildDateLabel.Name = "lblCompileDate"
        Me.BuildDateLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.BuildDateLabel.Size = New System.Drawing.Size(165, 16)
        Me.BuildDateLabel.TabIndex = 22
        Me.BuildDateLabel.Text = "Build date"
        '
        'SoftwareTitle2Label
        '
        Me.SoftwareTitle2Label.BackColor = System.Drawing.Color.Transparent
        Me.SoftwareTitle2Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.SoftwareTitle2Label.Font = Me.Font
        Me.SoftwareTitle2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SoftwareTitle2Label.Location = New System.Drawing.Point(399, 197)
        Me.SoftwareTitle2Label.Name = "_Label1_25"
        Me.SoftwareTitle2Label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SoftwareTitle2Label.Size = New System.Drawing.Size(92, 16)
        Me.SoftwareTitle2Label.TabIndex = 21
        Me.SoftwareTitle2Label.Text = "Software title"
        '
        'SwitzerlandLabel
        '
        Me.SwitzerlandLabel.BackColor = System.Drawing.Color.Transparent
        Me.SwitzerlandLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SwitzerlandLabel.Font = Me.Font
        Me.SwitzerlandLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SwitzerlandLabel.Location = New System.Drawing.Point(399, 104)
        Me.SwitzerlandLabel.Name = "_Label1_24"
        Me.SwitzerlandLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SwitzerlandLabel.Size = New System.Drawing.Size(257, 16)
        Me.SwitzerlandLabel.TabIndex = 20
        Me.SwitzerlandLabel.Text = "Switzerland"
        '
        'AntimicrobialDrugResistanceLabel
        '
        Me.AntimicrobialDrugResistanceLabel.BackColor = System.Drawing.Color.Transparent
        Me.AntimicrobialDrugResistanceLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AntimicrobialDrugResistanceLabel.Font = Me.Font
        Me.AntimicrobialDrugResistanceLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AntimicrobialDrugResistanceLabel.Location = New System.Drawing.Point(399, 62)
        Me.AntimicrobialDrugResistanceLabel.Name = "_Label1_3"
        Me.AntimicrobialDrugResistanceLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AntimicrobialDrugResistanceLabel.Size = New System.Drawing.Size(337, 18)
        Me.AntimicrobialDrugResistanceLabel.TabIndex = 19
        Me.AntimicrobialDrugResistanceLabel.Text = "Antimicrobial Drug Resistance"
        '
        'WhoLabel
        '
        Me.WhoLabel.BackColor = System.Drawing.Color.Transparent
        Me.WhoLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.WhoLabel.Font = Me.Font
        Me.WhoLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WhoLabel.Location = New System.Drawing.Point(399, 49)
        Me.WhoLabel.Name = "_Label1_1"
        Me.WhoLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WhoLabel.Size = New System.Drawing.Size(293, 16)
        Me.WhoLabel.TabIndex = 18
        Me.WhoLabel.Text = "World Health Organization"
        '
        'WhoAddressLabel
        '
        Me.WhoAddressLabel.BackColor = System.Drawing.Color.Transparent
        Me.WhoAddressLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.WhoAddressLabel.Font = Me.Font
        Me.WhoAddressLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WhoAddressLabel.Location = New System.Drawing.Point(399, 91)
        Me.WhoAddressLabel.Name = "_Label1_5"
        Me.WhoAddressLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WhoAddressLabel.Size = New System.Drawing.Size(257, 16)
        Me.WhoAddressLabel.TabIndex = 17
        Me.WhoAddressLabel.Text = "1211 Geneva 27"
        '
        'MicrobiologyLabLabel
        '
        Me.MicrobiologyLabLabel.BackColor = System.Drawing.Color.Transparent
        Me.MicrobiologyLabLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.MicrobiologyLabLabel.Font = Me.Font
        Me.MicrobiologyLabLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.MicrobiologyLabLabel.Location = New System.Drawing.Point(11, 114)
        Me.MicrobiologyLabLabel.Name = "_Label1_20"
        Me.MicrobiologyLabLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.MicrobiologyLabLabel.Size = New System.Drawing.Size(257, 15)
        Me.MicrobiologyLabLabel.TabIndex = 16
        Me.MicrobiologyLabLabel.Text = "Microbiology Laboratory"
        '
        'DrsDorroTroAndJalvetraLabel
        '
        Me.DrsDorroTroAndJalvetraLabel.BackColor = System.Drawing.Color.Transparent
        Me.DrsDorroTroAndJalvetraLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DrsDorroTroAndJalvetraLabel.Font = Me.Font
        Me.DrsDorroTroAndJalvetraLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DrsDorroTroAndJalvetraLabel.Location = New System.Drawing.Point(11, 46)
        Me.DrsDorroTroAndJalvetraLabel.Name = "_Label1_11"
        Me.DrsDorroTroAndJalvetraLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DrsDorroTroAndJalvetraLabel.Size = New System.Drawing.Size(261, 16)
        Me.DrsDorroTroAndJalvetraLabel.TabIndex = 15
        Me.DrsDorroTroAndJalvetraLabel.Text = "Alex Sample, Chris Sample"
        '
        'WhoCollaboratingCentreLabel
        '
        Me.WhoCollaboratingCentreLabel.BackColor = System.Drawing.Color.Transparent
        Me.WhoCollaboratingCentreLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.WhoCollaboratingCentreLabel.Font = Me.Font
        Me.WhoCollaboratingCentreLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.WhoCollaboratingCentreLabel.Location = New System.Drawing.Point(11, 62)
        Me.WhoCollaboratingCentreLabel.Name = "_Label1_17"
        Me.WhoCollaboratingCentreLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.WhoCollaboratingCentreLabel.Size = New System.Drawing.Size(344, 37)
        Me.WhoCollaboratingCentreLabel.TabIndex = 14
        Me.WhoCollaboratingCentreLabel.Text = "WHO Collaborating Centre for the Surveillance of Antimicrobial Resistance"
        '
        'UnitedStatesLabel
        '
        Me.UnitedStatesLabel.BackColor = System.Drawing.Color.Transparent
        Me.UnitedStatesLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.UnitedStatesLabel.Font = Me.Font
        Me.UnitedStatesLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UnitedStatesLabel.Location = New System.Drawing.Point(11, 160)
        Me.UnitedStatesLabel.Name = "_Label1_12"
        Me.UnitedStatesLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.UnitedStatesLabel.Size = New System.Drawing.Size(257, 15)
        Me.UnitedStatesLabel.TabIndex = 13
        Me.UnitedStatesLabel.Text = "United States"
        '
        'GalroviaLabel
        '
        Me.GalroviaLabel.BackColor = System.Drawing.Color.Transparent
        Me.GalroviaLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.GalroviaLabel.Font = Me.Font
        Me.GalroviaLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GalroviaLabel.Location = New System.Drawing.Point(11, 99)
        Me.GalroviaLabel.Name = "_Label1_10"
        Me.GalroviaLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GalroviaLabel.Size = New System.Drawing.Size(225, 16)
        Me.GalroviaLabel.TabIndex = 12
        Me.GalroviaLabel.Text = "Example Teaching Hospital"
        '
        'GalroviaAddressLabel
        '
        Me.GalroviaAddressLabel.BackColor = System.Drawing.Color.Transparent
        Me.GalroviaAddressLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.GalroviaAddressLabel.Font = Me.Font
        Me.GalroviaAddressLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GalroviaAddressLabel.Location = New System.Drawing.Point(11, 131)
        Me.GalroviaAddressLabel.Name = "_Label1_9"
        Me.GalroviaAddressLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GalroviaAddressLabel.Size = New System.Drawing.Size(257, 13)
        Me.GalroviaAddressLabel.TabIndex = 11
        Me.GalroviaAddressLabel.Text = "1 Example Street"
        '
        'GalroviaAddress2Label
        '
        Me.GalroviaAddress2Label.BackColor = System.Drawing.Color.Transparent
        Me.GalroviaAddress2Label.Cursor = System.Windows.Forms.Cursors.Default
        Me.GalroviaAddress2Label.Font = Me.Font
        Me.GalroviaAddress2Label.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GalroviaAddress2Label.Location = New System.Drawing.Point(11, 144)
        Me.GalroviaAddress2Label.Name = "_Label1_8"
        Me.GalroviaAddress2Label.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.GalroviaAddress2Label.Size = New System.Drawing.Size(257, 15)
        Me.GalroviaAddress2Label.TabIndex = 10
        Me.GalroviaAddress2Label.Text = "Example City, EX  00000"
        '
        'EmailLabel
        '
        Me.EmailLabel.BackColor = System.Drawing.Color.Transparent
        Me.EmailLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.EmailLabel.Font = Me.Font
        Me.EmailLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EmailLabel.Location = New System.Drawing.Point(11, 187)
        Me.EmailLabel.Name = "_Label1_14"
        Me.EmailLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EmailLabel.Size = New System.Drawing.Size(97, 31)
        Me.EmailLabel.TabIndex = 4
        Me.EmailLabel.Text = "e-mail"
        '
        'SoftwareTitleLabel
        '
        Me.SoftwareTitleLabel.BackColor = System.Drawing.Color.Transparent
        Me.SoftwareTitleLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.SoftwareTitleLabel.Font = Me.Font
        Me.SoftwareTitleLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SoftwareTitleLabel.Location = New System.Drawing.Point(307, 7)
        Me.SoftwareTitleLabel.Name = "SoftwareTitleLabel"
        Me.SoftwareTitleLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SoftwareTitleLabel.Size = New System.Drawing.Size(125, 19)
        Me.SoftwareTitleLabel.TabIndex = 2
        Me.SoftwareTitleLabel.Text = "Software title"
        Me.SoftwareTitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CopyrightLabel
        '
        Me.CopyrightLabel.BackColor = System.Drawing.Color.Transparent
        Me.CopyrightLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.CopyrightLabel.Font = Me.Font
        Me.CopyrightLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.CopyrightLabel.Location = New System.Drawing.Point(399, 182)
        Me.CopyrightLabel.Name = "lblCopyright"
        Me.CopyrightLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.CopyrightLabel.Size = New System.Drawing.Size(268, 16)
        Me.CopyrightLabel.TabIndex = 1
        Me.CopyrightLabel.Text = "Copyright"
        '
        'CALNEVIODotOrgLink
        '
        Me.CALNEVIODotOrgLink.AutoSize = True
        Me.CALNEVIODotOrgLink.Font = Me.Font
        Me.CALNEVIODotOrgLink.Location = New System.Drawing.Point(399, 131)
        Me.CALNEVIODotOrgLink.Name = "CALNEVIODotOrgLink"
        Me.CALNEVIODotOrgLink.Size = New System.Drawing.Size(87, 13)
        Me.CALNEVIODotOrgLink.TabIndex = 27
        Me.CALNEVIODotOrgLink.TabStop = True
        Me.CALNEVIODotOrgLink.Text = "www.software.example"
        '
        'WHOLink
        '
        Me.WHOLink.AutoSize = True
        Me.WHOLink.Font = Me.Font
        Me.WHOLink.Location = New System.Drawing.Point(399, 146)
        Me.WHOLink.Name = "WHOLink"
        Me.WHOLink.Size = New System.Drawing.Size(217, 13)
        Me.WHOLink.TabIndex = 28
        Me.WHOLink.TabStop = True
        Me.WHOLink.Text = "World Health Organization's CALNEVIO page"
        '
        'BuildNumberTextBox
        '
        Me.BuildNumberTextBox.AutoSize = True
        Me.BuildNumberTextBox.Font = Me.Font
        Me.BuildNumberTextBox.Location = New System.Drawing.Point(399, 240)
        Me.BuildNumberTextBox.Name = "BuildNumberTextBox"
        Me.BuildNumberTextBox.Size = New System.Drawing.Size(68, 13)
        Me.BuildNumberTextBox.TabIndex = 29
        Me.BuildNumberTextBox.Text = "Build number"
        '
        'DrDorrotroEmail
        '
        Me.DrDorrotroEmail.AutoSize = True
        Me.DrDorrotroEmail.Font = Me.Font
        Me.DrDorrotroEmail.Location = New System.Drawing.Point(112, 190)
        Me.DrDorrotroEmail.Name = "DrDorrotroEmail"
        Me.DrDorrotroEmail.Size = New System.Drawing.Size(250, 13)
        Me.DrDorrotroEmail.TabIndex = 30
        Me.DrDorrotroEmail.TabStop = True
        Me.DrDorrotroEmail.Text = "Dr. Alex Sample (asample@lab.example)"
        '
        'DrJalvetraEmail
        '
        Me.DrJalvetraEmail.AutoSize = True
        Me.DrJalvetraEmail.Font = Me.Font
        Me.DrJalvetraEmail.Location = New System.Drawing.Point(112, 204)
        Me.DrJalvetraEmail.Name = "DrJalvetraEmail"
        Me.DrJalvetraEmail.Size = New System.Drawing.Size(191, 13)
        Me.DrJalvetraEmail.TabIndex = 31
        Me.DrJalvetraEmail.TabStop = True
        Me.DrJalvetraEmail.Text = "Dr. Chris Sample (csample@software.example)"
        '
        'HelpEmail
        '
        Me.HelpEmail.AutoSize = True
        Me.HelpEmail.Font = Me.Font
        Me.HelpEmail.Location = New System.Drawing.Point(112, 228)
        Me.HelpEmail.Name = "HelpEmail"
        Me.HelpEmail.Size = New System.Drawing.Size(91, 13)
        Me.HelpEmail.TabIndex = 32
        Me.HelpEmail.TabStop = True
        Me.HelpEmail.Text = "help@software.example"
        '
        'Architecture
        '
        Me.Architecture.Location = New System.Drawing.Point(399, 256)
        Me.Architecture.Name = "Architecture"
        Me.Architecture.Size = New System.Drawing.Size(165, 17)
        Me.Architecture.TabIndex = 33
        Me.Architecture.Text = "32 or 64 bits"
        '
        'ExePathLabel
        '
        Me.ExePathLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ExePathLabel.AutoSize = True
        Me.ExePathLabel.Location = New System.Drawing.Point(11, 271)
        Me.ExePathLabel.Name = "ExePathLabel"
        Me.ExePathLabel.Size = New System.Drawing.Size(145, 13)
        Me.ExePathLabel.TabIndex = 34
        Me.ExePathLabel.Text = "C:\CALNEVIO\CALNEVIO.exe"
        '
        'SoftwareInformation
        '
        Me.AcceptButton = Me.CloseButton
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(738, 300)
        Me.Controls.Add(Me.ExePathLabel)
        Me.Controls.Add(Me.Architecture)
        Me.Controls.Add(Me.HelpEmail)
        Me.Controls.Add(Me.DrJalvetraEmail)
        Me.Controls.Add(Me.DrDorrotroEmail)
        Me.Controls.Add(Me.BuildNumberTextBox)
        Me.Controls.Add(Me.WHOLink)
        Me.Controls.Add(Me.CALNEVIODotOrgLink)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.TechnicalSupportLabel)
        Me.Controls.Add(Me.BuildDateLabel)
        Me.Controls.Add(Me.SoftwareTitle2Label)
        Me.Controls.Add(Me.SwitzerlandLabel)
        Me.Controls.Add(Me.AntimicrobialDrugResistanceLabel)
        Me.Controls.Add(Me.WhoLabel)
        Me.Controls.Add(Me.WhoAddressLabel)
        Me.Controls.Add(Me.MicrobiologyLabLabel)
        Me.Controls.Add(Me.DrsDorroTroAndJalvetraLabel)
        Me.Controls.Add(Me.WhoCollaboratingCentreLabel)
        Me.Controls.Add(Me.UnitedStatesLabel)
        Me.Controls.Add(Me.GalroviaLabel)
        Me.Controls.Add(Me.GalroviaAddressLabel)
        Me.Controls.Add(Me.GalroviaAddress2Label)
        Me.Controls.Add(Me.EmailLabel)
        Me.Controls.Add(Me.SoftwareTitleLabel)
        Me.Controls.Add(Me.CopyrightLabel)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = Me.Font
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Location = New System.Drawing.Point(88, 90)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(754, 339)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(754, 339)
        Me.Name = "SoftwareInformation"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "About"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CALNEVIODotOrgLink As System.Windows.Forms.LinkLabel
    Friend WithEvents WHOLink As System.Windows.Forms.LinkLabel
    Friend WithEvents BuildNumberTextBox As Label
    Friend WithEvents DrDorrotroEmail As LinkLabel
    Friend WithEvents DrJalvetraEmail As LinkLabel
    Friend WithEvents HelpEmail As LinkLabel
    Friend WithEvents Architecture As Label
    Friend WithEvents ExePathLabel As Label
End Class

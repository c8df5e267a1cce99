<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EMailConfiguration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EMailConfiguration))
        Me.EnableEmailCheckbox = New System.Windows.Forms.CheckBox()
        Me.EmailPanel = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.CodeNotificationInterval = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SmtpPasswordTextBox = New System.Windows.Forms.TextBox()
        Me.SmtpUsernameTextbox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SmtpPort = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SmtpHostTextbox = New System.Windows.Forms.TextBox()
        Me.NotifyOnNewCodesAddresses = New System.Windows.Forms.TextBox()
        Me.NotifyOnNewCodesCheckbox = New System.Windows.Forms.CheckBox()
        Me.NotifyOnErrorsAddresses = New System.Windows.Forms.TextBox()
        Me.NotifyOnErrorCheckbox = New System.Windows.Forms.CheckBox()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SaveButton = New System.Windows.Forms.Button()
        Me.TestSettingsButton = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SendingEmailAddressTextBox = New System.Windows.Forms.TextBox()
        Me.UseSslEncryptionCheckbox = New System.Windows.Forms.CheckBox()
        Me.EmailPanel.SuspendLayout()
        CType(Me.CodeNotificationInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SmtpPort, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'EnableEmailCheckbox
        '
        Me.EnableEmailCheckbox.AutoSize = True
        Me.EnableEmailCheckbox.Checked = True
        Me.EnableEmailCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableEmailCheckbox.Location = New System.Drawing.Point(13, 13)
        Me.EnableEmailCheckbox.Name = "EnableEmailCheckbox"
        Me.EnableEmailCheckbox.Size = New System.Drawing.Size(145, 17)
        Me.EnableEmailCheckbox.TabIndex = 0
        Me.EnableEmailCheckbox.Text = "Enable email notifications"
        Me.EnableEmailCheckbox.UseVisualStyleBackColor = True
        '
        'EmailPanel
        '
        Me.EmailPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.EmailPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.EmailPanel.Controls.Add(Me.UseSslEncryptionCheckbox)
        Me.EmailPanel.Controls.Add(Me.Label6)
        Me.EmailPanel.Controls.Add(Me.SendingEmailAddressTextBox)
        Me.EmailPanel.Controls.Add(Me.Label5)
        Me.EmailPanel.Controls.Add(Me.CodeNotificationInterval)
        Me.EmailPanel.Controls.Add(Me.Label4)
        Me.EmailPanel.Controls.Add(Me.SmtpPasswordTextBox)
        Me.EmailPanel.Controls.Add(Me.Label3)
        Me.EmailPanel.Controls.Add(Me.SmtpUsernameTextbox)
        Me.EmailPanel.Controls.Add(Me.Label2)
        Me.EmailPanel.Controls.Add(Me.SmtpPort)
        Me.EmailPanel.Controls.Add(Me.Label1)
        Me.EmailPanel.Controls.Add(Me.SmtpHostTextbox)
        Me.EmailPanel.Controls.Add(Me.NotifyOnNewCodesAddresses)
        Me.EmailPanel.Controls.Add(Me.NotifyOnNewCodesCheckbox)
        Me.EmailPanel.Controls.Add(Me.NotifyOnErrorsAddresses)
        Me.EmailPanel.Controls.Add(Me.NotifyOnErrorCheckbox)
        Me.EmailPanel.Location = New System.Drawing.Point(12, 36)
        Me.EmailPanel.Name = "EmailPanel"
        Me.EmailPanel.Size = New System.Drawing.Size(718, 239)
        Me.EmailPanel.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 13)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "New code notify interval"
        '
        'CodeNotificationInterval
        '
        Me.CodeNotificationInterval.Location = New System.Drawing.Point(135, 210)
        Me.CodeNotificationInterval.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.CodeNotificationInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.CodeNotificationInterval.Name = "CodeNotificationInterval"
        Me.CodeNotificationInterval.Size = New System.Drawing.Size(58, 20)
        Me.CodeNotificationInterval.TabIndex = 12
        Me.CodeNotificationInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 164)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "SMTP Password"
        '
        'SmtpPasswordTextBox
        '
        Me.SmtpPasswordTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SmtpPasswordTextBox.Location = New System.Drawing.Point(135, 161)
        Me.SmtpPasswordTextBox.Name = "SmtpPasswordTextBox"
        Me.SmtpPasswordTextBox.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.SmtpPasswordTextBox.Size = New System.Drawing.Size(207, 20)
        Me.SmtpPasswordTextBox.TabIndex = 10
        Me.SmtpPasswordTextBox.UseSystemPasswordChar = True
        '
        'SmtpUsernameTextbox
        '
        Me.SmtpUsernameTextbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SmtpUsernameTextbox.Location = New System.Drawing.Point(135, 135)
        Me.SmtpUsernameTextbox.Name = "SmtpUsernameTextbox"
        Me.SmtpUsernameTextbox.Size = New System.Drawing.Size(207, 20)
        Me.SmtpUsernameTextbox.TabIndex = 8
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "SMTP port"
        '
        'SmtpPort
        '
        Me.SmtpPort.Location = New System.Drawing.Point(135, 108)
        Me.SmtpPort.Maximum = New Decimal(New Integer() {65535, 0, 0, 0})
        Me.SmtpPort.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.SmtpPort.Name = "SmtpPort"
        Me.SmtpPort.Size = New System.Drawing.Size(58, 20)
        Me.SmtpPort.TabIndex = 6
        Me.SmtpPort.Value = New Decimal(New Integer() {25, 0, 0, 0})
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 84)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "SMTP host"
        '
        'SmtpHostTextbox
        '
        Me.SmtpHostTextbox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SmtpHostTextbox.Location = New System.Drawing.Point(135, 81)
        Me.SmtpHostTextbox.Name = "SmtpHostTextbox"
        Me.SmtpHostTextbox.Size = New System.Drawing.Size(207, 20)
        Me.SmtpHostTextbox.TabIndex = 5
        '
        'NotifyOnNewCodesAddresses
        '
        Me.NotifyOnNewCodesAddresses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NotifyOnNewCodesAddresses.Location = New System.Drawing.Point(135, 29)
        Me.NotifyOnNewCodesAddresses.Name = "NotifyOnNewCodesAddresses"
        Me.NotifyOnNewCodesAddresses.Size = New System.Drawing.Size(578, 20)
        Me.NotifyOnNewCodesAddresses.TabIndex = 3
        '
        'NotifyOnNewCodesCheckbox
        '
        Me.NotifyOnNewCodesCheckbox.AutoSize = True
        Me.NotifyOnNewCodesCheckbox.Checked = True
        Me.NotifyOnNewCodesCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NotifyOnNewCodesCheckbox.Location = New System.Drawing.Point(3, 31)
        Me.NotifyOnNewCodesCheckbox.Name = "NotifyOnNewCodesCheckbox"
        Me.NotifyOnNewCodesCheckbox.Size = New System.Drawing.Size(126, 17)
        Me.NotifyOnNewCodesCheckbox.TabIndex = 2
        Me.NotifyOnNewCodesCheckbox.Text = "Notify on new codes:"
        Me.NotifyOnNewCodesCheckbox.UseVisualStyleBackColor = True
        '
        'NotifyOnErrorsAddresses
        '
        Me.NotifyOnErrorsAddresses.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NotifyOnErrorsAddresses.Location = New System.Drawing.Point(135, 3)
        Me.NotifyOnErrorsAddresses.Name = "NotifyOnErrorsAddresses"
        Me.NotifyOnErrorsAddresses.Size = New System.Drawing.Size(578, 20)
        Me.NotifyOnErrorsAddresses.TabIndex = 1
        '
        'NotifyOnErrorCheckbox
        '
        Me.NotifyOnErrorCheckbox.AutoSize = True
        Me.NotifyOnErrorCheckbox.Checked = True
        Me.NotifyOnErrorCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NotifyOnErrorCheckbox.Location = New System.Drawing.Point(3, 5)
        Me.NotifyOnErrorCheckbox.Name = "NotifyOnErrorCheckbox"
        Me.NotifyOnErrorCheckbox.Size = New System.Drawing.Size(100, 17)
        Me.NotifyOnErrorCheckbox.TabIndex = 0
        Me.NotifyOnErrorCheckbox.Text = "Notify on errors:"
        Me.NotifyOnErrorCheckbox.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.Location = New System.Drawing.Point(660, 281)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(70, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'SaveButton
        '
        Me.SaveButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveButton.Location = New System.Drawing.Point(579, 281)
        Me.SaveButton.Name = "SaveButton"
        Me.SaveButton.Size = New System.Drawing.Size(75, 23)
        Me.SaveButton.TabIndex = 3
        Me.SaveButton.Text = "Save"
        Me.SaveButton.UseVisualStyleBackColor = True
        '
        'TestSettingsButton
        '
        Me.TestSettingsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TestSettingsButton.Location = New System.Drawing.Point(12, 281)
        Me.TestSettingsButton.Name = "TestSettingsButton"
        Me.TestSettingsButton.Size = New System.Drawing.Size(146, 23)
        Me.TestSettingsButton.TabIndex = 12
        Me.TestSettingsButton.Text = "Send test email"
        Me.TestSettingsButton.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 138)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "SMTP Username"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 58)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(113, 13)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "Sending email address"
        '
        'SendingEmailAddressTextBox
        '
        Me.SendingEmailAddressTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SendingEmailAddressTextBox.Location = New System.Drawing.Point(135, 55)
        Me.SendingEmailAddressTextBox.Name = "SendingEmailAddressTextBox"
        Me.SendingEmailAddressTextBox.Size = New System.Drawing.Size(207, 20)
        Me.SendingEmailAddressTextBox.TabIndex = 4
        '
        'UseSslEncryptionCheckbox
        '
        Me.UseSslEncryptionCheckbox.AutoSize = True
        Me.UseSslEncryptionCheckbox.Checked = True
        Me.UseSslEncryptionCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.UseSslEncryptionCheckbox.Location = New System.Drawing.Point(135, 187)
        Me.UseSslEncryptionCheckbox.Name = "UseSslEncryptionCheckbox"
        Me.UseSslEncryptionCheckbox.Size = New System.Drawing.Size(120, 17)
        Me.UseSslEncryptionCheckbox.TabIndex = 11
        Me.UseSslEncryptionCheckbox.Text = "Use SSL encryption"
        Me.UseSslEncryptionCheckbox.UseVisualStyleBackColor = True
        '
        'EMailConfiguration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(742, 316)
        Me.Controls.Add(Me.TestSettingsButton)
        Me.Controls.Add(Me.SaveButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.EmailPanel)
        Me.Controls.Add(Me.EnableEmailCheckbox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(758, 355)
        Me.Name = "EMailConfiguration"
        Me.Text = "Email configuration"
        Me.EmailPanel.ResumeLayout(False)
        Me.EmailPanel.PerformLayout()
        CType(Me.CodeNotificationInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.SmtpPort, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EnableEmailCheckbox As CheckBox
    Friend WithEvents EmailPanel As Panel
    Friend WithEvents NotifyOnErrorsAddresses As TextBox
    Friend WithEvents NotifyOnErrorCheckbox As CheckBox
    Friend WithEvents NotifyOnNewCodesAddresses As TextBox
    Friend WithEvents NotifyOnNewCodesCheckbox As CheckBox
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents SaveButton As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents SmtpHostTextbox As TextBox
    Friend WithEvents SmtpPort As NumericUpDown
    Friend WithEvents Label2 As Label
    Friend WithEvents SmtpUsernameTextbox As TextBox
    Friend WithEvents SmtpPasswordTextBox As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TestSettingsButton As Button
    Friend WithEvents CodeNotificationInterval As NumericUpDown
    Friend WithEvents Label5 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents SendingEmailAddressTextBox As TextBox
    Friend WithEvents UseSslEncryptionCheckbox As CheckBox
End Class

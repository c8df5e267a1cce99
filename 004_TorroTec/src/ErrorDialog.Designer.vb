<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ErrorDialog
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
    Me.OkButton = New System.Windows.Forms.Button()
    Me.YesButton = New System.Windows.Forms.Button()
    Me.SendEmailLinkLabel = New System.Windows.Forms.LinkLabel()
    Me.CancelAnalysisPanel = New System.Windows.Forms.Panel()
    Me.DoYouWantToCancelLabel = New System.Windows.Forms.Label()
    Me.ErrorTextBox = New System.Windows.Forms.TextBox()
    Me.PleaseIncludeConfigLabel = New System.Windows.Forms.Label()
    Me.ConfigFilePathLabel = New System.Windows.Forms.Label()
    Me.CancelAnalysisPanel.SuspendLayout()
    Me.SuspendLayout()
    '
    'OkButton
    '
    Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
    Me.OkButton.Location = New System.Drawing.Point(518, 459)
    Me.OkButton.Name = "OkButton"
    Me.OkButton.Size = New System.Drawing.Size(131, 23)
    Me.OkButton.TabIndex = 3
    Me.OkButton.Text = "&OK"
    Me.OkButton.UseVisualStyleBackColor = True
    '
    'YesButton
    '
    Me.YesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
    Me.YesButton.DialogResult = System.Windows.Forms.DialogResult.OK
    Me.YesButton.Location = New System.Drawing.Point(3, 26)
    Me.YesButton.Name = "YesButton"
    Me.YesButton.Size = New System.Drawing.Size(131, 23)
    Me.YesButton.TabIndex = 0
    Me.YesButton.Text = "&Yes"
    Me.YesButton.UseVisualStyleBackColor = True
    '
    'SendEmailLinkLabel
    '
    Me.SendEmailLinkLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.SendEmailLinkLabel.Location = New System.Drawing.Point(9, 397)
    Me.SendEmailLinkLabel.Name = "SendEmailLinkLabel"
    Me.SendEmailLinkLabel.Size = New System.Drawing.Size(207, 13)
    Me.SendEmailLinkLabel.TabIndex = 1
    Me.SendEmailLinkLabel.TabStop = True
    Me.SendEmailLinkLabel.Text = "Report this error message."
    '
    'CancelAnalysisPanel
    '
    Me.CancelAnalysisPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.CancelAnalysisPanel.Controls.Add(Me.DoYouWantToCancelLabel)
    Me.CancelAnalysisPanel.Controls.Add(Me.YesButton)
    Me.CancelAnalysisPanel.Location = New System.Drawing.Point(12, 433)
    Me.CancelAnalysisPanel.Name = "CancelAnalysisPanel"
    Me.CancelAnalysisPanel.Size = New System.Drawing.Size(500, 52)
    Me.CancelAnalysisPanel.TabIndex = 2
    '
    'DoYouWantToCancelLabel
    '
    Me.DoYouWantToCancelLabel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.DoYouWantToCancelLabel.Location = New System.Drawing.Point(3, 5)
    Me.DoYouWantToCancelLabel.Name = "DoYouWantToCancelLabel"
    Me.DoYouWantToCancelLabel.Size = New System.Drawing.Size(494, 18)
    Me.DoYouWantToCancelLabel.TabIndex = 2
    Me.DoYouWantToCancelLabel.Text = "Do you want to cancel the analysis?"
    '
    'ErrorTextBox
    '
    Me.ErrorTextBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ErrorTextBox.CausesValidation = False
    Me.ErrorTextBox.ForeColor = System.Drawing.Color.Black
    Me.ErrorTextBox.Location = New System.Drawing.Point(12, 12)
    Me.ErrorTextBox.Multiline = True
    Me.ErrorTextBox.Name = "ErrorTextBox"
    Me.ErrorTextBox.ReadOnly = True
    Me.ErrorTextBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
    Me.ErrorTextBox.ShortcutsEnabled = False
    Me.ErrorTextBox.Size = New System.Drawing.Size(637, 382)
    Me.ErrorTextBox.TabIndex = 0
    '
    'PleaseIncludeConfigLabel
    '
    Me.PleaseIncludeConfigLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.PleaseIncludeConfigLabel.Location = New System.Drawing.Point(222, 397)
    Me.PleaseIncludeConfigLabel.Name = "PleaseIncludeConfigLabel"
    Me.PleaseIncludeConfigLabel.Size = New System.Drawing.Size(427, 15)
    Me.PleaseIncludeConfigLabel.TabIndex = 4
    Me.PleaseIncludeConfigLabel.Text = "Please attach your configuration file to the email."
    '
    'ConfigFilePathLabel
    '
    Me.ConfigFilePathLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ConfigFilePathLabel.Location = New System.Drawing.Point(222, 417)
    Me.ConfigFilePathLabel.Name = "ConfigFilePathLabel"
    Me.ConfigFilePathLabel.Size = New System.Drawing.Size(427, 15)
    Me.ConfigFilePathLabel.TabIndex = 5
    Me.ConfigFilePathLabel.Text = "C:\CALNEVIO\LABWHO.TST"
    '
    'ErrorDialog
    '
    Me.CancelButton = Me.OkButton
    Me.ClientSize = New System.Drawing.Size(661, 497)
    Me.ControlBox = False
    Me.Controls.Add(Me.ConfigFilePathLabel)
    Me.Controls.Add(Me.PleaseIncludeConfigLabel)
    Me.Controls.Add(Me.ErrorTextBox)
    Me.Controls.Add(Me.CancelAnalysisPanel)
    Me.Controls.Add(Me.SendEmailLinkLabel)
    Me.Controls.Add(Me.OkButton)
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "ErrorDialog"
    Me.Text = "Error"
    Me.CancelAnalysisPanel.ResumeLayout(False)
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents OkButton As System.Windows.Forms.Button
  Friend WithEvents YesButton As System.Windows.Forms.Button
  Friend WithEvents SendEmailLinkLabel As System.Windows.Forms.LinkLabel
  Friend WithEvents CancelAnalysisPanel As System.Windows.Forms.Panel
  Friend WithEvents DoYouWantToCancelLabel As System.Windows.Forms.Label
  Friend WithEvents ErrorTextBox As System.Windows.Forms.TextBox
  Friend WithEvents PleaseIncludeConfigLabel As System.Windows.Forms.Label
  Friend WithEvents ConfigFilePathLabel As System.Windows.Forms.Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonitoringSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MonitoringSettings))
        Me.EnableMonitoringCheckbox = New System.Windows.Forms.CheckBox()
        Me.MonitoringPanel = New System.Windows.Forms.Panel()
        Me.BrowseButton = New System.Windows.Forms.Button()
        Me.MonitorDatabasePathTextBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SaveSettingsButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.CreateNewDatabaseButton = New System.Windows.Forms.Button()
        Me.MonitoringPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'EnableMonitoringCheckbox
        '
        Me.EnableMonitoringCheckbox.AutoSize = True
        Me.EnableMonitoringCheckbox.Checked = True
        Me.EnableMonitoringCheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.EnableMonitoringCheckbox.Location = New System.Drawing.Point(12, 12)
        Me.EnableMonitoringCheckbox.Name = "EnableMonitoringCheckbox"
        Me.EnableMonitoringCheckbox.Size = New System.Drawing.Size(96, 17)
        Me.EnableMonitoringCheckbox.TabIndex = 0
        Me.EnableMonitoringCheckbox.Text = "Enable monitor"
        Me.EnableMonitoringCheckbox.UseVisualStyleBackColor = True
        '
        'MonitoringPanel
        '
        Me.MonitoringPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MonitoringPanel.Controls.Add(Me.BrowseButton)
        Me.MonitoringPanel.Controls.Add(Me.MonitorDatabasePathTextBox)
        Me.MonitoringPanel.Controls.Add(Me.Label1)
        Me.MonitoringPanel.Location = New System.Drawing.Point(12, 35)
        Me.MonitoringPanel.Name = "MonitoringPanel"
        Me.MonitoringPanel.Size = New System.Drawing.Size(519, 32)
        Me.MonitoringPanel.TabIndex = 1
        '
        'BrowseButton
        '
        Me.BrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseButton.Location = New System.Drawing.Point(441, 3)
        Me.BrowseButton.Name = "BrowseButton"
        Me.BrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.BrowseButton.TabIndex = 2
        Me.BrowseButton.Text = "Browse"
        Me.BrowseButton.UseVisualStyleBackColor = True
        '
        'MonitorDatabasePathTextBox
        '
        Me.MonitorDatabasePathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MonitorDatabasePathTextBox.Location = New System.Drawing.Point(62, 5)
        Me.MonitorDatabasePathTextBox.Name = "MonitorDatabasePathTextBox"
        Me.MonitorDatabasePathTextBox.ReadOnly = True
        Me.MonitorDatabasePathTextBox.Size = New System.Drawing.Size(373, 20)
        Me.MonitorDatabasePathTextBox.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Database"
        '
        'SaveSettingsButton
        '
        Me.SaveSettingsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveSettingsButton.Location = New System.Drawing.Point(341, 73)
        Me.SaveSettingsButton.Name = "SaveSettingsButton"
        Me.SaveSettingsButton.Size = New System.Drawing.Size(97, 23)
        Me.SaveSettingsButton.TabIndex = 2
        Me.SaveSettingsButton.Text = "Save"
        Me.SaveSettingsButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(444, 73)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(87, 23)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'CreateNewDatabaseButton
        '
        Me.CreateNewDatabaseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CreateNewDatabaseButton.Location = New System.Drawing.Point(12, 73)
        Me.CreateNewDatabaseButton.Name = "CreateNewDatabaseButton"
        Me.CreateNewDatabaseButton.Size = New System.Drawing.Size(198, 23)
        Me.CreateNewDatabaseButton.TabIndex = 4
        Me.CreateNewDatabaseButton.Text = "Create new monitoring database"
        Me.CreateNewDatabaseButton.UseVisualStyleBackColor = True
        '
        'MonitoringSettings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(543, 108)
        Me.Controls.Add(Me.CreateNewDatabaseButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.SaveSettingsButton)
        Me.Controls.Add(Me.MonitoringPanel)
        Me.Controls.Add(Me.EnableMonitoringCheckbox)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(559, 147)
        Me.Name = "MonitoringSettings"
        Me.Text = "Monitoring settings"
        Me.MonitoringPanel.ResumeLayout(False)
        Me.MonitoringPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents EnableMonitoringCheckbox As CheckBox
    Friend WithEvents MonitoringPanel As Panel
    Friend WithEvents BrowseButton As Button
    Friend WithEvents MonitorDatabasePathTextBox As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents SaveSettingsButton As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents CreateNewDatabaseButton As Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutForm))
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.VersionNumberLabel = New System.Windows.Forms.Label()
        Me.VersionNumber = New System.Windows.Forms.Label()
        Me.BitnessLabel = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(102, 36)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(113, 23)
        Me.Cancel_Button.TabIndex = 0
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'VersionNumberLabel
        '
        Me.VersionNumberLabel.Location = New System.Drawing.Point(12, 9)
        Me.VersionNumberLabel.Name = "VersionNumberLabel"
        Me.VersionNumberLabel.Size = New System.Drawing.Size(79, 13)
        Me.VersionNumberLabel.TabIndex = 1
        Me.VersionNumberLabel.Text = "Version:"
        '
        'VersionNumber
        '
        Me.VersionNumber.Location = New System.Drawing.Point(97, 9)
        Me.VersionNumber.Name = "VersionNumber"
        Me.VersionNumber.Size = New System.Drawing.Size(58, 13)
        Me.VersionNumber.TabIndex = 2
        Me.VersionNumber.Text = "0.0.0"
        '
        'BitnessLabel
        '
        Me.BitnessLabel.Location = New System.Drawing.Point(161, 9)
        Me.BitnessLabel.Name = "BitnessLabel"
        Me.BitnessLabel.Size = New System.Drawing.Size(54, 13)
        Me.BitnessLabel.TabIndex = 3
        Me.BitnessLabel.Text = "XX-bit"
        '
        'AboutForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(227, 71)
        Me.Controls.Add(Me.BitnessLabel)
        Me.Controls.Add(Me.VersionNumber)
        Me.Controls.Add(Me.VersionNumberLabel)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(243, 110)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(243, 110)
        Me.Name = "AboutForm"
        Me.Text = "CALNEVIO Automation Tool"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Cancel_Button As Button
    Friend WithEvents VersionNumberLabel As Label
    Friend WithEvents VersionNumber As Label
    Friend WithEvents BitnessLabel As Label
End Class

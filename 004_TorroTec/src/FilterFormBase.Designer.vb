<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterFormBase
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
        Me.DescendingRadioButton = New System.Windows.Forms.RadioButton()
        Me.AscendingRadioButton = New System.Windows.Forms.RadioButton()
        Me.NotSortedRadioButton = New System.Windows.Forms.RadioButton()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'DescendingRadioButton
        '
        Me.DescendingRadioButton.AutoSize = True
        Me.DescendingRadioButton.Location = New System.Drawing.Point(12, 58)
        Me.DescendingRadioButton.Name = "DescendingRadioButton"
        Me.DescendingRadioButton.Size = New System.Drawing.Size(82, 17)
        Me.DescendingRadioButton.TabIndex = 2
        Me.DescendingRadioButton.Text = "Descending"
        Me.DescendingRadioButton.UseVisualStyleBackColor = True
        '
        'AscendingRadioButton
        '
        Me.AscendingRadioButton.AutoSize = True
        Me.AscendingRadioButton.Location = New System.Drawing.Point(12, 35)
        Me.AscendingRadioButton.Name = "AscendingRadioButton"
        Me.AscendingRadioButton.Size = New System.Drawing.Size(75, 17)
        Me.AscendingRadioButton.TabIndex = 1
        Me.AscendingRadioButton.Text = "Ascending"
        Me.AscendingRadioButton.UseVisualStyleBackColor = True
        '
        'NotSortedRadioButton
        '
        Me.NotSortedRadioButton.AutoSize = True
        Me.NotSortedRadioButton.Checked = True
        Me.NotSortedRadioButton.Location = New System.Drawing.Point(12, 12)
        Me.NotSortedRadioButton.Name = "NotSortedRadioButton"
        Me.NotSortedRadioButton.Size = New System.Drawing.Size(74, 17)
        Me.NotSortedRadioButton.TabIndex = 0
        Me.NotSortedRadioButton.TabStop = True
        Me.NotSortedRadioButton.Text = "Not sorted"
        Me.NotSortedRadioButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(141, 83)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(131, 23)
        Me.Cancel_Button.TabIndex = 99
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(9, 83)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(126, 23)
        Me.OkButton.TabIndex = 98
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'FilterFormBase
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(284, 118)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.DescendingRadioButton)
        Me.Controls.Add(Me.AscendingRadioButton)
        Me.Controls.Add(Me.NotSortedRadioButton)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FilterFormBase"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "[Column name]"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected WithEvents DescendingRadioButton As System.Windows.Forms.RadioButton
    Protected WithEvents AscendingRadioButton As System.Windows.Forms.RadioButton
    Protected WithEvents NotSortedRadioButton As System.Windows.Forms.RadioButton
    Protected WithEvents Cancel_Button As System.Windows.Forms.Button
    Protected WithEvents OkButton As System.Windows.Forms.Button
End Class

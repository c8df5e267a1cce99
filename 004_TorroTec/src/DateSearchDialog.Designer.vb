<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DateSearchDialog
    Inherits TorroTec.FilterFormBase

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
        Me.StartDateCheckbox = New System.Windows.Forms.CheckBox()
        Me.StartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.EndDateCheckbox = New System.Windows.Forms.CheckBox()
        Me.SuspendLayout()
        '
        'DescendingRadioButton
        '
        Me.DescendingRadioButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'AscendingRadioButton
        '
        Me.AscendingRadioButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'NotSortedRadioButton
        '
        Me.NotSortedRadioButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Location = New System.Drawing.Point(141, 185)
        Me.Cancel_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(9, 185)
        Me.OkButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'StartDateCheckbox
        '
        Me.StartDateCheckbox.AutoSize = True
        Me.StartDateCheckbox.Location = New System.Drawing.Point(12, 81)
        Me.StartDateCheckbox.Name = "StartDateCheckbox"
        Me.StartDateCheckbox.Size = New System.Drawing.Size(72, 17)
        Me.StartDateCheckbox.TabIndex = 100
        Me.StartDateCheckbox.Text = "Start date"
        Me.StartDateCheckbox.UseVisualStyleBackColor = True
        '
        'StartDatePicker
        '
        Me.StartDatePicker.Enabled = False
        Me.StartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.StartDatePicker.Location = New System.Drawing.Point(37, 104)
        Me.StartDatePicker.Name = "StartDatePicker"
        Me.StartDatePicker.Size = New System.Drawing.Size(98, 20)
        Me.StartDatePicker.TabIndex = 101
        '
        'EndDatePicker
        '
        Me.EndDatePicker.Enabled = False
        Me.EndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.EndDatePicker.Location = New System.Drawing.Point(37, 153)
        Me.EndDatePicker.Name = "EndDatePicker"
        Me.EndDatePicker.Size = New System.Drawing.Size(98, 20)
        Me.EndDatePicker.TabIndex = 103
        '
        'EndDateCheckbox
        '
        Me.EndDateCheckbox.AutoSize = True
        Me.EndDateCheckbox.Location = New System.Drawing.Point(12, 130)
        Me.EndDateCheckbox.Name = "EndDateCheckbox"
        Me.EndDateCheckbox.Size = New System.Drawing.Size(69, 17)
        Me.EndDateCheckbox.TabIndex = 102
        Me.EndDateCheckbox.Text = "End date"
        Me.EndDateCheckbox.UseVisualStyleBackColor = True
        '
        'DateSearchDialog
        '
        Me.ClientSize = New System.Drawing.Size(284, 220)
        Me.Controls.Add(Me.EndDatePicker)
        Me.Controls.Add(Me.EndDateCheckbox)
        Me.Controls.Add(Me.StartDatePicker)
        Me.Controls.Add(Me.StartDateCheckbox)
        Me.MaximumSize = New System.Drawing.Size(300, 259)
        Me.Name = "DateSearchDialog"
        Me.Controls.SetChildIndex(Me.NotSortedRadioButton, 0)
        Me.Controls.SetChildIndex(Me.AscendingRadioButton, 0)
        Me.Controls.SetChildIndex(Me.DescendingRadioButton, 0)
        Me.Controls.SetChildIndex(Me.OkButton, 0)
        Me.Controls.SetChildIndex(Me.Cancel_Button, 0)
        Me.Controls.SetChildIndex(Me.StartDateCheckbox, 0)
        Me.Controls.SetChildIndex(Me.StartDatePicker, 0)
        Me.Controls.SetChildIndex(Me.EndDateCheckbox, 0)
        Me.Controls.SetChildIndex(Me.EndDatePicker, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents StartDateCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents StartDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents EndDateCheckbox As System.Windows.Forms.CheckBox
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EnumeratedFilterDialog
	Inherits FilterFormBase

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		Try
			If disposing AndAlso components IsNot Nothing Then
				components.Dispose()
				Me.FilteringTable.Dispose()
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
        Me.SearchValueListTextBox = New System.Windows.Forms.TextBox()
        Me.FilterOptionsDataGrid = New TorroTec.DoubleBufferedDataGridView()
        CType(Me.FilterOptionsDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Cancel_Button.Location = New System.Drawing.Point(143, 299)
        Me.Cancel_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'OkButton
        '
        Me.OkButton.Location = New System.Drawing.Point(12, 299)
        Me.OkButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        '
        'SearchValueListTextBox
        '
        Me.SearchValueListTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchValueListTextBox.Location = New System.Drawing.Point(12, 81)
        Me.SearchValueListTextBox.Name = "SearchValueListTextBox"
        Me.SearchValueListTextBox.Size = New System.Drawing.Size(262, 20)
        Me.SearchValueListTextBox.TabIndex = 3
        '
        'FilterOptionsDataGrid
        '
        Me.FilterOptionsDataGrid.AllowUserToAddRows = False
        Me.FilterOptionsDataGrid.AllowUserToDeleteRows = False
        Me.FilterOptionsDataGrid.AllowUserToResizeRows = False
        Me.FilterOptionsDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterOptionsDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.FilterOptionsDataGrid.BackgroundColor = System.Drawing.SystemColors.Control
        Me.FilterOptionsDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FilterOptionsDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.FilterOptionsDataGrid.Location = New System.Drawing.Point(12, 107)
        Me.FilterOptionsDataGrid.Name = "FilterOptionsDataGrid"
        Me.FilterOptionsDataGrid.RowHeadersVisible = False
        Me.FilterOptionsDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.FilterOptionsDataGrid.Size = New System.Drawing.Size(262, 186)
        Me.FilterOptionsDataGrid.TabIndex = 4
        '
        'EnumeratedFilterDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(286, 334)
        Me.Controls.Add(Me.SearchValueListTextBox)
        Me.Controls.Add(Me.FilterOptionsDataGrid)
        Me.MinimumSize = New System.Drawing.Size(302, 238)
        Me.Name = "EnumeratedFilterDialog"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Controls.SetChildIndex(Me.NotSortedRadioButton, 0)
        Me.Controls.SetChildIndex(Me.AscendingRadioButton, 0)
        Me.Controls.SetChildIndex(Me.DescendingRadioButton, 0)
        Me.Controls.SetChildIndex(Me.OkButton, 0)
        Me.Controls.SetChildIndex(Me.Cancel_Button, 0)
        Me.Controls.SetChildIndex(Me.FilterOptionsDataGrid, 0)
        Me.Controls.SetChildIndex(Me.SearchValueListTextBox, 0)
        CType(Me.FilterOptionsDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FilterOptionsDataGrid As DoubleBufferedDataGridView
    Friend WithEvents SearchValueListTextBox As TextBox
End Class

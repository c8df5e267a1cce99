<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManualSearchDialog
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
    Me.ManualSearchTextBox = New System.Windows.Forms.TextBox()
    Me.ManualEntriesDataGrid = New TorroTec.DoubleBufferedDataGridView()
    CType(Me.ManualEntriesDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
    Me.Cancel_Button.Location = New System.Drawing.Point(141, 252)
    Me.Cancel_Button.RightToLeft = System.Windows.Forms.RightToLeft.No
    '
    'OkButton
    '
    Me.OkButton.Location = New System.Drawing.Point(9, 252)
    Me.OkButton.RightToLeft = System.Windows.Forms.RightToLeft.No
    '
    'ManualSearchTextBox
    '
    Me.ManualSearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ManualSearchTextBox.Location = New System.Drawing.Point(12, 81)
    Me.ManualSearchTextBox.Name = "ManualSearchTextBox"
    Me.ManualSearchTextBox.Size = New System.Drawing.Size(260, 20)
    Me.ManualSearchTextBox.TabIndex = 3
    '
    'ManualEntriesDataGrid
    '
    Me.ManualEntriesDataGrid.AllowUserToAddRows = False
    Me.ManualEntriesDataGrid.AllowUserToDeleteRows = False
    Me.ManualEntriesDataGrid.AllowUserToResizeRows = False
    Me.ManualEntriesDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.ManualEntriesDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
    Me.ManualEntriesDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.ManualEntriesDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystrokeOrF2
    Me.ManualEntriesDataGrid.Location = New System.Drawing.Point(12, 107)
    Me.ManualEntriesDataGrid.Name = "ManualEntriesDataGrid"
    Me.ManualEntriesDataGrid.RowHeadersVisible = False
    Me.ManualEntriesDataGrid.Size = New System.Drawing.Size(260, 139)
    Me.ManualEntriesDataGrid.TabIndex = 4
    '
    'ManualSearchDialog
    '
    Me.ClientSize = New System.Drawing.Size(284, 287)
    Me.Controls.Add(Me.ManualEntriesDataGrid)
    Me.Controls.Add(Me.ManualSearchTextBox)
    Me.Name = "ManualSearchDialog"
    Me.Controls.SetChildIndex(Me.NotSortedRadioButton, 0)
    Me.Controls.SetChildIndex(Me.AscendingRadioButton, 0)
    Me.Controls.SetChildIndex(Me.DescendingRadioButton, 0)
    Me.Controls.SetChildIndex(Me.OkButton, 0)
    Me.Controls.SetChildIndex(Me.Cancel_Button, 0)
    Me.Controls.SetChildIndex(Me.ManualSearchTextBox, 0)
    Me.Controls.SetChildIndex(Me.ManualEntriesDataGrid, 0)
    CType(Me.ManualEntriesDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents ManualSearchTextBox As System.Windows.Forms.TextBox
  Friend WithEvents ManualEntriesDataGrid As TorroTec.DoubleBufferedDataGridView
End Class

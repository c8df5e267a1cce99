<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DatabaseVisualizer
    Inherits FormTemplate

    Private disposedValue As Boolean

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                If (components IsNot Nothing) Then
                    components.Dispose()
                End If
                RowCountCmd.Dispose()
                TableSelectDataAdapter.Dispose()
                TableSelectCmd.Dispose()
                Connection.Dispose()

                InitialSetupWorker.Dispose()
                DisplayWorker.Dispose()
                FindMatchesWorker.Dispose()
                ReplacementWorker.Dispose()
            End If

            MyBase.Dispose(disposing)
            disposedValue = True
        End If
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.VisualizerDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.PreviousPageLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.NextPageLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.PageNumberLabel = New System.Windows.Forms.Label()
        Me.ResetTableButton = New System.Windows.Forms.Button()
        Me.RowsPerPageComboBox = New System.Windows.Forms.ComboBox()
        Me.RowsPerPageLabel = New System.Windows.Forms.Label()
        Me.FirstPageLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.LastPageLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.FindAndReplaceButton = New System.Windows.Forms.Button()
        CType(Me.VisualizerDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VisualizerDataGrid
        '
        Me.VisualizerDataGrid.AllowUserToAddRows = False
        Me.VisualizerDataGrid.AllowUserToDeleteRows = False
        Me.VisualizerDataGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        Me.VisualizerDataGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle3
        Me.VisualizerDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VisualizerDataGrid.ClipboardCopyMode = System.Windows.Forms.DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.ControlLight
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(2)
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.VisualizerDataGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.VisualizerDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.VisualizerDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.VisualizerDataGrid.EnableHeadersVisualStyles = False
        Me.VisualizerDataGrid.Location = New System.Drawing.Point(12, 33)
        Me.VisualizerDataGrid.Name = "VisualizerDataGrid"
        Me.VisualizerDataGrid.ReadOnly = True
        Me.VisualizerDataGrid.RowHeadersVisible = False
        Me.VisualizerDataGrid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.VisualizerDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.VisualizerDataGrid.Size = New System.Drawing.Size(892, 365)
        Me.VisualizerDataGrid.TabIndex = 4
        Me.VisualizerDataGrid.Visible = False
        '
        'PreviousPageLinkLabel
        '
        Me.PreviousPageLinkLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PreviousPageLinkLabel.Location = New System.Drawing.Point(133, 401)
        Me.PreviousPageLinkLabel.Name = "PreviousPageLinkLabel"
        Me.PreviousPageLinkLabel.Size = New System.Drawing.Size(115, 20)
        Me.PreviousPageLinkLabel.TabIndex = 6
        Me.PreviousPageLinkLabel.TabStop = True
        Me.PreviousPageLinkLabel.Text = "Previous page"
        Me.PreviousPageLinkLabel.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'NextPageLinkLabel
        '
        Me.NextPageLinkLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NextPageLinkLabel.Location = New System.Drawing.Point(668, 401)
        Me.NextPageLinkLabel.Name = "NextPageLinkLabel"
        Me.NextPageLinkLabel.Size = New System.Drawing.Size(115, 20)
        Me.NextPageLinkLabel.TabIndex = 7
        Me.NextPageLinkLabel.TabStop = True
        Me.NextPageLinkLabel.Text = "Next page"
        Me.NextPageLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.NextPageLinkLabel.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'PageNumberLabel
        '
        Me.PageNumberLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PageNumberLabel.Location = New System.Drawing.Point(254, 401)
        Me.PageNumberLabel.Name = "PageNumberLabel"
        Me.PageNumberLabel.Size = New System.Drawing.Size(408, 18)
        Me.PageNumberLabel.TabIndex = 3
        Me.PageNumberLabel.Text = "Rows 0 - 0 of 0     Page 0/0"
        Me.PageNumberLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'ResetTableButton
        '
        Me.ResetTableButton.Enabled = False
        Me.ResetTableButton.Location = New System.Drawing.Point(12, 4)
        Me.ResetTableButton.Name = "ResetTableButton"
        Me.ResetTableButton.Size = New System.Drawing.Size(184, 23)
        Me.ResetTableButton.TabIndex = 0
        Me.ResetTableButton.Text = "Reset table"
        Me.ResetTableButton.UseVisualStyleBackColor = True
        '
        'RowsPerPageComboBox
        '
        Me.RowsPerPageComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowsPerPageComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RowsPerPageComboBox.FormattingEnabled = True
        Me.RowsPerPageComboBox.Items.AddRange(New Object() {"25", "50", "100", "250", "500", "1000"})
        Me.RowsPerPageComboBox.Location = New System.Drawing.Point(823, 6)
        Me.RowsPerPageComboBox.Name = "RowsPerPageComboBox"
        Me.RowsPerPageComboBox.Size = New System.Drawing.Size(81, 21)
        Me.RowsPerPageComboBox.TabIndex = 3
        '
        'RowsPerPageLabel
        '
        Me.RowsPerPageLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RowsPerPageLabel.Location = New System.Drawing.Point(506, 9)
        Me.RowsPerPageLabel.Name = "RowsPerPageLabel"
        Me.RowsPerPageLabel.Size = New System.Drawing.Size(311, 18)
        Me.RowsPerPageLabel.TabIndex = 6
        Me.RowsPerPageLabel.Text = "Rows per page"
        Me.RowsPerPageLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FirstPageLinkLabel
        '
        Me.FirstPageLinkLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FirstPageLinkLabel.Location = New System.Drawing.Point(12, 401)
        Me.FirstPageLinkLabel.Name = "FirstPageLinkLabel"
        Me.FirstPageLinkLabel.Size = New System.Drawing.Size(115, 20)
        Me.FirstPageLinkLabel.TabIndex = 5
        Me.FirstPageLinkLabel.TabStop = True
        Me.FirstPageLinkLabel.Text = "First page"
        Me.FirstPageLinkLabel.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'LastPageLinkLabel
        '
        Me.LastPageLinkLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LastPageLinkLabel.Location = New System.Drawing.Point(789, 401)
        Me.LastPageLinkLabel.Name = "LastPageLinkLabel"
        Me.LastPageLinkLabel.Size = New System.Drawing.Size(115, 20)
        Me.LastPageLinkLabel.TabIndex = 8
        Me.LastPageLinkLabel.TabStop = True
        Me.LastPageLinkLabel.Text = "Last page"
        Me.LastPageLinkLabel.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.LastPageLinkLabel.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'CloseButton
        '
        Me.CloseButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CloseButton.Location = New System.Drawing.Point(202, 4)
        Me.CloseButton.Name = "Cancel_Button"
        Me.CloseButton.Size = New System.Drawing.Size(146, 23)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = "&Close"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'FindAndReplaceButton
        '
        Me.FindAndReplaceButton.Location = New System.Drawing.Point(354, 4)
        Me.FindAndReplaceButton.Name = "FindAndReplaceButton"
        Me.FindAndReplaceButton.Size = New System.Drawing.Size(146, 23)
        Me.FindAndReplaceButton.TabIndex = 2
        Me.FindAndReplaceButton.Text = "Find and replace"
        Me.FindAndReplaceButton.UseVisualStyleBackColor = True
        '
        'DatabaseVisualizer
        '
        Me.CancelButton = Me.CloseButton
        Me.ClientSize = New System.Drawing.Size(916, 430)
        Me.Controls.Add(Me.FindAndReplaceButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.LastPageLinkLabel)
        Me.Controls.Add(Me.FirstPageLinkLabel)
        Me.Controls.Add(Me.RowsPerPageLabel)
        Me.Controls.Add(Me.RowsPerPageComboBox)
        Me.Controls.Add(Me.ResetTableButton)
        Me.Controls.Add(Me.PageNumberLabel)
        Me.Controls.Add(Me.NextPageLinkLabel)
        Me.Controls.Add(Me.PreviousPageLinkLabel)
        Me.Controls.Add(Me.VisualizerDataGrid)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(708, 173)
        Me.Name = "DatabaseVisualizer"
        Me.Text = "View database"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.VisualizerDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents VisualizerDataGrid As DoubleBufferedDataGridView
    Friend WithEvents PreviousPageLinkLabel As LinkLabel
    Friend WithEvents NextPageLinkLabel As LinkLabel
    Friend WithEvents PageNumberLabel As Label
    Friend WithEvents ResetTableButton As Button
    Friend WithEvents RowsPerPageComboBox As ComboBox
    Friend WithEvents RowsPerPageLabel As Label
    Friend WithEvents FirstPageLinkLabel As LinkLabel
    Friend WithEvents LastPageLinkLabel As LinkLabel
    Friend WithEvents CloseButton As Button
    Friend WithEvents FindAndReplaceButton As Button
End Class

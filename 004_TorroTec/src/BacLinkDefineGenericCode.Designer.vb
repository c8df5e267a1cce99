<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BacLinkDefineGenericCode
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.AvailableCodesDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.LocalCodesDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.MainPanel.SuspendLayout()
        CType(Me.AvailableCodesDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalCodesDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainPanel
        '
        Me.MainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainPanel.Controls.Add(Me.AvailableCodesDataGrid)
        Me.MainPanel.Controls.Add(Me.SearchTextBox)
        Me.MainPanel.Controls.Add(Me.SearchLabel)
        Me.MainPanel.Controls.Add(Me.LocalCodesDataGrid)
        Me.MainPanel.Location = New System.Drawing.Point(12, 12)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(651, 435)
        Me.MainPanel.TabIndex = 1
        '
        'AvailableCodesDataGrid
        '
        Me.AvailableCodesDataGrid.AllowUserToAddRows = False
        Me.AvailableCodesDataGrid.AllowUserToDeleteRows = False
        Me.AvailableCodesDataGrid.AllowUserToResizeColumns = False
        Me.AvailableCodesDataGrid.AllowUserToResizeRows = False
        Me.AvailableCodesDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AvailableCodesDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.AvailableCodesDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.AvailableCodesDataGrid.Location = New System.Drawing.Point(3, 156)
        Me.AvailableCodesDataGrid.MultiSelect = False
        Me.AvailableCodesDataGrid.Name = "AvailableCodesDataGrid"
        Me.AvailableCodesDataGrid.ReadOnly = True
        Me.AvailableCodesDataGrid.RowHeadersVisible = False
        Me.AvailableCodesDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.AvailableCodesDataGrid.Size = New System.Drawing.Size(645, 276)
        Me.AvailableCodesDataGrid.TabIndex = 7
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchTextBox.Location = New System.Drawing.Point(91, 130)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Size = New System.Drawing.Size(557, 20)
        Me.SearchTextBox.TabIndex = 4
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(3, 133)
        Me.SearchLabel.Name = "SearchLabel"
        Me.SearchLabel.Size = New System.Drawing.Size(82, 13)
        Me.SearchLabel.TabIndex = 6
        Me.SearchLabel.Text = "Search"
        '
        'LocalCodesDataGrid
        '
        Me.LocalCodesDataGrid.AllowUserToAddRows = False
        Me.LocalCodesDataGrid.AllowUserToDeleteRows = False
        Me.LocalCodesDataGrid.AllowUserToResizeRows = False
        Me.LocalCodesDataGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LocalCodesDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LocalCodesDataGrid.DefaultCellStyle = DataGridViewCellStyle1
        Me.LocalCodesDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.LocalCodesDataGrid.Location = New System.Drawing.Point(3, 3)
        Me.LocalCodesDataGrid.MultiSelect = False
        Me.LocalCodesDataGrid.Name = "LocalCodesDataGrid"
        Me.LocalCodesDataGrid.ReadOnly = True
        Me.LocalCodesDataGrid.RowHeadersVisible = False
        Me.LocalCodesDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.LocalCodesDataGrid.Size = New System.Drawing.Size(645, 121)
        Me.LocalCodesDataGrid.TabIndex = 0
        Me.LocalCodesDataGrid.TabStop = False
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OkButton.Location = New System.Drawing.Point(431, 453)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(113, 23)
        Me.OkButton.TabIndex = 4
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(550, 453)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(113, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'DefineGenericCode
        '
        Me.ClientSize = New System.Drawing.Size(675, 488)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.MainPanel)
        Me.Name = "DefineGenericCode"
        Me.Text = "Define generic code"
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        CType(Me.AvailableCodesDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalCodesDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MainPanel As Panel
    Friend WithEvents SearchTextBox As TextBox
    Friend WithEvents SearchLabel As Label
    Friend WithEvents LocalCodesDataGrid As DoubleBufferedDataGridView
    Friend WithEvents AvailableCodesDataGrid As DoubleBufferedDataGridView
    Friend WithEvents OkButton As Button
    Friend WithEvents Cancel_Button As Button
End Class

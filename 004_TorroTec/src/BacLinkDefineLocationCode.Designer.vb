<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BacLinkDefineLocationCode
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
        Me._fraCodeList_1 = New System.Windows.Forms.GroupBox()
        Me.LocationDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.LocationTypeCodeLabel = New System.Windows.Forms.Label()
        Me.LocationTypeSearchTextBox = New System.Windows.Forms.TextBox()
        Me.DepartmentCodeLabel = New System.Windows.Forms.Label()
        Me.InstitutionCodeLabel = New System.Windows.Forms.Label()
        Me.DepartmentSearchTextBox = New System.Windows.Forms.TextBox()
        Me.InstitutionSearchTextBox = New System.Windows.Forms.TextBox()
        Me.InstitutionComboBox = New System.Windows.Forms.ComboBox()
        Me.LocationTypeComboBox = New System.Windows.Forms.ComboBox()
        Me.DepartmentComboBox = New System.Windows.Forms.ComboBox()
        Me.LocationTypeLabel = New System.Windows.Forms.Label()
        Me.DepartmentLabel = New System.Windows.Forms.Label()
        Me.InstitutionLabel = New System.Windows.Forms.Label()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me._fraCodeList_1.SuspendLayout()
        CType(Me.LocationDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        '_fraCodeList_1
        '
        Me._fraCodeList_1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me._fraCodeList_1.BackColor = System.Drawing.SystemColors.Control
        Me._fraCodeList_1.Controls.Add(Me.LocationDataGrid)
        Me._fraCodeList_1.Controls.Add(Me.LocationTypeCodeLabel)
        Me._fraCodeList_1.Controls.Add(Me.LocationTypeSearchTextBox)
        Me._fraCodeList_1.Controls.Add(Me.DepartmentCodeLabel)
        Me._fraCodeList_1.Controls.Add(Me.InstitutionCodeLabel)
        Me._fraCodeList_1.Controls.Add(Me.DepartmentSearchTextBox)
        Me._fraCodeList_1.Controls.Add(Me.InstitutionSearchTextBox)
        Me._fraCodeList_1.Controls.Add(Me.InstitutionComboBox)
        Me._fraCodeList_1.Controls.Add(Me.LocationTypeComboBox)
        Me._fraCodeList_1.Controls.Add(Me.DepartmentComboBox)
        Me._fraCodeList_1.Controls.Add(Me.LocationTypeLabel)
        Me._fraCodeList_1.Controls.Add(Me.DepartmentLabel)
        Me._fraCodeList_1.Controls.Add(Me.InstitutionLabel)
        Me._fraCodeList_1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me._fraCodeList_1.ForeColor = System.Drawing.SystemColors.ControlText
        Me._fraCodeList_1.Location = New System.Drawing.Point(12, 12)
        Me._fraCodeList_1.Name = "_fraCodeList_1"
        Me._fraCodeList_1.Padding = New System.Windows.Forms.Padding(0)
        Me._fraCodeList_1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me._fraCodeList_1.Size = New System.Drawing.Size(510, 255)
        Me._fraCodeList_1.TabIndex = 1
        Me._fraCodeList_1.TabStop = False
        '
        'LocationDataGrid
        '
        Me.LocationDataGrid.AllowUserToAddRows = False
        Me.LocationDataGrid.AllowUserToDeleteRows = False
        Me.LocationDataGrid.AllowUserToResizeRows = False
        Me.LocationDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LocationDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.LocationDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.LocationDataGrid.Location = New System.Drawing.Point(3, 16)
        Me.LocationDataGrid.MultiSelect = False
        Me.LocationDataGrid.Name = "LocationDataGrid"
        Me.LocationDataGrid.RowHeadersVisible = False
        Me.LocationDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.LocationDataGrid.Size = New System.Drawing.Size(504, 151)
        Me.LocationDataGrid.TabIndex = 0
        '
        'LocationTypeCodeLabel
        '
        Me.LocationTypeCodeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LocationTypeCodeLabel.Location = New System.Drawing.Point(167, 229)
        Me.LocationTypeCodeLabel.Name = "LocationTypeCodeLabel"
        Me.LocationTypeCodeLabel.Size = New System.Drawing.Size(41, 13)
        Me.LocationTypeCodeLabel.TabIndex = 44
        Me.LocationTypeCodeLabel.Text = "[Code]"
        '
        'LocationTypeSearchTextBox
        '
        Me.LocationTypeSearchTextBox.AcceptsReturn = True
        Me.LocationTypeSearchTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LocationTypeSearchTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.LocationTypeSearchTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.LocationTypeSearchTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocationTypeSearchTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LocationTypeSearchTextBox.Location = New System.Drawing.Point(214, 226)
        Me.LocationTypeSearchTextBox.MaxLength = 0
        Me.LocationTypeSearchTextBox.Name = "LocationTypeSearchTextBox"
        Me.LocationTypeSearchTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LocationTypeSearchTextBox.Size = New System.Drawing.Size(50, 20)
        Me.LocationTypeSearchTextBox.TabIndex = 5
        '
        'DepartmentCodeLabel
        '
        Me.DepartmentCodeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DepartmentCodeLabel.Location = New System.Drawing.Point(167, 201)
        Me.DepartmentCodeLabel.Name = "DepartmentCodeLabel"
        Me.DepartmentCodeLabel.Size = New System.Drawing.Size(41, 13)
        Me.DepartmentCodeLabel.TabIndex = 42
        Me.DepartmentCodeLabel.Text = "[Code]"
        '
        'InstitutionCodeLabel
        '
        Me.InstitutionCodeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InstitutionCodeLabel.Location = New System.Drawing.Point(167, 173)
        Me.InstitutionCodeLabel.Name = "InstitutionCodeLabel"
        Me.InstitutionCodeLabel.Size = New System.Drawing.Size(41, 13)
        Me.InstitutionCodeLabel.TabIndex = 41
        Me.InstitutionCodeLabel.Text = "[Code]"
        '
        'DepartmentSearchTextBox
        '
        Me.DepartmentSearchTextBox.AcceptsReturn = True
        Me.DepartmentSearchTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DepartmentSearchTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.DepartmentSearchTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.DepartmentSearchTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DepartmentSearchTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DepartmentSearchTextBox.Location = New System.Drawing.Point(214, 198)
        Me.DepartmentSearchTextBox.MaxLength = 0
        Me.DepartmentSearchTextBox.Name = "DepartmentSearchTextBox"
        Me.DepartmentSearchTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DepartmentSearchTextBox.Size = New System.Drawing.Size(50, 20)
        Me.DepartmentSearchTextBox.TabIndex = 3
        '
        'InstitutionSearchTextBox
        '
        Me.InstitutionSearchTextBox.AcceptsReturn = True
        Me.InstitutionSearchTextBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InstitutionSearchTextBox.BackColor = System.Drawing.SystemColors.Window
        Me.InstitutionSearchTextBox.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.InstitutionSearchTextBox.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstitutionSearchTextBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InstitutionSearchTextBox.Location = New System.Drawing.Point(214, 170)
        Me.InstitutionSearchTextBox.MaxLength = 0
        Me.InstitutionSearchTextBox.Name = "InstitutionSearchTextBox"
        Me.InstitutionSearchTextBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InstitutionSearchTextBox.Size = New System.Drawing.Size(50, 20)
        Me.InstitutionSearchTextBox.TabIndex = 1
        '
        'InstitutionComboBox
        '
        Me.InstitutionComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InstitutionComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.InstitutionComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.InstitutionComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InstitutionComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstitutionComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.InstitutionComboBox.Location = New System.Drawing.Point(270, 170)
        Me.InstitutionComboBox.Name = "InstitutionComboBox"
        Me.InstitutionComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InstitutionComboBox.Size = New System.Drawing.Size(237, 22)
        Me.InstitutionComboBox.TabIndex = 2
        '
        'LocationTypeComboBox
        '
        Me.LocationTypeComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LocationTypeComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.LocationTypeComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.LocationTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LocationTypeComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocationTypeComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.LocationTypeComboBox.Location = New System.Drawing.Point(270, 226)
        Me.LocationTypeComboBox.Name = "LocationTypeComboBox"
        Me.LocationTypeComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LocationTypeComboBox.Size = New System.Drawing.Size(237, 22)
        Me.LocationTypeComboBox.TabIndex = 6
        '
        'DepartmentComboBox
        '
        Me.DepartmentComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DepartmentComboBox.BackColor = System.Drawing.SystemColors.Window
        Me.DepartmentComboBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.DepartmentComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DepartmentComboBox.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DepartmentComboBox.ForeColor = System.Drawing.SystemColors.WindowText
        Me.DepartmentComboBox.Location = New System.Drawing.Point(270, 198)
        Me.DepartmentComboBox.Name = "DepartmentComboBox"
        Me.DepartmentComboBox.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DepartmentComboBox.Size = New System.Drawing.Size(237, 22)
        Me.DepartmentComboBox.TabIndex = 4
        '
        'LocationTypeLabel
        '
        Me.LocationTypeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LocationTypeLabel.BackColor = System.Drawing.SystemColors.Control
        Me.LocationTypeLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.LocationTypeLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LocationTypeLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.LocationTypeLabel.Location = New System.Drawing.Point(3, 229)
        Me.LocationTypeLabel.Name = "LocationTypeLabel"
        Me.LocationTypeLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.LocationTypeLabel.Size = New System.Drawing.Size(143, 19)
        Me.LocationTypeLabel.TabIndex = 40
        Me.LocationTypeLabel.Text = "&Location type"
        '
        'DepartmentLabel
        '
        Me.DepartmentLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DepartmentLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DepartmentLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DepartmentLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DepartmentLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DepartmentLabel.Location = New System.Drawing.Point(3, 201)
        Me.DepartmentLabel.Name = "DepartmentLabel"
        Me.DepartmentLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DepartmentLabel.Size = New System.Drawing.Size(143, 22)
        Me.DepartmentLabel.TabIndex = 37
        Me.DepartmentLabel.Text = "&Department"
        '
        'InstitutionLabel
        '
        Me.InstitutionLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.InstitutionLabel.BackColor = System.Drawing.SystemColors.Control
        Me.InstitutionLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.InstitutionLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InstitutionLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.InstitutionLabel.Location = New System.Drawing.Point(3, 173)
        Me.InstitutionLabel.Name = "InstitutionLabel"
        Me.InstitutionLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.InstitutionLabel.Size = New System.Drawing.Size(143, 22)
        Me.InstitutionLabel.TabIndex = 34
        Me.InstitutionLabel.Text = "&Institution"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(401, 273)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(121, 23)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(274, 273)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(121, 23)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'DefineLocationCode
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(534, 308)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me._fraCodeList_1)
        Me.MinimumSize = New System.Drawing.Size(474, 268)
        Me.Name = "DefineLocationCode"
        Me.Text = "Location"
        Me._fraCodeList_1.ResumeLayout(False)
        Me._fraCodeList_1.PerformLayout()
        CType(Me.LocationDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents _fraCodeList_1 As System.Windows.Forms.GroupBox
    Public WithEvents DepartmentSearchTextBox As System.Windows.Forms.TextBox
    Public WithEvents InstitutionSearchTextBox As System.Windows.Forms.TextBox
    Public WithEvents InstitutionComboBox As System.Windows.Forms.ComboBox
    Public WithEvents LocationTypeComboBox As System.Windows.Forms.ComboBox
    Public WithEvents DepartmentComboBox As System.Windows.Forms.ComboBox
    Public WithEvents LocationTypeLabel As System.Windows.Forms.Label
    Public WithEvents DepartmentLabel As System.Windows.Forms.Label
    Public WithEvents InstitutionLabel As System.Windows.Forms.Label
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents DepartmentCodeLabel As System.Windows.Forms.Label
    Friend WithEvents InstitutionCodeLabel As System.Windows.Forms.Label
    Friend WithEvents LocationTypeCodeLabel As System.Windows.Forms.Label
    Public WithEvents LocationTypeSearchTextBox As System.Windows.Forms.TextBox
    Friend WithEvents LocationDataGrid As TorroTec.DoubleBufferedDataGridView
End Class

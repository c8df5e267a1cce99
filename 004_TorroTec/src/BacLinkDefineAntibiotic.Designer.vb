<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BacLinkDefineAntibiotic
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.TestMethodLabel = New System.Windows.Forms.Label()
        Me.AbxInstructionsLabel = New System.Windows.Forms.Label()
        Me.DiskPotencyMessageLabel = New System.Windows.Forms.Label()
        Me.DiskRadioButton = New System.Windows.Forms.RadioButton()
        Me.MicRadioButton = New System.Windows.Forms.RadioButton()
        Me.ETestRadioButton = New System.Windows.Forms.RadioButton()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.AntibioticsDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.LocalCodesDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.UserDefinedAntibioticButton = New System.Windows.Forms.Button()
        Me.MainPanel.SuspendLayout()
        CType(Me.AntibioticsDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalCodesDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TestMethodLabel
        '
        Me.TestMethodLabel.BackColor = System.Drawing.SystemColors.Control
        Me.TestMethodLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.TestMethodLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TestMethodLabel.ForeColor = System.Drawing.Color.Black
        Me.TestMethodLabel.Location = New System.Drawing.Point(3, 132)
        Me.TestMethodLabel.Name = "TestMethodLabel"
        Me.TestMethodLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TestMethodLabel.Size = New System.Drawing.Size(159, 15)
        Me.TestMethodLabel.TabIndex = 15
        Me.TestMethodLabel.Text = "Test method"
        '
        'AbxInstructionsLabel
        '
        Me.AbxInstructionsLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AbxInstructionsLabel.BackColor = System.Drawing.SystemColors.Control
        Me.AbxInstructionsLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.AbxInstructionsLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AbxInstructionsLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.AbxInstructionsLabel.Location = New System.Drawing.Point(12, 9)
        Me.AbxInstructionsLabel.Name = "AbxInstructionsLabel"
        Me.AbxInstructionsLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.AbxInstructionsLabel.Size = New System.Drawing.Size(645, 15)
        Me.AbxInstructionsLabel.TabIndex = 8
        Me.AbxInstructionsLabel.Text = "Select the CALNEVIO code which is most similar to your code."
        '
        'DiskPotencyMessageLabel
        '
        Me.DiskPotencyMessageLabel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DiskPotencyMessageLabel.BackColor = System.Drawing.SystemColors.Control
        Me.DiskPotencyMessageLabel.Cursor = System.Windows.Forms.Cursors.Default
        Me.DiskPotencyMessageLabel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiskPotencyMessageLabel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DiskPotencyMessageLabel.Location = New System.Drawing.Point(12, 24)
        Me.DiskPotencyMessageLabel.Name = "DiskPotencyMessageLabel"
        Me.DiskPotencyMessageLabel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DiskPotencyMessageLabel.Size = New System.Drawing.Size(645, 17)
        Me.DiskPotencyMessageLabel.TabIndex = 9
        Me.DiskPotencyMessageLabel.Text = "The disk potency is only important if your file includes disk diffusion data."
        '
        'DiskRadioButton
        '
        Me.DiskRadioButton.AutoSize = True
        Me.DiskRadioButton.Location = New System.Drawing.Point(168, 130)
        Me.DiskRadioButton.Name = "DiskRadioButton"
        Me.DiskRadioButton.Size = New System.Drawing.Size(46, 17)
        Me.DiskRadioButton.TabIndex = 1
        Me.DiskRadioButton.TabStop = True
        Me.DiskRadioButton.Text = "Disk"
        Me.DiskRadioButton.UseVisualStyleBackColor = True
        '
        'MicRadioButton
        '
        Me.MicRadioButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.MicRadioButton.AutoSize = True
        Me.MicRadioButton.Location = New System.Drawing.Point(314, 130)
        Me.MicRadioButton.Name = "MicRadioButton"
        Me.MicRadioButton.Size = New System.Drawing.Size(44, 17)
        Me.MicRadioButton.TabIndex = 2
        Me.MicRadioButton.TabStop = True
        Me.MicRadioButton.Text = "MIC"
        Me.MicRadioButton.UseVisualStyleBackColor = True
        '
        'ETestRadioButton
        '
        Me.ETestRadioButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ETestRadioButton.AutoSize = True
        Me.ETestRadioButton.Location = New System.Drawing.Point(453, 130)
        Me.ETestRadioButton.Name = "ETestRadioButton"
        Me.ETestRadioButton.Size = New System.Drawing.Size(53, 17)
        Me.ETestRadioButton.TabIndex = 3
        Me.ETestRadioButton.TabStop = True
        Me.ETestRadioButton.Text = "ETest"
        Me.ETestRadioButton.UseVisualStyleBackColor = True
        '
        'MainPanel
        '
        Me.MainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainPanel.Controls.Add(Me.SearchTextBox)
        Me.MainPanel.Controls.Add(Me.AntibioticsDataGrid)
        Me.MainPanel.Controls.Add(Me.ETestRadioButton)
        Me.MainPanel.Controls.Add(Me.MicRadioButton)
        Me.MainPanel.Controls.Add(Me.SearchLabel)
        Me.MainPanel.Controls.Add(Me.DiskRadioButton)
        Me.MainPanel.Controls.Add(Me.LocalCodesDataGrid)
        Me.MainPanel.Controls.Add(Me.TestMethodLabel)
        Me.MainPanel.Location = New System.Drawing.Point(12, 44)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(645, 393)
        Me.MainPanel.TabIndex = 0
        '
        'AntibioticsDataGrid
        '
        Me.AntibioticsDataGrid.AllowUserToAddRows = False
        Me.AntibioticsDataGrid.AllowUserToDeleteRows = False
        Me.AntibioticsDataGrid.AllowUserToResizeColumns = False
        Me.AntibioticsDataGrid.AllowUserToResizeRows = False
        Me.AntibioticsDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AntibioticsDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.AntibioticsDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.AntibioticsDataGrid.Location = New System.Drawing.Point(3, 179)
        Me.AntibioticsDataGrid.MultiSelect = False
        Me.AntibioticsDataGrid.Name = "AntibioticsDataGrid"
        Me.AntibioticsDataGrid.ReadOnly = True
        Me.AntibioticsDataGrid.RowHeadersVisible = False
        Me.AntibioticsDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.AntibioticsDataGrid.Size = New System.Drawing.Size(639, 211)
        Me.AntibioticsDataGrid.TabIndex = 5
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchTextBox.Location = New System.Drawing.Point(91, 153)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Size = New System.Drawing.Size(551, 20)
        Me.SearchTextBox.TabIndex = 4
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(3, 156)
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.LocalCodesDataGrid.DefaultCellStyle = DataGridViewCellStyle3
        Me.LocalCodesDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.LocalCodesDataGrid.Location = New System.Drawing.Point(3, 3)
        Me.LocalCodesDataGrid.MultiSelect = False
        Me.LocalCodesDataGrid.Name = "LocalCodesDataGrid"
        Me.LocalCodesDataGrid.ReadOnly = True
        Me.LocalCodesDataGrid.RowHeadersVisible = False
        Me.LocalCodesDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.LocalCodesDataGrid.Size = New System.Drawing.Size(639, 121)
        Me.LocalCodesDataGrid.TabIndex = 0
        Me.LocalCodesDataGrid.TabStop = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(544, 443)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(113, 23)
        Me.Cancel_Button.TabIndex = 3
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OkButton.Location = New System.Drawing.Point(425, 443)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(113, 23)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'UserDefinedAntibioticButton
        '
        Me.UserDefinedAntibioticButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.UserDefinedAntibioticButton.Location = New System.Drawing.Point(12, 443)
        Me.UserDefinedAntibioticButton.Name = "UserDefinedAntibioticButton"
        Me.UserDefinedAntibioticButton.Size = New System.Drawing.Size(282, 23)
        Me.UserDefinedAntibioticButton.TabIndex = 1
        Me.UserDefinedAntibioticButton.Text = "User-defined antibiotic"
        Me.UserDefinedAntibioticButton.UseVisualStyleBackColor = True
        '
        'BacLinkDefineAntibiotic
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(669, 478)
        Me.Controls.Add(Me.UserDefinedAntibioticButton)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.AbxInstructionsLabel)
        Me.Controls.Add(Me.DiskPotencyMessageLabel)
        Me.MinimumSize = New System.Drawing.Size(589, 439)
        Me.Name = "BacLinkDefineAntibiotic"
        Me.Text = "Antibiotic"
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        CType(Me.AntibioticsDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalCodesDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Public WithEvents TestMethodLabel As Label
    Public WithEvents AbxInstructionsLabel As Label
    Public WithEvents DiskPotencyMessageLabel As Label
    Friend WithEvents DiskRadioButton As RadioButton
    Friend WithEvents MicRadioButton As RadioButton
    Friend WithEvents ETestRadioButton As RadioButton
    Friend WithEvents MainPanel As Panel
    Friend WithEvents LocalCodesDataGrid As DoubleBufferedDataGridView
    Friend WithEvents SearchTextBox As TextBox
    Friend WithEvents SearchLabel As Label
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents OkButton As Button
    Friend WithEvents AntibioticsDataGrid As DoubleBufferedDataGridView
    Friend WithEvents UserDefinedAntibioticButton As Button
End Class

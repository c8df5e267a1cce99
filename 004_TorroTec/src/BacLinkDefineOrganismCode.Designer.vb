<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BacLinkDefineOrganismCode
    Inherits TorroTec.FormTemplate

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
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.AdditionalOptionsPanel = New System.Windows.Forms.Panel()
        Me.AmpCComboBox = New System.Windows.Forms.ComboBox()
        Me.AmpCLabel = New System.Windows.Forms.Label()
        Me.BlnarComboBox = New System.Windows.Forms.ComboBox()
        Me.BlnarHInfluenzaeLabel = New System.Windows.Forms.Label()
        Me.CarbapenemaseComboBox = New System.Windows.Forms.ComboBox()
        Me.CarbapenemaseLabel = New System.Windows.Forms.Label()
        Me.IcrComboBox = New System.Windows.Forms.ComboBox()
        Me.IcrLabel = New System.Windows.Forms.Label()
        Me.EsblComboBox = New System.Windows.Forms.ComboBox()
        Me.EsblLabel = New System.Windows.Forms.Label()
        Me.BetaLactamaseComboBox = New System.Windows.Forms.ComboBox()
        Me.BetaLactamaseLabel = New System.Windows.Forms.Label()
        Me.VreComboBox = New System.Windows.Forms.ComboBox()
        Me.VreLabel = New System.Windows.Forms.Label()
        Me.MrsaComboBox = New System.Windows.Forms.ComboBox()
        Me.MrsaLabel = New System.Windows.Forms.Label()
        Me.OrganismsDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.SearchTextBox = New System.Windows.Forms.TextBox()
        Me.SearchLabel = New System.Windows.Forms.Label()
        Me.LocalCodesDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.MainPanel.SuspendLayout()
        Me.AdditionalOptionsPanel.SuspendLayout()
        CType(Me.OrganismsDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.LocalCodesDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(669, 502)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(134, 23)
        Me.Cancel_Button.TabIndex = 2
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(529, 502)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(134, 23)
        Me.OkButton.TabIndex = 1
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'MainPanel
        '
        Me.MainPanel.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainPanel.Controls.Add(Me.AdditionalOptionsPanel)
        Me.MainPanel.Controls.Add(Me.OrganismsDataGrid)
        Me.MainPanel.Controls.Add(Me.SearchTextBox)
        Me.MainPanel.Controls.Add(Me.SearchLabel)
        Me.MainPanel.Controls.Add(Me.LocalCodesDataGrid)
        Me.MainPanel.Location = New System.Drawing.Point(12, 12)
        Me.MainPanel.Name = "MainPanel"
        Me.MainPanel.Size = New System.Drawing.Size(791, 484)
        Me.MainPanel.TabIndex = 0
        '
        'AdditionalOptionsPanel
        '
        Me.AdditionalOptionsPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdditionalOptionsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AdditionalOptionsPanel.Controls.Add(Me.AmpCComboBox)
        Me.AdditionalOptionsPanel.Controls.Add(Me.AmpCLabel)
        Me.AdditionalOptionsPanel.Controls.Add(Me.BlnarComboBox)
        Me.AdditionalOptionsPanel.Controls.Add(Me.BlnarHInfluenzaeLabel)
        Me.AdditionalOptionsPanel.Controls.Add(Me.CarbapenemaseComboBox)
        Me.AdditionalOptionsPanel.Controls.Add(Me.CarbapenemaseLabel)
        Me.AdditionalOptionsPanel.Controls.Add(Me.IcrComboBox)
        Me.AdditionalOptionsPanel.Controls.Add(Me.IcrLabel)
        Me.AdditionalOptionsPanel.Controls.Add(Me.EsblComboBox)
        Me.AdditionalOptionsPanel.Controls.Add(Me.EsblLabel)
        Me.AdditionalOptionsPanel.Controls.Add(Me.BetaLactamaseComboBox)
        Me.AdditionalOptionsPanel.Controls.Add(Me.BetaLactamaseLabel)
        Me.AdditionalOptionsPanel.Controls.Add(Me.VreComboBox)
        Me.AdditionalOptionsPanel.Controls.Add(Me.VreLabel)
        Me.AdditionalOptionsPanel.Controls.Add(Me.MrsaComboBox)
        Me.AdditionalOptionsPanel.Controls.Add(Me.MrsaLabel)
        Me.AdditionalOptionsPanel.Location = New System.Drawing.Point(3, 370)
        Me.AdditionalOptionsPanel.Name = "AdditionalOptionsPanel"
        Me.AdditionalOptionsPanel.Size = New System.Drawing.Size(785, 111)
        Me.AdditionalOptionsPanel.TabIndex = 2
        '
        'AmpCComboBox
        '
        Me.AmpCComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AmpCComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AmpCComboBox.FormattingEnabled = True
        Me.AmpCComboBox.Location = New System.Drawing.Point(659, 84)
        Me.AmpCComboBox.Name = "AmpCComboBox"
        Me.AmpCComboBox.Size = New System.Drawing.Size(121, 21)
        Me.AmpCComboBox.TabIndex = 13
        Me.AmpCComboBox.Tag = ""
        '
        'AmpCLabel
        '
        Me.AmpCLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AmpCLabel.Location = New System.Drawing.Point(457, 87)
        Me.AmpCLabel.Name = "AmpCLabel"
        Me.AmpCLabel.Size = New System.Drawing.Size(196, 17)
        Me.AmpCLabel.TabIndex = 14
        Me.AmpCLabel.Text = "AmpC production"
        '
        'BlnarComboBox
        '
        Me.BlnarComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlnarComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BlnarComboBox.FormattingEnabled = True
        Me.BlnarComboBox.Location = New System.Drawing.Point(659, 57)
        Me.BlnarComboBox.Name = "BlnarComboBox"
        Me.BlnarComboBox.Size = New System.Drawing.Size(121, 21)
        Me.BlnarComboBox.TabIndex = 6
        Me.BlnarComboBox.Tag = ""
        '
        'BlnarHInfluenzaeLabel
        '
        Me.BlnarHInfluenzaeLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BlnarHInfluenzaeLabel.Location = New System.Drawing.Point(457, 60)
        Me.BlnarHInfluenzaeLabel.Name = "BlnarHInfluenzaeLabel"
        Me.BlnarHInfluenzaeLabel.Size = New System.Drawing.Size(196, 17)
        Me.BlnarHInfluenzaeLabel.TabIndex = 12
        Me.BlnarHInfluenzaeLabel.Text = "BLNAR H. influenzae"
        '
        'CarbapenemaseComboBox
        '
        Me.CarbapenemaseComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CarbapenemaseComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CarbapenemaseComboBox.FormattingEnabled = True
        Me.CarbapenemaseComboBox.Location = New System.Drawing.Point(659, 30)
        Me.CarbapenemaseComboBox.Name = "CarbapenemaseComboBox"
        Me.CarbapenemaseComboBox.Size = New System.Drawing.Size(121, 21)
        Me.CarbapenemaseComboBox.TabIndex = 5
        Me.CarbapenemaseComboBox.Tag = ""
        '
        'CarbapenemaseLabel
        '
        Me.CarbapenemaseLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CarbapenemaseLabel.Location = New System.Drawing.Point(457, 33)
        Me.CarbapenemaseLabel.Name = "CarbapenemaseLabel"
        Me.CarbapenemaseLabel.Size = New System.Drawing.Size(196, 17)
        Me.CarbapenemaseLabel.TabIndex = 10
        Me.CarbapenemaseLabel.Text = "Carbapenemase"
        '
        'IcrComboBox
        '
        Me.IcrComboBox.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IcrComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IcrComboBox.FormattingEnabled = True
        Me.IcrComboBox.Location = New System.Drawing.Point(659, 3)
        Me.IcrComboBox.Name = "IcrComboBox"
        Me.IcrComboBox.Size = New System.Drawing.Size(121, 21)
        Me.IcrComboBox.TabIndex = 4
        Me.IcrComboBox.Tag = ""
        '
        'IcrLabel
        '
        Me.IcrLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IcrLabel.Location = New System.Drawing.Point(457, 6)
        Me.IcrLabel.Name = "IcrLabel"
        Me.IcrLabel.Size = New System.Drawing.Size(196, 17)
        Me.IcrLabel.TabIndex = 8
        Me.IcrLabel.Text = "Inducible clindamycin resistance"
        '
        'EsblComboBox
        '
        Me.EsblComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EsblComboBox.FormattingEnabled = True
        Me.EsblComboBox.Location = New System.Drawing.Point(137, 84)
        Me.EsblComboBox.Name = "EsblComboBox"
        Me.EsblComboBox.Size = New System.Drawing.Size(121, 21)
        Me.EsblComboBox.TabIndex = 3
        Me.EsblComboBox.Tag = ""
        '
        'EsblLabel
        '
        Me.EsblLabel.Location = New System.Drawing.Point(3, 87)
        Me.EsblLabel.Name = "EsblLabel"
        Me.EsblLabel.Size = New System.Drawing.Size(128, 17)
        Me.EsblLabel.TabIndex = 6
        Me.EsblLabel.Text = "ESBL"
        '
        'BetaLactamaseComboBox
        '
        Me.BetaLactamaseComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BetaLactamaseComboBox.FormattingEnabled = True
        Me.BetaLactamaseComboBox.Location = New System.Drawing.Point(137, 57)
        Me.BetaLactamaseComboBox.Name = "BetaLactamaseComboBox"
        Me.BetaLactamaseComboBox.Size = New System.Drawing.Size(121, 21)
        Me.BetaLactamaseComboBox.TabIndex = 2
        Me.BetaLactamaseComboBox.Tag = ""
        '
        'BetaLactamaseLabel
        '
        Me.BetaLactamaseLabel.Location = New System.Drawing.Point(3, 60)
        Me.BetaLactamaseLabel.Name = "BetaLactamaseLabel"
        Me.BetaLactamaseLabel.Size = New System.Drawing.Size(128, 17)
        Me.BetaLactamaseLabel.TabIndex = 4
        Me.BetaLactamaseLabel.Text = "Beta-lactamase"
        '
        'VreComboBox
        '
        Me.VreComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.VreComboBox.FormattingEnabled = True
        Me.VreComboBox.Location = New System.Drawing.Point(137, 30)
        Me.VreComboBox.Name = "VreComboBox"
        Me.VreComboBox.Size = New System.Drawing.Size(121, 21)
        Me.VreComboBox.TabIndex = 1
        Me.VreComboBox.Tag = ""
        '
        'VreLabel
        '
        Me.VreLabel.Location = New System.Drawing.Point(3, 33)
        Me.VreLabel.Name = "VreLabel"
        Me.VreLabel.Size = New System.Drawing.Size(128, 17)
        Me.VreLabel.TabIndex = 2
        Me.VreLabel.Text = "VRE"
        '
        'MrsaComboBox
        '
        Me.MrsaComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MrsaComboBox.FormattingEnabled = True
        Me.MrsaComboBox.Location = New System.Drawing.Point(137, 3)
        Me.MrsaComboBox.Name = "MrsaComboBox"
        Me.MrsaComboBox.Size = New System.Drawing.Size(121, 21)
        Me.MrsaComboBox.TabIndex = 0
        Me.MrsaComboBox.Tag = ""
        '
        'MrsaLabel
        '
        Me.MrsaLabel.Location = New System.Drawing.Point(3, 6)
        Me.MrsaLabel.Name = "MrsaLabel"
        Me.MrsaLabel.Size = New System.Drawing.Size(128, 17)
        Me.MrsaLabel.TabIndex = 0
        Me.MrsaLabel.Text = "MRSA"
        '
        'OrganismsDataGrid
        '
        Me.OrganismsDataGrid.AllowUserToAddRows = False
        Me.OrganismsDataGrid.AllowUserToDeleteRows = False
        Me.OrganismsDataGrid.AllowUserToResizeColumns = False
        Me.OrganismsDataGrid.AllowUserToResizeRows = False
        Me.OrganismsDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrganismsDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.OrganismsDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.OrganismsDataGrid.Location = New System.Drawing.Point(3, 156)
        Me.OrganismsDataGrid.MultiSelect = False
        Me.OrganismsDataGrid.Name = "OrganismsDataGrid"
        Me.OrganismsDataGrid.ReadOnly = True
        Me.OrganismsDataGrid.RowHeadersVisible = False
        Me.OrganismsDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.OrganismsDataGrid.Size = New System.Drawing.Size(785, 208)
        Me.OrganismsDataGrid.TabIndex = 1
        '
        'SearchTextBox
        '
        Me.SearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchTextBox.Location = New System.Drawing.Point(91, 130)
        Me.SearchTextBox.Name = "SearchTextBox"
        Me.SearchTextBox.Size = New System.Drawing.Size(697, 20)
        Me.SearchTextBox.TabIndex = 0
        '
        'SearchLabel
        '
        Me.SearchLabel.Location = New System.Drawing.Point(3, 133)
        Me.SearchLabel.Name = "SearchLabel"
        Me.SearchLabel.Size = New System.Drawing.Size(82, 13)
        Me.SearchLabel.TabIndex = 4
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
        Me.LocalCodesDataGrid.Size = New System.Drawing.Size(785, 121)
        Me.LocalCodesDataGrid.TabIndex = 0
        Me.LocalCodesDataGrid.TabStop = False
        '
        'BacLinkDefineOrganismCode
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(815, 537)
        Me.Controls.Add(Me.MainPanel)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.MinimumSize = New System.Drawing.Size(638, 495)
        Me.Name = "BacLinkDefineOrganismCode"
        Me.Text = "Organism"
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.AdditionalOptionsPanel.ResumeLayout(False)
        CType(Me.OrganismsDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.LocalCodesDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents OkButton As Button
    Friend WithEvents MainPanel As Panel
    Friend WithEvents LocalCodesDataGrid As DoubleBufferedDataGridView
    Friend WithEvents SearchTextBox As TextBox
    Friend WithEvents SearchLabel As Label
    Friend WithEvents OrganismsDataGrid As DoubleBufferedDataGridView
    Friend WithEvents AdditionalOptionsPanel As Panel
    Friend WithEvents EsblComboBox As ComboBox
    Friend WithEvents EsblLabel As Label
    Friend WithEvents BetaLactamaseComboBox As ComboBox
    Friend WithEvents BetaLactamaseLabel As Label
    Friend WithEvents VreComboBox As ComboBox
    Friend WithEvents VreLabel As Label
    Friend WithEvents MrsaComboBox As ComboBox
    Friend WithEvents MrsaLabel As Label
    Friend WithEvents BlnarComboBox As ComboBox
    Friend WithEvents BlnarHInfluenzaeLabel As Label
    Friend WithEvents CarbapenemaseComboBox As ComboBox
    Friend WithEvents CarbapenemaseLabel As Label
    Friend WithEvents IcrComboBox As ComboBox
    Friend WithEvents IcrLabel As Label
    Friend WithEvents AmpCComboBox As ComboBox
    Friend WithEvents AmpCLabel As Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UpgradeFilesToSQLite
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UpgradeFilesToSQLite))
        Me.DataFilesButton = New System.Windows.Forms.Button()
        Me.SelectedFilesDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.BeginConversionButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.DoNotMoveTheOriginalFilesRadioButton = New System.Windows.Forms.RadioButton()
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton = New System.Windows.Forms.RadioButton()
        Me.FileConversionProgressBar = New System.Windows.Forms.ProgressBar()
        Me.ConversionProgressMessageLabel = New System.Windows.Forms.Label()
        Me.SQLiteTopInfoLabel = New System.Windows.Forms.Label()
        Me.SQLitePageLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.InformationFlowPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.YouCanUseTheOptionsBelowLabel = New System.Windows.Forms.Label()
        Me.YouCanChooseDataFromMultipleFoldersLabel = New System.Windows.Forms.Label()
        CType(Me.SelectedFilesDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InformationFlowPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'DataFilesButton
        '
        Me.DataFilesButton.Location = New System.Drawing.Point(12, 203)
        Me.DataFilesButton.Name = "DataFilesButton"
        Me.DataFilesButton.Size = New System.Drawing.Size(186, 23)
        Me.DataFilesButton.TabIndex = 2
        Me.DataFilesButton.Text = "Data files"
        Me.DataFilesButton.UseVisualStyleBackColor = True
        '
        'SelectedFilesDataGrid
        '
        Me.SelectedFilesDataGrid.AllowUserToAddRows = False
        Me.SelectedFilesDataGrid.AllowUserToDeleteRows = False
        Me.SelectedFilesDataGrid.AllowUserToResizeRows = False
        Me.SelectedFilesDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectedFilesDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SelectedFilesDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.SelectedFilesDataGrid.Location = New System.Drawing.Point(12, 232)
        Me.SelectedFilesDataGrid.Name = "SelectedFilesDataGrid"
        Me.SelectedFilesDataGrid.RowHeadersVisible = False
        Me.SelectedFilesDataGrid.Size = New System.Drawing.Size(670, 185)
        Me.SelectedFilesDataGrid.TabIndex = 3
        '
        'BeginConversionButton
        '
        Me.BeginConversionButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BeginConversionButton.Location = New System.Drawing.Point(359, 423)
        Me.BeginConversionButton.Name = "BeginConversionButton"
        Me.BeginConversionButton.Size = New System.Drawing.Size(172, 23)
        Me.BeginConversionButton.TabIndex = 4
        Me.BeginConversionButton.Text = "Begin conversion"
        Me.BeginConversionButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(537, 423)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(145, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'DoNotMoveTheOriginalFilesRadioButton
        '
        Me.DoNotMoveTheOriginalFilesRadioButton.AutoSize = True
        Me.DoNotMoveTheOriginalFilesRadioButton.Location = New System.Drawing.Point(12, 180)
        Me.DoNotMoveTheOriginalFilesRadioButton.Name = "DoNotMoveTheOriginalFilesRadioButton"
        Me.DoNotMoveTheOriginalFilesRadioButton.Size = New System.Drawing.Size(164, 17)
        Me.DoNotMoveTheOriginalFilesRadioButton.TabIndex = 1
        Me.DoNotMoveTheOriginalFilesRadioButton.Text = "Do not move the original files."
        Me.DoNotMoveTheOriginalFilesRadioButton.UseVisualStyleBackColor = True
        '
        'MoveTheOriginalFilesToBackupFoldersRadioButton
        '
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.AutoSize = True
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.Checked = True
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.Location = New System.Drawing.Point(12, 157)
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.Name = "MoveTheOriginalFilesToBackupFoldersRadioButton"
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.Size = New System.Drawing.Size(215, 17)
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.TabIndex = 0
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.TabStop = True
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.Text = "Move the original files to backup folders."
        Me.MoveTheOriginalFilesToBackupFoldersRadioButton.UseVisualStyleBackColor = True
        '
        'FileConversionProgressBar
        '
        Me.FileConversionProgressBar.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FileConversionProgressBar.Location = New System.Drawing.Point(12, 423)
        Me.FileConversionProgressBar.Name = "FileConversionProgressBar"
        Me.FileConversionProgressBar.Size = New System.Drawing.Size(82, 23)
        Me.FileConversionProgressBar.TabIndex = 6
        Me.FileConversionProgressBar.Visible = False
        '
        'ConversionProgressMessageLabel
        '
        Me.ConversionProgressMessageLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ConversionProgressMessageLabel.AutoSize = True
        Me.ConversionProgressMessageLabel.Location = New System.Drawing.Point(100, 428)
        Me.ConversionProgressMessageLabel.Name = "ConversionProgressMessageLabel"
        Me.ConversionProgressMessageLabel.Size = New System.Drawing.Size(21, 13)
        Me.ConversionProgressMessageLabel.TabIndex = 7
        Me.ConversionProgressMessageLabel.Text = "0%"
        Me.ConversionProgressMessageLabel.Visible = False
        '
        'SQLiteTopInfoLabel
        '
        Me.SQLiteTopInfoLabel.AutoSize = True
        Me.SQLiteTopInfoLabel.Location = New System.Drawing.Point(3, 3)
        Me.SQLiteTopInfoLabel.Margin = New System.Windows.Forms.Padding(3, 3, 3, 6)
        Me.SQLiteTopInfoLabel.Name = "SQLiteTopInfoLabel"
        Me.SQLiteTopInfoLabel.Size = New System.Drawing.Size(645, 39)
        Me.SQLiteTopInfoLabel.TabIndex = 8
        Me.SQLiteTopInfoLabel.Text = resources.GetString("SQLiteTopInfoLabel.Text")
        '
        'SQLitePageLinkLabel
        '
        Me.SQLitePageLinkLabel.AutoSize = True
        Me.SQLitePageLinkLabel.Location = New System.Drawing.Point(3, 48)
        Me.SQLitePageLinkLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 10)
        Me.SQLitePageLinkLabel.Name = "SQLitePageLinkLabel"
        Me.SQLitePageLinkLabel.Size = New System.Drawing.Size(169, 13)
        Me.SQLitePageLinkLabel.TabIndex = 10
        Me.SQLitePageLinkLabel.TabStop = True
        Me.SQLitePageLinkLabel.Text = "https://datafiles.example/SQLite.html"
        '
        'InformationFlowPanel
        '
        Me.InformationFlowPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InformationFlowPanel.Controls.Add(Me.SQLiteTopInfoLabel)
        Me.InformationFlowPanel.Controls.Add(Me.SQLitePageLinkLabel)
        Me.InformationFlowPanel.Controls.Add(Me.YouCanUseTheOptionsBelowLabel)
        Me.InformationFlowPanel.Controls.Add(Me.YouCanChooseDataFromMultipleFoldersLabel)
        Me.InformationFlowPanel.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.InformationFlowPanel.Location = New System.Drawing.Point(12, 12)
        Me.InformationFlowPanel.Name = "InformationFlowPanel"
        Me.InformationFlowPanel.Size = New System.Drawing.Size(670, 139)
        Me.InformationFlowPanel.TabIndex = 12
        '
        'YouCanUseTheOptionsBelowLabel
        '
        Me.YouCanUseTheOptionsBelowLabel.AutoSize = True
        Me.YouCanUseTheOptionsBelowLabel.Location = New System.Drawing.Point(3, 71)
        Me.YouCanUseTheOptionsBelowLabel.Margin = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.YouCanUseTheOptionsBelowLabel.Name = "YouCanUseTheOptionsBelowLabel"
        Me.YouCanUseTheOptionsBelowLabel.Size = New System.Drawing.Size(510, 13)
        Me.YouCanUseTheOptionsBelowLabel.TabIndex = 11
        Me.YouCanUseTheOptionsBelowLabel.Text = "You can use the below options to convert your existing CALNEVIO dBASE files to the n" &
    "ew SQLite structure."
        '
        'YouCanChooseDataFromMultipleFoldersLabel
        '
        Me.YouCanChooseDataFromMultipleFoldersLabel.AutoSize = True
        Me.YouCanChooseDataFromMultipleFoldersLabel.Location = New System.Drawing.Point(3, 87)
        Me.YouCanChooseDataFromMultipleFoldersLabel.Name = "YouCanChooseDataFromMultipleFoldersLabel"
        Me.YouCanChooseDataFromMultipleFoldersLabel.Size = New System.Drawing.Size(303, 13)
        Me.YouCanChooseDataFromMultipleFoldersLabel.TabIndex = 12
        Me.YouCanChooseDataFromMultipleFoldersLabel.Text = "You can choose data files from one folder or from many folders."
        '
        'UpgradeFilesToSQLite
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(694, 458)
        Me.Controls.Add(Me.InformationFlowPanel)
        Me.Controls.Add(Me.ConversionProgressMessageLabel)
        Me.Controls.Add(Me.FileConversionProgressBar)
        Me.Controls.Add(Me.MoveTheOriginalFilesToBackupFoldersRadioButton)
        Me.Controls.Add(Me.DoNotMoveTheOriginalFilesRadioButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.BeginConversionButton)
        Me.Controls.Add(Me.SelectedFilesDataGrid)
        Me.Controls.Add(Me.DataFilesButton)
        Me.MinimumSize = New System.Drawing.Size(563, 390)
        Me.Name = "UpgradeFilesToSQLite"
        Me.Text = "Update data files to SQLite"
        CType(Me.SelectedFilesDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InformationFlowPanel.ResumeLayout(False)
        Me.InformationFlowPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataFilesButton As Button
    Friend WithEvents SelectedFilesDataGrid As DoubleBufferedDataGridView
    Friend WithEvents BeginConversionButton As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents DoNotMoveTheOriginalFilesRadioButton As RadioButton
    Friend WithEvents MoveTheOriginalFilesToBackupFoldersRadioButton As RadioButton
    Friend WithEvents FileConversionProgressBar As ProgressBar
    Friend WithEvents ConversionProgressMessageLabel As Label
    Friend WithEvents SQLiteTopInfoLabel As Label
    Friend WithEvents SQLitePageLinkLabel As LinkLabel
    Friend WithEvents InformationFlowPanel As FlowLayoutPanel
    Friend WithEvents YouCanUseTheOptionsBelowLabel As Label
    Friend WithEvents YouCanChooseDataFromMultipleFoldersLabel As Label
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class FindAndReplace
    Inherits TorroTec.FormTemplate

    Private disposedValue As Boolean

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If

                RemoveHandler DatabaseVisualizerReference.BackgroundOperationStarted, AddressOf HandleVisualizerBackgroundOperationStarted
                RemoveHandler DatabaseVisualizerReference.BackgroundOperationCompleted, AddressOf HandleVisualizerBackgroundOperationCompleted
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.MainTabContainer = New System.Windows.Forms.TabControl()
        Me.FindTab = New System.Windows.Forms.TabPage()
        Me.FindMatchEntireCellContentsCheckbox = New System.Windows.Forms.CheckBox()
        Me.FindMatchCaseCheckbox = New System.Windows.Forms.CheckBox()
        Me.FindSearchInLabel = New System.Windows.Forms.Label()
        Me.FindSearchInComboBox = New System.Windows.Forms.ComboBox()
        Me.FindSearchTextBox = New System.Windows.Forms.TextBox()
        Me.FindFindWhatLabel = New System.Windows.Forms.Label()
        Me.ReplaceTab = New System.Windows.Forms.TabPage()
        Me.ReplaceMatchEntireCellContentsCheckbox = New System.Windows.Forms.CheckBox()
        Me.ReplaceMatchCaseCheckbox = New System.Windows.Forms.CheckBox()
        Me.ReplaceSearchInLabel = New System.Windows.Forms.Label()
        Me.ReplaceSearchInComboBox = New System.Windows.Forms.ComboBox()
        Me.ReplaceReplaceWithLabel = New System.Windows.Forms.Label()
        Me.ReplaceReplaceWithTextBox = New System.Windows.Forms.TextBox()
        Me.ReplaceFindWhatLabel = New System.Windows.Forms.Label()
        Me.ReplaceSearchTextBox = New System.Windows.Forms.TextBox()
        Me.FindMatchesButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.ReplaceAllButton = New System.Windows.Forms.Button()
        Me.ReplaceButton = New System.Windows.Forms.Button()
        Me.ResultsGroupBox = New System.Windows.Forms.GroupBox()
        Me.ResultsDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.MainTabContainer.SuspendLayout()
        Me.FindTab.SuspendLayout()
        Me.ReplaceTab.SuspendLayout()
        Me.ResultsGroupBox.SuspendLayout()
        CType(Me.ResultsDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainTabContainer
        '
        Me.MainTabContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainTabContainer.Controls.Add(Me.FindTab)
        Me.MainTabContainer.Controls.Add(Me.ReplaceTab)
        Me.MainTabContainer.Location = New System.Drawing.Point(12, 12)
        Me.MainTabContainer.Name = "MainTabContainer"
        Me.MainTabContainer.SelectedIndex = 0
        Me.MainTabContainer.Size = New System.Drawing.Size(785, 160)
        Me.MainTabContainer.TabIndex = 0
        '
        'FindTab
        '
        Me.FindTab.Controls.Add(Me.FindMatchEntireCellContentsCheckbox)
        Me.FindTab.Controls.Add(Me.FindMatchCaseCheckbox)
        Me.FindTab.Controls.Add(Me.FindSearchInLabel)
        Me.FindTab.Controls.Add(Me.FindSearchInComboBox)
        Me.FindTab.Controls.Add(Me.FindSearchTextBox)
        Me.FindTab.Controls.Add(Me.FindFindWhatLabel)
        Me.FindTab.Location = New System.Drawing.Point(4, 22)
        Me.FindTab.Name = "FindTab"
        Me.FindTab.Padding = New System.Windows.Forms.Padding(3)
        Me.FindTab.Size = New System.Drawing.Size(777, 134)
        Me.FindTab.TabIndex = 0
        Me.FindTab.Text = "Find"
        Me.FindTab.UseVisualStyleBackColor = True
        '
        'FindMatchEntireCellContentsCheckbox
        '
        Me.FindMatchEntireCellContentsCheckbox.AutoSize = True
        Me.FindMatchEntireCellContentsCheckbox.Location = New System.Drawing.Point(113, 82)
        Me.FindMatchEntireCellContentsCheckbox.Name = "FindMatchEntireCellContentsCheckbox"
        Me.FindMatchEntireCellContentsCheckbox.Size = New System.Drawing.Size(148, 17)
        Me.FindMatchEntireCellContentsCheckbox.TabIndex = 3
        Me.FindMatchEntireCellContentsCheckbox.Text = "Match entire cell contents"
        Me.FindMatchEntireCellContentsCheckbox.UseVisualStyleBackColor = True
        '
        'FindMatchCaseCheckbox
        '
        Me.FindMatchCaseCheckbox.AutoSize = True
        Me.FindMatchCaseCheckbox.Location = New System.Drawing.Point(113, 59)
        Me.FindMatchCaseCheckbox.Name = "FindMatchCaseCheckbox"
        Me.FindMatchCaseCheckbox.Size = New System.Drawing.Size(82, 17)
        Me.FindMatchCaseCheckbox.TabIndex = 2
        Me.FindMatchCaseCheckbox.Text = "Match case"
        Me.FindMatchCaseCheckbox.UseVisualStyleBackColor = True
        '
        'FindSearchInLabel
        '
        Me.FindSearchInLabel.Location = New System.Drawing.Point(6, 35)
        Me.FindSearchInLabel.Name = "FindSearchInLabel"
        Me.FindSearchInLabel.Size = New System.Drawing.Size(101, 17)
        Me.FindSearchInLabel.TabIndex = 3
        Me.FindSearchInLabel.Text = "Search in"
        '
        'FindSearchInComboBox
        '
        Me.FindSearchInComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FindSearchInComboBox.FormattingEnabled = True
        Me.FindSearchInComboBox.Location = New System.Drawing.Point(113, 32)
        Me.FindSearchInComboBox.Name = "FindSearchInComboBox"
        Me.FindSearchInComboBox.Size = New System.Drawing.Size(262, 21)
        Me.FindSearchInComboBox.TabIndex = 1
        '
        'FindSearchTextBox
        '
        Me.FindSearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FindSearchTextBox.Location = New System.Drawing.Point(113, 6)
        Me.FindSearchTextBox.Name = "FindSearchTextBox"
        Me.FindSearchTextBox.Size = New System.Drawing.Size(658, 20)
        Me.FindSearchTextBox.TabIndex = 0
        '
        'FindFindWhatLabel
        '
        Me.FindFindWhatLabel.Location = New System.Drawing.Point(6, 9)
        Me.FindFindWhatLabel.Name = "FindFindWhatLabel"
        Me.FindFindWhatLabel.Size = New System.Drawing.Size(101, 17)
        Me.FindFindWhatLabel.TabIndex = 0
        Me.FindFindWhatLabel.Text = "Find what:"
        '
        'ReplaceTab
        '
        Me.ReplaceTab.Controls.Add(Me.ReplaceMatchEntireCellContentsCheckbox)
        Me.ReplaceTab.Controls.Add(Me.ReplaceMatchCaseCheckbox)
        Me.ReplaceTab.Controls.Add(Me.ReplaceSearchInLabel)
        Me.ReplaceTab.Controls.Add(Me.ReplaceSearchInComboBox)
        Me.ReplaceTab.Controls.Add(Me.ReplaceReplaceWithLabel)
        Me.ReplaceTab.Controls.Add(Me.ReplaceReplaceWithTextBox)
        Me.ReplaceTab.Controls.Add(Me.ReplaceFindWhatLabel)
        Me.ReplaceTab.Controls.Add(Me.ReplaceSearchTextBox)
        Me.ReplaceTab.Location = New System.Drawing.Point(4, 22)
        Me.ReplaceTab.Name = "ReplaceTab"
        Me.ReplaceTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ReplaceTab.Size = New System.Drawing.Size(719, 134)
        Me.ReplaceTab.TabIndex = 1
        Me.ReplaceTab.Text = "Replace"
        Me.ReplaceTab.UseVisualStyleBackColor = True
        '
        'ReplaceMatchEntireCellContentsCheckbox
        '
        Me.ReplaceMatchEntireCellContentsCheckbox.AutoSize = True
        Me.ReplaceMatchEntireCellContentsCheckbox.Location = New System.Drawing.Point(113, 108)
        Me.ReplaceMatchEntireCellContentsCheckbox.Name = "ReplaceMatchEntireCellContentsCheckbox"
        Me.ReplaceMatchEntireCellContentsCheckbox.Size = New System.Drawing.Size(148, 17)
        Me.ReplaceMatchEntireCellContentsCheckbox.TabIndex = 4
        Me.ReplaceMatchEntireCellContentsCheckbox.Text = "Match entire cell contents"
        Me.ReplaceMatchEntireCellContentsCheckbox.UseVisualStyleBackColor = True
        '
        'ReplaceMatchCaseCheckbox
        '
        Me.ReplaceMatchCaseCheckbox.AutoSize = True
        Me.ReplaceMatchCaseCheckbox.Location = New System.Drawing.Point(113, 85)
        Me.ReplaceMatchCaseCheckbox.Name = "ReplaceMatchCaseCheckbox"
        Me.ReplaceMatchCaseCheckbox.Size = New System.Drawing.Size(82, 17)
        Me.ReplaceMatchCaseCheckbox.TabIndex = 3
        Me.ReplaceMatchCaseCheckbox.Text = "Match case"
        Me.ReplaceMatchCaseCheckbox.UseVisualStyleBackColor = True
        '
        'ReplaceSearchInLabel
        '
        Me.ReplaceSearchInLabel.Location = New System.Drawing.Point(6, 61)
        Me.ReplaceSearchInLabel.Name = "ReplaceSearchInLabel"
        Me.ReplaceSearchInLabel.Size = New System.Drawing.Size(101, 17)
        Me.ReplaceSearchInLabel.TabIndex = 7
        Me.ReplaceSearchInLabel.Text = "Search in"
        '
        'ReplaceSearchInComboBox
        '
        Me.ReplaceSearchInComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ReplaceSearchInComboBox.FormattingEnabled = True
        Me.ReplaceSearchInComboBox.Location = New System.Drawing.Point(113, 58)
        Me.ReplaceSearchInComboBox.Name = "ReplaceSearchInComboBox"
        Me.ReplaceSearchInComboBox.Size = New System.Drawing.Size(262, 21)
        Me.ReplaceSearchInComboBox.TabIndex = 2
        '
        'ReplaceReplaceWithLabel
        '
        Me.ReplaceReplaceWithLabel.Location = New System.Drawing.Point(6, 35)
        Me.ReplaceReplaceWithLabel.Name = "ReplaceReplaceWithLabel"
        Me.ReplaceReplaceWithLabel.Size = New System.Drawing.Size(101, 17)
        Me.ReplaceReplaceWithLabel.TabIndex = 3
        Me.ReplaceReplaceWithLabel.Text = "Replace with:"
        '
        'ReplaceReplaceWithTextBox
        '
        Me.ReplaceReplaceWithTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReplaceReplaceWithTextBox.Location = New System.Drawing.Point(113, 32)
        Me.ReplaceReplaceWithTextBox.Name = "ReplaceReplaceWithTextBox"
        Me.ReplaceReplaceWithTextBox.Size = New System.Drawing.Size(600, 20)
        Me.ReplaceReplaceWithTextBox.TabIndex = 1
        '
        'ReplaceFindWhatLabel
        '
        Me.ReplaceFindWhatLabel.Location = New System.Drawing.Point(6, 9)
        Me.ReplaceFindWhatLabel.Name = "ReplaceFindWhatLabel"
        Me.ReplaceFindWhatLabel.Size = New System.Drawing.Size(101, 17)
        Me.ReplaceFindWhatLabel.TabIndex = 1
        Me.ReplaceFindWhatLabel.Text = "Find what:"
        '
        'ReplaceSearchTextBox
        '
        Me.ReplaceSearchTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReplaceSearchTextBox.Location = New System.Drawing.Point(113, 6)
        Me.ReplaceSearchTextBox.Name = "ReplaceSearchTextBox"
        Me.ReplaceSearchTextBox.Size = New System.Drawing.Size(600, 20)
        Me.ReplaceSearchTextBox.TabIndex = 0
        '
        'FindMatchesButton
        '
        Me.FindMatchesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FindMatchesButton.Location = New System.Drawing.Point(537, 446)
        Me.FindMatchesButton.Name = "FindMatchesButton"
        Me.FindMatchesButton.Size = New System.Drawing.Size(127, 23)
        Me.FindMatchesButton.TabIndex = 4
        Me.FindMatchesButton.Text = "&Find"
        Me.FindMatchesButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(670, 446)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(127, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'ReplaceAllButton
        '
        Me.ReplaceAllButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReplaceAllButton.Location = New System.Drawing.Point(12, 446)
        Me.ReplaceAllButton.Name = "ReplaceAllButton"
        Me.ReplaceAllButton.Size = New System.Drawing.Size(127, 23)
        Me.ReplaceAllButton.TabIndex = 2
        Me.ReplaceAllButton.Text = "Replace &all"
        Me.ReplaceAllButton.UseVisualStyleBackColor = True
        Me.ReplaceAllButton.Visible = False
        '
        'ReplaceButton
        '
        Me.ReplaceButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ReplaceButton.Location = New System.Drawing.Point(145, 446)
        Me.ReplaceButton.Name = "ReplaceButton"
        Me.ReplaceButton.Size = New System.Drawing.Size(127, 23)
        Me.ReplaceButton.TabIndex = 3
        Me.ReplaceButton.Text = "&Replace"
        Me.ReplaceButton.UseVisualStyleBackColor = True
        Me.ReplaceButton.Visible = False
        '
        'ResultsGroupBox
        '
        Me.ResultsGroupBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGroupBox.Controls.Add(Me.ResultsDataGrid)
        Me.ResultsGroupBox.Location = New System.Drawing.Point(12, 178)
        Me.ResultsGroupBox.Name = "ResultsGroupBox"
        Me.ResultsGroupBox.Size = New System.Drawing.Size(785, 262)
        Me.ResultsGroupBox.TabIndex = 1
        Me.ResultsGroupBox.TabStop = False
        Me.ResultsGroupBox.Text = "Results"
        '
        'ResultsDataGrid
        '
        Me.ResultsDataGrid.AllowUserToAddRows = False
        Me.ResultsDataGrid.AllowUserToDeleteRows = False
        Me.ResultsDataGrid.AllowUserToResizeRows = False
        Me.ResultsDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ResultsDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ResultsDataGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ResultsDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.ResultsDataGrid.Location = New System.Drawing.Point(3, 16)
        Me.ResultsDataGrid.MultiSelect = False
        Me.ResultsDataGrid.Name = "ResultsDataGrid"
        Me.ResultsDataGrid.ReadOnly = True
        Me.ResultsDataGrid.RowHeadersVisible = False
        Me.ResultsDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.ResultsDataGrid.Size = New System.Drawing.Size(779, 243)
        Me.ResultsDataGrid.TabIndex = 0
        '
        'FindAndReplace
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(809, 481)
        Me.Controls.Add(Me.ResultsGroupBox)
        Me.Controls.Add(Me.ReplaceButton)
        Me.Controls.Add(Me.ReplaceAllButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.FindMatchesButton)
        Me.Controls.Add(Me.MainTabContainer)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(587, 320)
        Me.Name = "FindAndReplace"
        Me.Text = "Find and replace"
        Me.MainTabContainer.ResumeLayout(False)
        Me.FindTab.ResumeLayout(False)
        Me.FindTab.PerformLayout()
        Me.ReplaceTab.ResumeLayout(False)
        Me.ReplaceTab.PerformLayout()
        Me.ResultsGroupBox.ResumeLayout(False)
        CType(Me.ResultsDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents MainTabContainer As TabControl
    Friend WithEvents FindTab As TabPage
    Friend WithEvents ReplaceTab As TabPage
    Friend WithEvents FindMatchesButton As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents FindSearchInComboBox As ComboBox
    Friend WithEvents FindSearchTextBox As TextBox
    Friend WithEvents FindFindWhatLabel As Label
    Friend WithEvents FindSearchInLabel As Label
    Friend WithEvents FindMatchEntireCellContentsCheckbox As CheckBox
    Friend WithEvents FindMatchCaseCheckbox As CheckBox
    Friend WithEvents ReplaceAllButton As Button
    Friend WithEvents ReplaceButton As Button
    Friend WithEvents ReplaceFindWhatLabel As Label
    Friend WithEvents ReplaceSearchTextBox As TextBox
    Friend WithEvents ReplaceReplaceWithLabel As Label
    Friend WithEvents ReplaceReplaceWithTextBox As TextBox
    Friend WithEvents ReplaceMatchEntireCellContentsCheckbox As CheckBox
    Friend WithEvents ReplaceMatchCaseCheckbox As CheckBox
    Friend WithEvents ReplaceSearchInLabel As Label
    Friend WithEvents ReplaceSearchInComboBox As ComboBox
    Friend WithEvents ResultsGroupBox As GroupBox
    Friend WithEvents ResultsDataGrid As DoubleBufferedDataGridView
End Class

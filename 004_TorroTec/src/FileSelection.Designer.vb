<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FileSelection
    Inherits TorroTec.FormTemplate

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FileSelection))
        Me.InnerSplitContainer = New System.Windows.Forms.SplitContainer
        Me.TreeSplitContainer = New System.Windows.Forms.SplitContainer
        Me.FavoritesTreeView = New System.Windows.Forms.TreeView
        Me.ImageListControl = New System.Windows.Forms.ImageList(Me.components)
        Me.FolderBrowserTreeView = New System.Windows.Forms.TreeView
        Me.FileListView = New System.Windows.Forms.ListView
        Me.NameColumn = New System.Windows.Forms.ColumnHeader
        Me.LastModified = New System.Windows.Forms.ColumnHeader
        Me.SizeColumn = New System.Windows.Forms.ColumnHeader
        Me.CurrentPathTextBox = New System.Windows.Forms.TextBox
        Me.SelectedFilesListView = New System.Windows.Forms.ListView
        Me.SelectedFilesColumn = New System.Windows.Forms.ColumnHeader
        Me.OuterSplitContainer = New System.Windows.Forms.SplitContainer
        Me.SelectedFilesPanel = New System.Windows.Forms.Panel
        Me.AddSelectionButton = New System.Windows.Forms.Button
        Me.RemoveSelectionButton = New System.Windows.Forms.Button
        Me.FileTypeComboBox = New System.Windows.Forms.ComboBox
        Me.FormTooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ClearListButton = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.OkButton = New System.Windows.Forms.Button
        Me.AnalyzeFilesSeparatelyCheckbox = New System.Windows.Forms.CheckBox
        Me.FileNameLabel = New System.Windows.Forms.Label
        Me.AddNewFavoriteContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddFolderToFavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveFavoriteContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RenameFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RemoveFavoriteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        CType(Me.InnerSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InnerSplitContainer.Panel1.SuspendLayout()
        Me.InnerSplitContainer.Panel2.SuspendLayout()
        Me.InnerSplitContainer.SuspendLayout()
        CType(Me.TreeSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TreeSplitContainer.Panel1.SuspendLayout()
        Me.TreeSplitContainer.Panel2.SuspendLayout()
        Me.TreeSplitContainer.SuspendLayout()
        CType(Me.OuterSplitContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OuterSplitContainer.Panel1.SuspendLayout()
        Me.OuterSplitContainer.Panel2.SuspendLayout()
        Me.OuterSplitContainer.SuspendLayout()
        Me.SelectedFilesPanel.SuspendLayout()
        Me.AddNewFavoriteContextMenu.SuspendLayout()
        Me.RemoveFavoriteContextMenu.SuspendLayout()
        Me.SuspendLayout()
        '
        'InnerSplitContainer
        '
        Me.InnerSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InnerSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.InnerSplitContainer.Name = "InnerSplitContainer"
        '
        'InnerSplitContainer.Panel1
        '
        Me.InnerSplitContainer.Panel1.Controls.Add(Me.TreeSplitContainer)
        '
        'InnerSplitContainer.Panel2
        '
        Me.InnerSplitContainer.Panel2.Controls.Add(Me.FileListView)
        Me.InnerSplitContainer.Size = New System.Drawing.Size(653, 438)
        Me.InnerSplitContainer.SplitterDistance = 286
        Me.InnerSplitContainer.TabIndex = 0
        '
        'TreeSplitContainer
        '
        Me.TreeSplitContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeSplitContainer.Location = New System.Drawing.Point(0, 0)
        Me.TreeSplitContainer.Name = "TreeSplitContainer"
        Me.TreeSplitContainer.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'TreeSplitContainer.Panel1
        '
        Me.TreeSplitContainer.Panel1.Controls.Add(Me.FavoritesTreeView)
        Me.TreeSplitContainer.Panel1MinSize = 40
        '
        'TreeSplitContainer.Panel2
        '
        Me.TreeSplitContainer.Panel2.Controls.Add(Me.FolderBrowserTreeView)
        Me.TreeSplitContainer.Panel2MinSize = 300
        Me.TreeSplitContainer.Size = New System.Drawing.Size(286, 438)
        Me.TreeSplitContainer.SplitterDistance = 60
        Me.TreeSplitContainer.SplitterWidth = 6
        Me.TreeSplitContainer.TabIndex = 1
        '
        'FavoritesTreeView
        '
        Me.FavoritesTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FavoritesTreeView.HideSelection = False
        Me.FavoritesTreeView.ImageKey = "FolderIcon.ico"
        Me.FavoritesTreeView.ImageList = Me.ImageListControl
        Me.FavoritesTreeView.Location = New System.Drawing.Point(0, 0)
        Me.FavoritesTreeView.Name = "FavoritesTreeView"
        Me.FavoritesTreeView.SelectedImageKey = "FolderIcon.ico"
        Me.FavoritesTreeView.Size = New System.Drawing.Size(286, 60)
        Me.FavoritesTreeView.TabIndex = 1
        '
        'ImageListControl
        '
        Me.ImageListControl.ImageStream = CType(resources.GetObject("ImageListControl.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListControl.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListControl.Images.SetKeyName(0, "FolderIcon.ico")
        Me.ImageListControl.Images.SetKeyName(1, "FileIcon.ico")
        Me.ImageListControl.Images.SetKeyName(2, "HardDriveIcon.ico")
        Me.ImageListControl.Images.SetKeyName(3, "DesktopIcon.ico")
        Me.ImageListControl.Images.SetKeyName(4, "DocumentsIcon.ico")
        Me.ImageListControl.Images.SetKeyName(5, "UpArrow.ico")
        Me.ImageListControl.Images.SetKeyName(6, "DownArrow.ico")
        Me.ImageListControl.Images.SetKeyName(7, "FavoriteStar.ico")
        '
        'FolderBrowserTreeView
        '
        Me.FolderBrowserTreeView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FolderBrowserTreeView.HideSelection = False
        Me.FolderBrowserTreeView.ImageKey = "FolderIcon.ico"
        Me.FolderBrowserTreeView.ImageList = Me.ImageListControl
        Me.FolderBrowserTreeView.Location = New System.Drawing.Point(0, 0)
        Me.FolderBrowserTreeView.Name = "FolderBrowserTreeView"
        Me.FolderBrowserTreeView.SelectedImageKey = "FolderIcon.ico"
        Me.FolderBrowserTreeView.Size = New System.Drawing.Size(286, 372)
        Me.FolderBrowserTreeView.TabIndex = 0
        '
        'FileListView
        '
        Me.FileListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.NameColumn, Me.LastModified, Me.SizeColumn})
        Me.FileListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FileListView.HideSelection = False
        Me.FileListView.Location = New System.Drawing.Point(0, 0)
        Me.FileListView.Name = "FileListView"
        Me.FileListView.Size = New System.Drawing.Size(363, 438)
        Me.FileListView.SmallImageList = Me.ImageListControl
        Me.FileListView.TabIndex = 1
        Me.FormTooltip.SetToolTip(Me.FileListView, "You may make your selections by double-clicking.")
        Me.FileListView.UseCompatibleStateImageBehavior = False
        Me.FileListView.View = System.Windows.Forms.View.Details
        '
        'NameColumn
        '
        Me.NameColumn.Text = "Name"
        Me.NameColumn.Width = 180
        '
        'LastModified
        '
        Me.LastModified.Text = "Last Modified"
        Me.LastModified.Width = 126
        '
        'SizeColumn
        '
        Me.SizeColumn.Text = "Size"
        '
        'CurrentPathTextBox
        '
        Me.CurrentPathTextBox.Location = New System.Drawing.Point(99, 12)
        Me.CurrentPathTextBox.Name = "CurrentPathTextBox"
        Me.CurrentPathTextBox.Size = New System.Drawing.Size(367, 20)
        Me.CurrentPathTextBox.TabIndex = 0
        Me.FormTooltip.SetToolTip(Me.CurrentPathTextBox, "Search")
        '
        'SelectedFilesListView
        '
        Me.SelectedFilesListView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SelectedFilesListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.SelectedFilesColumn})
        Me.SelectedFilesListView.HideSelection = False
        Me.SelectedFilesListView.Location = New System.Drawing.Point(42, 0)
        Me.SelectedFilesListView.Name = "SelectedFilesListView"
        Me.SelectedFilesListView.Size = New System.Drawing.Size(245, 438)
        Me.SelectedFilesListView.SmallImageList = Me.ImageListControl
        Me.SelectedFilesListView.TabIndex = 2
        Me.FormTooltip.SetToolTip(Me.SelectedFilesListView, "Double-click to remove files.")
        Me.SelectedFilesListView.UseCompatibleStateImageBehavior = False
        Me.SelectedFilesListView.View = System.Windows.Forms.View.Details
        '
        'SelectedFilesColumn
        '
        Me.SelectedFilesColumn.Text = "Data files"
        Me.SelectedFilesColumn.Width = 207
        '
        'OuterSplitContainer
        '
        Me.OuterSplitContainer.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OuterSplitContainer.Location = New System.Drawing.Point(12, 38)
        Me.OuterSplitContainer.Name = "OuterSplitContainer"
        '
        'OuterSplitContainer.Panel1
        '
        Me.OuterSplitContainer.Panel1.Controls.Add(Me.InnerSplitContainer)
        '
        'OuterSplitContainer.Panel2
        '
        Me.OuterSplitContainer.Panel2.Controls.Add(Me.SelectedFilesPanel)
        Me.OuterSplitContainer.Size = New System.Drawing.Size(944, 438)
        Me.OuterSplitContainer.SplitterDistance = 653
        Me.OuterSplitContainer.TabIndex = 3
        '
        'SelectedFilesPanel
        '
        Me.SelectedFilesPanel.Controls.Add(Me.SelectedFilesListView)
        Me.SelectedFilesPanel.Controls.Add(Me.AddSelectionButton)
        Me.SelectedFilesPanel.Controls.Add(Me.RemoveSelectionButton)
        Me.SelectedFilesPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SelectedFilesPanel.Location = New System.Drawing.Point(0, 0)
        Me.SelectedFilesPanel.Name = "SelectedFilesPanel"
        Me.SelectedFilesPanel.Size = New System.Drawing.Size(287, 438)
        Me.SelectedFilesPanel.TabIndex = 5
        '
        'AddSelectionButton
        '
        Me.AddSelectionButton.ForeColor = System.Drawing.Color.Black
        Me.AddSelectionButton.Location = New System.Drawing.Point(3, 179)
        Me.AddSelectionButton.Name = "AddSelectionButton"
        Me.AddSelectionButton.Size = New System.Drawing.Size(33, 23)
        Me.AddSelectionButton.TabIndex = 0
        Me.AddSelectionButton.Text = "-->"
        Me.FormTooltip.SetToolTip(Me.AddSelectionButton, "Include")
        Me.AddSelectionButton.UseVisualStyleBackColor = True
        '
        'RemoveSelectionButton
        '
        Me.RemoveSelectionButton.ForeColor = System.Drawing.Color.Black
        Me.RemoveSelectionButton.Location = New System.Drawing.Point(3, 227)
        Me.RemoveSelectionButton.Name = "RemoveSelectionButton"
        Me.RemoveSelectionButton.Size = New System.Drawing.Size(33, 23)
        Me.RemoveSelectionButton.TabIndex = 1
        Me.RemoveSelectionButton.Text = "<--"
        Me.FormTooltip.SetToolTip(Me.RemoveSelectionButton, "Exclude")
        Me.RemoveSelectionButton.UseVisualStyleBackColor = True
        '
        'FileTypeComboBox
        '
        Me.FileTypeComboBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FileTypeComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FileTypeComboBox.FormattingEnabled = True
        Me.FileTypeComboBox.Location = New System.Drawing.Point(472, 12)
        Me.FileTypeComboBox.Name = "FileTypeComboBox"
        Me.FileTypeComboBox.Size = New System.Drawing.Size(337, 21)
        Me.FileTypeComboBox.TabIndex = 1
        Me.FormTooltip.SetToolTip(Me.FileTypeComboBox, "Display only files matching the selected type.")
        '
        'ClearListButton
        '
        Me.ClearListButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClearListButton.Location = New System.Drawing.Point(815, 9)
        Me.ClearListButton.Name = "ClearListButton"
        Me.ClearListButton.Size = New System.Drawing.Size(141, 23)
        Me.ClearListButton.TabIndex = 2
        Me.ClearListButton.Text = "Clear list"
        Me.ClearListButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(844, 484)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(112, 23)
        Me.Cancel_Button.TabIndex = 6
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(726, 484)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(112, 23)
        Me.OkButton.TabIndex = 5
        Me.OkButton.Text = "&OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'AnalyzeFilesSeparatelyCheckbox
        '
        Me.AnalyzeFilesSeparatelyCheckbox.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AnalyzeFilesSeparatelyCheckbox.AutoSize = True
        Me.AnalyzeFilesSeparatelyCheckbox.Location = New System.Drawing.Point(12, 488)
        Me.AnalyzeFilesSeparatelyCheckbox.Name = "AnalyzeFilesSeparatelyCheckbox"
        Me.AnalyzeFilesSeparatelyCheckbox.Size = New System.Drawing.Size(167, 17)
        Me.AnalyzeFilesSeparatelyCheckbox.TabIndex = 4
        Me.AnalyzeFilesSeparatelyCheckbox.Text = "Separate analysis for each file"
        Me.AnalyzeFilesSeparatelyCheckbox.UseVisualStyleBackColor = True
        '
        'FileNameLabel
        '
        Me.FileNameLabel.AutoSize = True
        Me.FileNameLabel.Location = New System.Drawing.Point(12, 15)
        Me.FileNameLabel.Name = "FileNameLabel"
        Me.FileNameLabel.Size = New System.Drawing.Size(52, 13)
        Me.FileNameLabel.TabIndex = 0
        Me.FileNameLabel.Text = "File name"
        '
        'AddNewFavoriteContextMenu
        '
        Me.AddNewFavoriteContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddFolderToFavoritesToolStripMenuItem})
        Me.AddNewFavoriteContextMenu.Name = "FolderTreeViewContextMenu"
        Me.AddNewFavoriteContextMenu.Size = New System.Drawing.Size(193, 26)
        '
        'AddFolderToFavoritesToolStripMenuItem
        '
        Me.AddFolderToFavoritesToolStripMenuItem.Name = "AddFolderToFavoritesToolStripMenuItem"
        Me.AddFolderToFavoritesToolStripMenuItem.Size = New System.Drawing.Size(192, 22)
        Me.AddFolderToFavoritesToolStripMenuItem.Text = "Add folder to favorites"
        '
        'RemoveFavoriteContextMenu
        '
        Me.RemoveFavoriteContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RenameFavoriteToolStripMenuItem, Me.RemoveFavoriteToolStripMenuItem})
        Me.RemoveFavoriteContextMenu.Name = "RemoveFavoriteContextMenu"
        Me.RemoveFavoriteContextMenu.Size = New System.Drawing.Size(229, 48)
        '
        'RenameFavoriteToolStripMenuItem
        '
        Me.RenameFavoriteToolStripMenuItem.Name = "RenameFavoriteToolStripMenuItem"
        Me.RenameFavoriteToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.RenameFavoriteToolStripMenuItem.Text = "Rename"
        '
        'RemoveFavoriteToolStripMenuItem
        '
        Me.RemoveFavoriteToolStripMenuItem.Name = "RemoveFavoriteToolStripMenuItem"
        Me.RemoveFavoriteToolStripMenuItem.Size = New System.Drawing.Size(228, 22)
        Me.RemoveFavoriteToolStripMenuItem.Text = "Remove folder from favorites"
        '
        'FileSelection
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(968, 519)
        Me.Controls.Add(Me.FileNameLabel)
        Me.Controls.Add(Me.AnalyzeFilesSeparatelyCheckbox)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.ClearListButton)
        Me.Controls.Add(Me.FileTypeComboBox)
        Me.Controls.Add(Me.OuterSplitContainer)
        Me.Controls.Add(Me.CurrentPathTextBox)
        Me.DoubleBuffered = True
        Me.MinimumSize = New System.Drawing.Size(764, 381)
        Me.Name = "FileSelection"
        Me.Text = "Select data files"
        Me.InnerSplitContainer.Panel1.ResumeLayout(False)
        Me.InnerSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.InnerSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InnerSplitContainer.ResumeLayout(False)
        Me.TreeSplitContainer.Panel1.ResumeLayout(False)
        Me.TreeSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.TreeSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TreeSplitContainer.ResumeLayout(False)
        Me.OuterSplitContainer.Panel1.ResumeLayout(False)
        Me.OuterSplitContainer.Panel2.ResumeLayout(False)
        CType(Me.OuterSplitContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OuterSplitContainer.ResumeLayout(False)
        Me.SelectedFilesPanel.ResumeLayout(False)
        Me.AddNewFavoriteContextMenu.ResumeLayout(False)
        Me.RemoveFavoriteContextMenu.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents InnerSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents ImageListControl As System.Windows.Forms.ImageList
    Friend WithEvents FolderBrowserTreeView As System.Windows.Forms.TreeView
    Friend WithEvents FileListView As System.Windows.Forms.ListView
    Friend WithEvents NameColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents SizeColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents LastModified As System.Windows.Forms.ColumnHeader
    Friend WithEvents CurrentPathTextBox As System.Windows.Forms.TextBox
    Friend WithEvents SelectedFilesListView As System.Windows.Forms.ListView
    Friend WithEvents OuterSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents FileTypeComboBox As System.Windows.Forms.ComboBox
    Friend WithEvents FormTooltip As System.Windows.Forms.ToolTip
    Friend WithEvents SelectedFilesColumn As System.Windows.Forms.ColumnHeader
    Friend WithEvents RemoveSelectionButton As System.Windows.Forms.Button
    Friend WithEvents AddSelectionButton As System.Windows.Forms.Button
    Friend WithEvents ClearListButton As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents OkButton As System.Windows.Forms.Button
    Friend WithEvents AnalyzeFilesSeparatelyCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents SelectedFilesPanel As System.Windows.Forms.Panel
    Friend WithEvents FileNameLabel As System.Windows.Forms.Label
    Friend WithEvents AddNewFavoriteContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents AddFolderToFavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RemoveFavoriteContextMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents RemoveFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TreeSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents FavoritesTreeView As System.Windows.Forms.TreeView
    Friend WithEvents RenameFavoriteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class

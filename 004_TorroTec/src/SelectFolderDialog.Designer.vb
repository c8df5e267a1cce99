<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectFolderDialog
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectFolderDialog))
        Me.FolderBrowserTreeView = New System.Windows.Forms.TreeView()
        Me.ImageListControl = New System.Windows.Forms.ImageList(Me.components)
        Me.CreateANewFolderButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.FolderPathTextBox = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'FolderBrowserTreeView
        '
        Me.FolderBrowserTreeView.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FolderBrowserTreeView.HideSelection = False
        Me.FolderBrowserTreeView.ImageIndex = 0
        Me.FolderBrowserTreeView.ImageList = Me.ImageListControl
        Me.FolderBrowserTreeView.Location = New System.Drawing.Point(12, 12)
        Me.FolderBrowserTreeView.Name = "FolderBrowserTreeView"
        Me.FolderBrowserTreeView.SelectedImageIndex = 0
        Me.FolderBrowserTreeView.Size = New System.Drawing.Size(423, 323)
        Me.FolderBrowserTreeView.TabIndex = 0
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
        '
        'CreateANewFolderButton
        '
        Me.CreateANewFolderButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CreateANewFolderButton.Location = New System.Drawing.Point(12, 367)
        Me.CreateANewFolderButton.Name = "CreateANewFolderButton"
        Me.CreateANewFolderButton.Size = New System.Drawing.Size(155, 23)
        Me.CreateANewFolderButton.TabIndex = 2
        Me.CreateANewFolderButton.Text = "Create a new folder"
        Me.CreateANewFolderButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(227, 367)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(101, 23)
        Me.OkButton.TabIndex = 3
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(334, 367)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(101, 23)
        Me.Cancel_Button.TabIndex = 4
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'FolderPathTextBox
        '
        Me.FolderPathTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FolderPathTextBox.Location = New System.Drawing.Point(12, 341)
        Me.FolderPathTextBox.Name = "FolderPathTextBox"
        Me.FolderPathTextBox.Size = New System.Drawing.Size(423, 20)
        Me.FolderPathTextBox.TabIndex = 1
        '
        'SelectFolderDialog
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(447, 402)
        Me.Controls.Add(Me.FolderPathTextBox)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CreateANewFolderButton)
        Me.Controls.Add(Me.FolderBrowserTreeView)
        Me.MinimumSize = New System.Drawing.Size(406, 168)
        Me.Name = "SelectFolderDialog"
        Me.Text = "Choose a folder"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents FolderBrowserTreeView As TreeView
    Friend WithEvents CreateANewFolderButton As Button
    Friend WithEvents OkButton As Button
    Friend WithEvents Cancel_Button As Button
    Friend WithEvents FolderPathTextBox As TextBox
    Friend WithEvents ImageListControl As ImageList
End Class

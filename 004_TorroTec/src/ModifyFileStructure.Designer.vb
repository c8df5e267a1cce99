<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ModifyFileStructure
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
        Me.FileNameLabel = New System.Windows.Forms.Label()
        Me.FieldDataGrid = New DoubleBufferedDataGridView()
        Me.MoveUpButton = New System.Windows.Forms.Button()
        Me.MoveDownButton = New System.Windows.Forms.Button()
        Me.EditTableButton = New System.Windows.Forms.Button()
        Me.SaveAsButton = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        CType(Me.FieldDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FileNameLabel
        '
        Me.FileNameLabel.AutoSize = True
        Me.FileNameLabel.Location = New System.Drawing.Point(12, 9)
        Me.FileNameLabel.Name = "FileNameLabel"
        Me.FileNameLabel.Size = New System.Drawing.Size(146, 13)
        Me.FileNameLabel.TabIndex = 0
        Me.FileNameLabel.Text = "File name = [Target file name]"
        '
        'FieldDataGrid
        '
        Me.FieldDataGrid.AllowUserToAddRows = False
        Me.FieldDataGrid.AllowUserToDeleteRows = False
        Me.FieldDataGrid.AllowUserToResizeColumns = False
        Me.FieldDataGrid.AllowUserToResizeRows = False
        Me.FieldDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FieldDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.FieldDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.FieldDataGrid.Location = New System.Drawing.Point(12, 59)
        Me.FieldDataGrid.MultiSelect = False
        Me.FieldDataGrid.Name = "FieldDataGrid"
        Me.FieldDataGrid.RowHeadersVisible = False
        Me.FieldDataGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
        Me.FieldDataGrid.Size = New System.Drawing.Size(843, 410)
        Me.FieldDataGrid.TabIndex = 3
        '
        'MoveUpButton
        '
        Me.MoveUpButton.Location = New System.Drawing.Point(12, 30)
        Me.MoveUpButton.Name = "MoveUpButton"
        Me.MoveUpButton.Size = New System.Drawing.Size(190, 23)
        Me.MoveUpButton.TabIndex = 0
        Me.MoveUpButton.Text = "Move &up"
        Me.MoveUpButton.UseVisualStyleBackColor = True
        '
        'MoveDownButton
        '
        Me.MoveDownButton.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.MoveDownButton.Location = New System.Drawing.Point(208, 30)
        Me.MoveDownButton.Name = "MoveDownButton"
        Me.MoveDownButton.Size = New System.Drawing.Size(190, 23)
        Me.MoveDownButton.TabIndex = 1
        Me.MoveDownButton.Text = "Move do&wn"
        Me.MoveDownButton.UseVisualStyleBackColor = True
        '
        'EditTableButton
        '
        Me.EditTableButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EditTableButton.Location = New System.Drawing.Point(665, 30)
        Me.EditTableButton.Name = "EditTableButton"
        Me.EditTableButton.Size = New System.Drawing.Size(190, 23)
        Me.EditTableButton.TabIndex = 2
        Me.EditTableButton.Text = "Edit &table"
        Me.EditTableButton.UseVisualStyleBackColor = True
        '
        'SaveAsButton
        '
        Me.SaveAsButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveAsButton.Location = New System.Drawing.Point(469, 475)
        Me.SaveAsButton.Name = "SaveAsButton"
        Me.SaveAsButton.Size = New System.Drawing.Size(190, 23)
        Me.SaveAsButton.TabIndex = 4
        Me.SaveAsButton.Text = "Save &as"
        Me.SaveAsButton.UseVisualStyleBackColor = True
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(665, 475)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(190, 23)
        Me.Cancel_Button.TabIndex = 5
        Me.Cancel_Button.Text = "&Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = True
        '
        'ModifyFileStructure
        '
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(867, 510)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.SaveAsButton)
        Me.Controls.Add(Me.EditTableButton)
        Me.Controls.Add(Me.MoveDownButton)
        Me.Controls.Add(Me.MoveUpButton)
        Me.Controls.Add(Me.FieldDataGrid)
        Me.Controls.Add(Me.FileNameLabel)
        Me.MinimumSize = New System.Drawing.Size(622, 344)
        Me.Name = "ModifyFileStructure"
        Me.Text = "Modify file structure"
        CType(Me.FieldDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents FileNameLabel As Windows.Forms.Label
    Friend WithEvents FieldDataGrid As DoubleBufferedDataGridView
    Friend WithEvents MoveUpButton As Windows.Forms.Button
    Friend WithEvents MoveDownButton As Windows.Forms.Button
    Friend WithEvents EditTableButton As Windows.Forms.Button
    Friend WithEvents SaveAsButton As Windows.Forms.Button
    Friend WithEvents Cancel_Button As Windows.Forms.Button
End Class

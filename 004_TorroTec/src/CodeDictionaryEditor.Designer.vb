<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeDictionaryEditor
    Inherits FormTemplate

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Public WithEvents DeleteButton As System.Windows.Forms.Button
    Public ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents ExitButton As System.Windows.Forms.Button
    Public WithEvents SaveChangesButton As System.Windows.Forms.Button
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.DeleteButton = New System.Windows.Forms.Button()
        Me.TableDisplayGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.SaveChangesButton = New System.Windows.Forms.Button()
        Me.EditButton = New System.Windows.Forms.Button()
        Me.EditTableButton = New System.Windows.Forms.Button()
        CType(Me.TableDisplayGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DeleteButton
        '
        Me.DeleteButton.BackColor = System.Drawing.SystemColors.Control
        Me.DeleteButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.DeleteButton.Font = Me.Font
        Me.DeleteButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.DeleteButton.Location = New System.Drawing.Point(12, 11)
        Me.DeleteButton.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.DeleteButton.Name = "DeleteButton"
        Me.DeleteButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.DeleteButton.Size = New System.Drawing.Size(90, 23)
        Me.DeleteButton.TabIndex = 1
        Me.DeleteButton.Text = "&Delete"
        Me.DeleteButton.UseVisualStyleBackColor = True
        '
        'TableDisplayGrid
        '
        Me.TableDisplayGrid.AllowUserToResizeRows = False
        Me.TableDisplayGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableDisplayGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.TableDisplayGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystrokeOrF2
        Me.TableDisplayGrid.Location = New System.Drawing.Point(12, 39)
        Me.TableDisplayGrid.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TableDisplayGrid.MultiSelect = False
        Me.TableDisplayGrid.Name = "TableDisplayGrid"
        Me.TableDisplayGrid.RowHeadersVisible = False
        Me.TableDisplayGrid.RowTemplate.Height = 24
        Me.TableDisplayGrid.Size = New System.Drawing.Size(589, 260)
        Me.TableDisplayGrid.TabIndex = 0
        '
        'ExitButton
        '
        Me.ExitButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExitButton.BackColor = System.Drawing.SystemColors.Control
        Me.ExitButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.ExitButton.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ExitButton.Font = Me.Font
        Me.ExitButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ExitButton.Location = New System.Drawing.Point(518, 11)
        Me.ExitButton.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ExitButton.Size = New System.Drawing.Size(83, 23)
        Me.ExitButton.TabIndex = 5
        Me.ExitButton.Text = "E&xit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'SaveChangesButton
        '
        Me.SaveChangesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveChangesButton.BackColor = System.Drawing.SystemColors.Control
        Me.SaveChangesButton.Cursor = System.Windows.Forms.Cursors.Default
        Me.SaveChangesButton.Font = Me.Font
        Me.SaveChangesButton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SaveChangesButton.Location = New System.Drawing.Point(429, 11)
        Me.SaveChangesButton.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.SaveChangesButton.Name = "SaveChangesButton"
        Me.SaveChangesButton.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SaveChangesButton.Size = New System.Drawing.Size(83, 23)
        Me.SaveChangesButton.TabIndex = 4
        Me.SaveChangesButton.Text = "&Save"
        Me.SaveChangesButton.UseVisualStyleBackColor = True
        '
        'EditButton
        '
        Me.EditButton.Location = New System.Drawing.Point(108, 11)
        Me.EditButton.Name = "EditButton"
        Me.EditButton.Size = New System.Drawing.Size(94, 23)
        Me.EditButton.TabIndex = 2
        Me.EditButton.Text = "&Edit"
        Me.EditButton.UseVisualStyleBackColor = True
        '
        'EditTableButton
        '
        Me.EditTableButton.Location = New System.Drawing.Point(208, 11)
        Me.EditTableButton.Name = "EditTableButton"
        Me.EditTableButton.Size = New System.Drawing.Size(121, 23)
        Me.EditTableButton.TabIndex = 3
        Me.EditTableButton.Text = "Edit table"
        Me.EditTableButton.UseVisualStyleBackColor = True
        '
        'CodeDictionaryEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.ExitButton
        Me.ClientSize = New System.Drawing.Size(613, 310)
        Me.Controls.Add(Me.EditTableButton)
        Me.Controls.Add(Me.EditButton)
        Me.Controls.Add(Me.TableDisplayGrid)
        Me.Controls.Add(Me.DeleteButton)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.SaveChangesButton)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = Me.Font
        Me.Location = New System.Drawing.Point(3, 22)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(306, 247)
        Me.Name = "CodeDictionaryEditor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Code dictionary"
        CType(Me.TableDisplayGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableDisplayGrid As TorroTec.DoubleBufferedDataGridView
    Friend WithEvents EditButton As Button
    Friend WithEvents EditTableButton As Button
End Class

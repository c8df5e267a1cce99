<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EditIndividualProfile
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EditIndividualProfile))
        Me.ProfileDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.CancelChangesButton = New System.Windows.Forms.Button()
        Me.OkButton = New System.Windows.Forms.Button()
        CType(Me.ProfileDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProfileDataGrid
        '
        Me.ProfileDataGrid.AllowUserToAddRows = False
        Me.ProfileDataGrid.AllowUserToDeleteRows = False
        Me.ProfileDataGrid.AllowUserToResizeRows = False
        Me.ProfileDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ProfileDataGrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.ProfileDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.ProfileDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnKeystrokeOrF2
        Me.ProfileDataGrid.Location = New System.Drawing.Point(12, 12)
        Me.ProfileDataGrid.Name = "ProfileDataGrid"
        Me.ProfileDataGrid.Size = New System.Drawing.Size(947, 510)
        Me.ProfileDataGrid.TabIndex = 0
        '
        'CancelChangesButton
        '
        Me.CancelChangesButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CancelChangesButton.Location = New System.Drawing.Point(884, 528)
        Me.CancelChangesButton.Name = "CancelChangesButton"
        Me.CancelChangesButton.Size = New System.Drawing.Size(75, 23)
        Me.CancelChangesButton.TabIndex = 1
        Me.CancelChangesButton.Text = "Cancel"
        Me.CancelChangesButton.UseVisualStyleBackColor = True
        '
        'OkButton
        '
        Me.OkButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OkButton.Location = New System.Drawing.Point(803, 528)
        Me.OkButton.Name = "OkButton"
        Me.OkButton.Size = New System.Drawing.Size(75, 23)
        Me.OkButton.TabIndex = 2
        Me.OkButton.Text = "OK"
        Me.OkButton.UseVisualStyleBackColor = True
        '
        'EditIndividualProfile
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(971, 563)
        Me.Controls.Add(Me.OkButton)
        Me.Controls.Add(Me.CancelChangesButton)
        Me.Controls.Add(Me.ProfileDataGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(602, 360)
        Me.Name = "EditIndividualProfile"
        Me.Text = "Edit profile selections"
        CType(Me.ProfileDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ProfileDataGrid As DoubleBufferedDataGridView
    Friend WithEvents CancelChangesButton As Button
    Friend WithEvents OkButton As Button
End Class

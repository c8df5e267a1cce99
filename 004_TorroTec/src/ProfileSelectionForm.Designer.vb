<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProfileSelectionForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProfileSelectionForm))
        Me.SummaryDataGrid = New TorroTec.DoubleBufferedDataGridView()
        Me.CloseButton = New System.Windows.Forms.Button()
        Me.ContinueButton = New System.Windows.Forms.Button()
        Me.UncheckAll = New System.Windows.Forms.Button()
        Me.CheckAll = New System.Windows.Forms.Button()
        CType(Me.SummaryDataGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SummaryDataGrid
        '
        Me.SummaryDataGrid.AllowUserToAddRows = False
        Me.SummaryDataGrid.AllowUserToResizeRows = False
        Me.SummaryDataGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SummaryDataGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.SummaryDataGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.SummaryDataGrid.Location = New System.Drawing.Point(12, 41)
        Me.SummaryDataGrid.Name = "SummaryDataGrid"
        Me.SummaryDataGrid.Size = New System.Drawing.Size(1169, 566)
        Me.SummaryDataGrid.TabIndex = 0
        '
        'CloseButton
        '
        Me.CloseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CloseButton.Location = New System.Drawing.Point(1106, 613)
        Me.CloseButton.Name = "CloseButton"
        Me.CloseButton.Size = New System.Drawing.Size(75, 23)
        Me.CloseButton.TabIndex = 1
        Me.CloseButton.Text = "Cancel"
        Me.CloseButton.UseVisualStyleBackColor = True
        '
        'ContinueButton
        '
        Me.ContinueButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ContinueButton.Location = New System.Drawing.Point(1025, 613)
        Me.ContinueButton.Name = "ContinueButton"
        Me.ContinueButton.Size = New System.Drawing.Size(75, 23)
        Me.ContinueButton.TabIndex = 2
        Me.ContinueButton.Text = "Continue"
        Me.ContinueButton.UseVisualStyleBackColor = True
        '
        'UncheckAll
        '
        Me.UncheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UncheckAll.Location = New System.Drawing.Point(1084, 12)
        Me.UncheckAll.Name = "UncheckAll"
        Me.UncheckAll.Size = New System.Drawing.Size(97, 23)
        Me.UncheckAll.TabIndex = 3
        Me.UncheckAll.Text = "Uncheck all"
        Me.UncheckAll.UseVisualStyleBackColor = True
        '
        'CheckAll
        '
        Me.CheckAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CheckAll.Location = New System.Drawing.Point(1003, 12)
        Me.CheckAll.Name = "CheckAll"
        Me.CheckAll.Size = New System.Drawing.Size(75, 23)
        Me.CheckAll.TabIndex = 4
        Me.CheckAll.Text = "Check all"
        Me.CheckAll.UseVisualStyleBackColor = True
        '
        'ProfileSelectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1193, 648)
        Me.Controls.Add(Me.CheckAll)
        Me.Controls.Add(Me.UncheckAll)
        Me.Controls.Add(Me.ContinueButton)
        Me.Controls.Add(Me.CloseButton)
        Me.Controls.Add(Me.SummaryDataGrid)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(586, 365)
        Me.Name = "ProfileSelectionForm"
        Me.Text = "Profile selection"
        CType(Me.SummaryDataGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents SummaryDataGrid As DoubleBufferedDataGridView
    Friend WithEvents CloseButton As System.Windows.Forms.Button
    Friend WithEvents ContinueButton As System.Windows.Forms.Button
    Friend WithEvents UncheckAll As Button
    Friend WithEvents CheckAll As Button
End Class

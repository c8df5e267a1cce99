<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParserInterface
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ParserInterface))
        Me.BeginParsingButton = New System.Windows.Forms.Button()
        Me.ParsingCancelButton = New System.Windows.Forms.Button()
        Me.InputTextBox = New System.Windows.Forms.TextBox()
        Me.InputBrowseButton = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OutputTextBox = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OutputBrowseButton = New System.Windows.Forms.Button()
        Me.ExitButton = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'BeginParsingButton
        '
        Me.BeginParsingButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BeginParsingButton.Location = New System.Drawing.Point(347, 66)
        Me.BeginParsingButton.Name = "BeginParsingButton"
        Me.BeginParsingButton.Size = New System.Drawing.Size(75, 23)
        Me.BeginParsingButton.TabIndex = 0
        Me.BeginParsingButton.Text = "Begin"
        Me.BeginParsingButton.UseVisualStyleBackColor = True
        '
        'ParsingCancelButton
        '
        Me.ParsingCancelButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ParsingCancelButton.Location = New System.Drawing.Point(428, 66)
        Me.ParsingCancelButton.Name = "ParsingCancelButton"
        Me.ParsingCancelButton.Size = New System.Drawing.Size(75, 23)
        Me.ParsingCancelButton.TabIndex = 1
        Me.ParsingCancelButton.Text = "Cancel"
        Me.ParsingCancelButton.UseVisualStyleBackColor = True
        '
        'InputTextBox
        '
        Me.InputTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InputTextBox.Location = New System.Drawing.Point(50, 13)
        Me.InputTextBox.Name = "InputTextBox"
        Me.InputTextBox.ReadOnly = True
        Me.InputTextBox.Size = New System.Drawing.Size(453, 20)
        Me.InputTextBox.TabIndex = 3
        '
        'InputBrowseButton
        '
        Me.InputBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InputBrowseButton.Location = New System.Drawing.Point(509, 11)
        Me.InputBrowseButton.Name = "InputBrowseButton"
        Me.InputBrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.InputBrowseButton.TabIndex = 4
        Me.InputBrowseButton.Text = "Browse"
        Me.InputBrowseButton.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Input"
        '
        'OutputTextBox
        '
        Me.OutputTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputTextBox.Location = New System.Drawing.Point(50, 40)
        Me.OutputTextBox.Name = "OutputTextBox"
        Me.OutputTextBox.ReadOnly = True
        Me.OutputTextBox.Size = New System.Drawing.Size(453, 20)
        Me.OutputTextBox.TabIndex = 6
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 43)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Output"
        '
        'OutputBrowseButton
        '
        Me.OutputBrowseButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OutputBrowseButton.Location = New System.Drawing.Point(509, 38)
        Me.OutputBrowseButton.Name = "OutputBrowseButton"
        Me.OutputBrowseButton.Size = New System.Drawing.Size(75, 23)
        Me.OutputBrowseButton.TabIndex = 8
        Me.OutputBrowseButton.Text = "Browse"
        Me.OutputBrowseButton.UseVisualStyleBackColor = True
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(509, 66)
        Me.ExitButton.Name = "ExitButton"
        Me.ExitButton.Size = New System.Drawing.Size(75, 23)
        Me.ExitButton.TabIndex = 9
        Me.ExitButton.Text = "Exit"
        Me.ExitButton.UseVisualStyleBackColor = True
        '
        'ParserInterface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(596, 101)
        Me.Controls.Add(Me.ExitButton)
        Me.Controls.Add(Me.OutputBrowseButton)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.OutputTextBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.InputBrowseButton)
        Me.Controls.Add(Me.InputTextBox)
        Me.Controls.Add(Me.ParsingCancelButton)
        Me.Controls.Add(Me.BeginParsingButton)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(616, 144)
        Me.MinimumSize = New System.Drawing.Size(616, 144)
        Me.Name = "ParserInterface"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Selvovex data parser"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Protected Friend WithEvents BeginParsingButton As System.Windows.Forms.Button
    Protected Friend WithEvents ParsingCancelButton As System.Windows.Forms.Button
    Protected Friend WithEvents InputTextBox As System.Windows.Forms.TextBox
    Protected Friend WithEvents InputBrowseButton As System.Windows.Forms.Button
    Protected Friend WithEvents Label1 As System.Windows.Forms.Label
    Protected Friend WithEvents OutputTextBox As System.Windows.Forms.TextBox
    Protected Friend WithEvents Label2 As System.Windows.Forms.Label
    Protected Friend WithEvents OutputBrowseButton As System.Windows.Forms.Button
    Protected Friend WithEvents ExitButton As System.Windows.Forms.Button
End Class

Namespace GALROVIA_Feed_Integrator
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainInterface
    Inherits ParserInterface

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainInterface))
        Me.BrowseADTFile = New System.Windows.Forms.Button()
        Me.ADTFileTextBox = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'BeginParsingButton
        '
        Me.BeginParsingButton.Location = New System.Drawing.Point(381, 100)
        '
        'ParsingCancelButton
        '
        Me.ParsingCancelButton.Location = New System.Drawing.Point(462, 100)
        '
        'InputTextBox
        '
        Me.InputTextBox.Size = New System.Drawing.Size(487, 20)
        '
        'InputBrowseButton
        '
        Me.InputBrowseButton.Location = New System.Drawing.Point(543, 11)
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 16)
        Me.Label1.Size = New System.Drawing.Size(33, 13)
        Me.Label1.Text = "Micro"
        '
        'OutputTextBox
        '
        Me.OutputTextBox.Location = New System.Drawing.Point(50, 69)
        Me.OutputTextBox.Size = New System.Drawing.Size(487, 20)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(10, 72)
        '
        'OutputBrowseButton
        '
        Me.OutputBrowseButton.Location = New System.Drawing.Point(543, 67)
        '
        'ExitButton
        '
        Me.ExitButton.Location = New System.Drawing.Point(543, 100)
        '
        'BrowseADTFile
        '
        Me.BrowseADTFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BrowseADTFile.Location = New System.Drawing.Point(543, 40)
        Me.BrowseADTFile.Name = "BrowseADTFile"
        Me.BrowseADTFile.Size = New System.Drawing.Size(75, 23)
        Me.BrowseADTFile.TabIndex = 9
        Me.BrowseADTFile.Text = "Browse"
        Me.BrowseADTFile.UseVisualStyleBackColor = True
        '
        'ADTFileTextBox
        '
        Me.ADTFileTextBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ADTFileTextBox.Location = New System.Drawing.Point(50, 40)
        Me.ADTFileTextBox.Name = "ADTFileTextBox"
        Me.ADTFileTextBox.ReadOnly = True
        Me.ADTFileTextBox.Size = New System.Drawing.Size(487, 20)
        Me.ADTFileTextBox.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 45)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(29, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "ADT"
        '
        'MainInterface
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.ClientSize = New System.Drawing.Size(630, 135)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.ADTFileTextBox)
        Me.Controls.Add(Me.BrowseADTFile)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(650, 178)
        Me.MinimumSize = New System.Drawing.Size(650, 178)
        Me.Name = "MainInterface"
        Me.Controls.SetChildIndex(Me.ExitButton, 0)
        Me.Controls.SetChildIndex(Me.BeginParsingButton, 0)
        Me.Controls.SetChildIndex(Me.ParsingCancelButton, 0)
        Me.Controls.SetChildIndex(Me.InputTextBox, 0)
        Me.Controls.SetChildIndex(Me.InputBrowseButton, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.OutputTextBox, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.OutputBrowseButton, 0)
        Me.Controls.SetChildIndex(Me.BrowseADTFile, 0)
        Me.Controls.SetChildIndex(Me.ADTFileTextBox, 0)
        Me.Controls.SetChildIndex(Me.Label3, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BrowseADTFile As System.Windows.Forms.Button
    Friend WithEvents ADTFileTextBox As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
End Namespace

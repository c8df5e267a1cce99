Partial Class FormTemplate
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'FormTemplate
        '
        Me.ClientSize = New System.Drawing.Size(563, 329)
        Me.Name = "FormTemplate"
        Me.Text = "CALNEVIO"
        Me.ResumeLayout(False)

    End Sub
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserDefinedAntibiotics
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
	Public ToolTip1 As System.Windows.Forms.ToolTip
	Public WithEvents cmdOK As System.Windows.Forms.Button
	Public WithEvents cmdCancel As System.Windows.Forms.Button
	Public WithEvents txtAntibioticName As System.Windows.Forms.TextBox
	Public WithEvents txtAntibioticCode As System.Windows.Forms.TextBox
	Public WithEvents txtDiskPotency As System.Windows.Forms.TextBox
	Public WithEvents lblAntibioticName As System.Windows.Forms.Label
	Public WithEvents lblAntibioticCode As System.Windows.Forms.Label
	Public WithEvents lblDiskPotency As System.Windows.Forms.Label
	Public WithEvents Frame1 As System.Windows.Forms.GroupBox
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UserDefinedAntibiotics))
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cmdOK = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Frame1 = New System.Windows.Forms.GroupBox()
        Me.txtAntibioticName = New System.Windows.Forms.TextBox()
        Me.txtAntibioticCode = New System.Windows.Forms.TextBox()
        Me.txtDiskPotency = New System.Windows.Forms.TextBox()
        Me.lblAntibioticName = New System.Windows.Forms.Label()
        Me.lblAntibioticCode = New System.Windows.Forms.Label()
        Me.lblDiskPotency = New System.Windows.Forms.Label()
        Me.Frame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdOK
        '
        Me.cmdOK.BackColor = System.Drawing.SystemColors.Control
        Me.cmdOK.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdOK.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdOK.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdOK.Location = New System.Drawing.Point(200, 170)
        Me.cmdOK.Name = "cmdOK"
        Me.cmdOK.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdOK.Size = New System.Drawing.Size(132, 32)
        Me.cmdOK.TabIndex = 8
        Me.cmdOK.Text = "&OK"
        Me.cmdOK.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.BackColor = System.Drawing.SystemColors.Control
        Me.cmdCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.cmdCancel.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.cmdCancel.Location = New System.Drawing.Point(340, 170)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmdCancel.Size = New System.Drawing.Size(132, 32)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "&Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Frame1
        '
        Me.Frame1.BackColor = System.Drawing.SystemColors.Control
        Me.Frame1.Controls.Add(Me.txtAntibioticName)
        Me.Frame1.Controls.Add(Me.txtAntibioticCode)
        Me.Frame1.Controls.Add(Me.txtDiskPotency)
        Me.Frame1.Controls.Add(Me.lblAntibioticName)
        Me.Frame1.Controls.Add(Me.lblAntibioticCode)
        Me.Frame1.Controls.Add(Me.lblDiskPotency)
        Me.Frame1.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Frame1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Frame1.Location = New System.Drawing.Point(10, 10)
        Me.Frame1.Name = "Frame1"
        Me.Frame1.Padding = New System.Windows.Forms.Padding(0)
        Me.Frame1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Frame1.Size = New System.Drawing.Size(462, 152)
        Me.Frame1.TabIndex = 7
        Me.Frame1.TabStop = False
        '
        'txtAntibioticName
        '
        Me.txtAntibioticName.AcceptsReturn = True
        Me.txtAntibioticName.BackColor = System.Drawing.SystemColors.Window
        Me.txtAntibioticName.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAntibioticName.Enabled = False
        Me.txtAntibioticName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAntibioticName.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAntibioticName.Location = New System.Drawing.Point(200, 70)
        Me.txtAntibioticName.MaxLength = 0
        Me.txtAntibioticName.Name = "txtAntibioticName"
        Me.txtAntibioticName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAntibioticName.Size = New System.Drawing.Size(242, 24)
        Me.txtAntibioticName.TabIndex = 3
        Me.txtAntibioticName.Text = "txtAntibioticName"
        '
        'txtAntibioticCode
        '
        Me.txtAntibioticCode.AcceptsReturn = True
        Me.txtAntibioticCode.BackColor = System.Drawing.SystemColors.Window
        Me.txtAntibioticCode.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtAntibioticCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAntibioticCode.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtAntibioticCode.Location = New System.Drawing.Point(200, 30)
        Me.txtAntibioticCode.MaxLength = 3
        Me.txtAntibioticCode.Name = "txtAntibioticCode"
        Me.txtAntibioticCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtAntibioticCode.Size = New System.Drawing.Size(62, 24)
        Me.txtAntibioticCode.TabIndex = 1
        Me.txtAntibioticCode.Text = "txt"
        '
        'txtDiskPotency
        '
        Me.txtDiskPotency.AcceptsReturn = True
        Me.txtDiskPotency.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiskPotency.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.txtDiskPotency.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDiskPotency.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDiskPotency.Location = New System.Drawing.Point(200, 110)
        Me.txtDiskPotency.MaxLength = 0
        Me.txtDiskPotency.Name = "txtDiskPotency"
        Me.txtDiskPotency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDiskPotency.Size = New System.Drawing.Size(82, 24)
        Me.txtDiskPotency.TabIndex = 5
        Me.txtDiskPotency.Text = "txtDiskPotency"
        '
        'lblAntibioticName
        '
        Me.lblAntibioticName.BackColor = System.Drawing.SystemColors.Control
        Me.lblAntibioticName.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAntibioticName.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAntibioticName.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAntibioticName.Location = New System.Drawing.Point(20, 70)
        Me.lblAntibioticName.Name = "lblAntibioticName"
        Me.lblAntibioticName.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAntibioticName.Size = New System.Drawing.Size(182, 32)
        Me.lblAntibioticName.TabIndex = 2
        Me.lblAntibioticName.Text = "Antibiotic name"
        '
        'lblAntibioticCode
        '
        Me.lblAntibioticCode.BackColor = System.Drawing.SystemColors.Control
        Me.lblAntibioticCode.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblAntibioticCode.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAntibioticCode.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAntibioticCode.Location = New System.Drawing.Point(20, 30)
        Me.lblAntibioticCode.Name = "lblAntibioticCode"
        Me.lblAntibioticCode.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblAntibioticCode.Size = New System.Drawing.Size(182, 32)
        Me.lblAntibioticCode.TabIndex = 0
        Me.lblAntibioticCode.Text = "Antibiotic code"
        '
        'lblDiskPotency
        '
        Me.lblDiskPotency.BackColor = System.Drawing.SystemColors.Control
        Me.lblDiskPotency.Cursor = System.Windows.Forms.Cursors.Default
        Me.lblDiskPotency.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiskPotency.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblDiskPotency.Location = New System.Drawing.Point(20, 110)
        Me.lblDiskPotency.Name = "lblDiskPotency"
        Me.lblDiskPotency.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblDiskPotency.Size = New System.Drawing.Size(182, 32)
        Me.lblDiskPotency.TabIndex = 4
        Me.lblDiskPotency.Text = "Disk content"
        '
        'UserDefinedAntibiotics
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(478, 210)
        Me.Controls.Add(Me.cmdOK)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.Frame1)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Location = New System.Drawing.Point(260, 303)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = Global.TorroTec.TorroTec_Resources.Resources.UserDefinedAntibiotics
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = Global.TorroTec.TorroTec_Resources.Resources.UserDefinedAntibiotics
        Me.Frame1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region 
End Class

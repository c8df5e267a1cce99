<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MonitorDisplay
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
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim Legend1 As System.Windows.Forms.DataVisualization.Charting.Legend = New System.Windows.Forms.DataVisualization.Charting.Legend()
        Dim Series1 As System.Windows.Forms.DataVisualization.Charting.Series = New System.Windows.Forms.DataVisualization.Charting.Series()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MonitorDisplay))
        Me.ChartContainer = New System.Windows.Forms.Panel()
        Me.EventChart = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.GraphTypeSelector = New System.Windows.Forms.ComboBox()
        Me.InformationStrip = New System.Windows.Forms.StatusStrip()
        Me.InformationLabel = New System.Windows.Forms.ToolStripStatusLabel()
        Me.CopyGraphButton = New System.Windows.Forms.Button()
        Me.SaveGraphButton = New System.Windows.Forms.Button()
        Me.SubcategoryComboBox = New System.Windows.Forms.ComboBox()
        Me.ChartContainer.SuspendLayout()
        CType(Me.EventChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.InformationStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'ChartContainer
        '
        Me.ChartContainer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ChartContainer.Controls.Add(Me.EventChart)
        Me.ChartContainer.Location = New System.Drawing.Point(12, 39)
        Me.ChartContainer.Name = "ChartContainer"
        Me.ChartContainer.Size = New System.Drawing.Size(667, 507)
        Me.ChartContainer.TabIndex = 0
        '
        'EventChart
        '
        ChartArea1.Name = "ChartArea1"
        Me.EventChart.ChartAreas.Add(ChartArea1)
        Me.EventChart.Dock = System.Windows.Forms.DockStyle.Fill
        Legend1.Name = "Legend1"
        Me.EventChart.Legends.Add(Legend1)
        Me.EventChart.Location = New System.Drawing.Point(0, 0)
        Me.EventChart.Name = "EventChart"
        Series1.ChartArea = "ChartArea1"
        Series1.Legend = "Legend1"
        Series1.Name = "Series1"
        Me.EventChart.Series.Add(Series1)
        Me.EventChart.Size = New System.Drawing.Size(667, 507)
        Me.EventChart.TabIndex = 0
        Me.EventChart.TabStop = False
        Me.EventChart.Text = "Chart1"
        '
        'GraphTypeSelector
        '
        Me.GraphTypeSelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GraphTypeSelector.FormattingEnabled = True
        Me.GraphTypeSelector.Location = New System.Drawing.Point(12, 12)
        Me.GraphTypeSelector.Name = "GraphSelector"
        Me.GraphTypeSelector.Size = New System.Drawing.Size(195, 21)
        Me.GraphTypeSelector.TabIndex = 1
        '
        'InformationStrip
        '
        Me.InformationStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InformationLabel})
        Me.InformationStrip.Location = New System.Drawing.Point(0, 549)
        Me.InformationStrip.Name = "InformationStrip"
        Me.InformationStrip.Size = New System.Drawing.Size(691, 22)
        Me.InformationStrip.TabIndex = 4
        Me.InformationStrip.Text = "[Information]"
        '
        'InformationLabel
        '
        Me.InformationLabel.Name = "InformationLabel"
        Me.InformationLabel.Size = New System.Drawing.Size(78, 17)
        Me.InformationLabel.Text = "[Information]"
        '
        'CopyGraphButton
        '
        Me.CopyGraphButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyGraphButton.Location = New System.Drawing.Point(482, 10)
        Me.CopyGraphButton.Name = "CopyGraphButton"
        Me.CopyGraphButton.Size = New System.Drawing.Size(101, 23)
        Me.CopyGraphButton.TabIndex = 3
        Me.CopyGraphButton.Text = "Copy graph"
        Me.CopyGraphButton.UseVisualStyleBackColor = True
        '
        'SaveGraphButton
        '
        Me.SaveGraphButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SaveGraphButton.Location = New System.Drawing.Point(589, 10)
        Me.SaveGraphButton.Name = "SaveGraphButton"
        Me.SaveGraphButton.Size = New System.Drawing.Size(90, 23)
        Me.SaveGraphButton.TabIndex = 4
        Me.SaveGraphButton.Text = "Save graph"
        Me.SaveGraphButton.UseVisualStyleBackColor = True
        '
        'SubcategoryComboBox
        '
        Me.SubcategoryComboBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubcategoryComboBox.FormattingEnabled = True
        Me.SubcategoryComboBox.Location = New System.Drawing.Point(213, 12)
        Me.SubcategoryComboBox.Name = "InstitutionComboBox"
        Me.SubcategoryComboBox.Size = New System.Drawing.Size(161, 21)
        Me.SubcategoryComboBox.TabIndex = 2
        '
        'MonitorDisplay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(691, 571)
        Me.Controls.Add(Me.SubcategoryComboBox)
        Me.Controls.Add(Me.SaveGraphButton)
        Me.Controls.Add(Me.CopyGraphButton)
        Me.Controls.Add(Me.InformationStrip)
        Me.Controls.Add(Me.GraphTypeSelector)
        Me.Controls.Add(Me.ChartContainer)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(603, 526)
        Me.Name = "MonitorDisplay"
        Me.Text = "Automation monitor"
        Me.ChartContainer.ResumeLayout(False)
        CType(Me.EventChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.InformationStrip.ResumeLayout(False)
        Me.InformationStrip.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ChartContainer As Panel
    Friend WithEvents EventChart As DataVisualization.Charting.Chart
    Friend WithEvents GraphTypeSelector As ComboBox
    Friend WithEvents InformationStrip As StatusStrip
    Friend WithEvents InformationLabel As ToolStripStatusLabel
    Friend WithEvents CopyGraphButton As Button
    Friend WithEvents SaveGraphButton As Button
    Friend WithEvents SubcategoryComboBox As ComboBox
End Class

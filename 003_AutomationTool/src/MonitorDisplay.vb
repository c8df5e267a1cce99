' Loads monitoring events and row counts once when the form is built, derives statistics for each,
' and charts them by graph type and subcategory. Choosing a graph type refills the subcategory
' list and selects its first entry, which redraws the chart through AutomationMonitor.CreateChart.
' Form load sets the graph type to the first entry, which starts this chain. The current chart can
' then be copied to the clipboard or saved as an image.
Imports System.Windows.Forms.DataVisualization.Charting

Public Class MonitorDisplay
    Private Property EventData As DataTable
    Private Property EventStatistics As DataTable

    Private Property RowCountData As DataTable
    Private Property RowCountStatistics As DataTable

    ''' <summary>
    ''' Runtime subcategories are "[All]" followed by the monitored steps in OrderedSet order.
    ''' </summary>
    Private ReadOnly Property RuntimeOptions As String() = {"[All]"}.Concat(AutomationMonitor.MonitoredSteps.OrderedSet).ToArray()

    Private ReadOnly Property RowCountOptions As String()

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Dim monitor = New AutomationMonitor(My.Settings.AutomationMonitoringDatabase)
        Me.EventData = monitor.LoadEvents()
        Me.EventStatistics = monitor.GenerateRuntimeStatistics(Me.EventData)
        Me.RowCountData = monitor.LoadRowCounts()
        Me.RowCountStatistics = monitor.GenerateRowCountStatistics(Me.RowCountData)

        ' Create list of RowCount categories/subcategories
        Me.GraphTypeSelector.Items.AddRange(
            {AutomationMonitor.GraphType.Runtime, AutomationMonitor.GraphType.RowCount})

        ' Assigned through the backing field because the property is ReadOnly. Institutions are
        ' trimmed and grouped, and blank or whitespace-only values merge into "(Blank)". For
        ' example, " A", "A" and "" yield the entries "A" and "(Blank)", sorted, after "[All]".
        Me._RowCountOptions = {"[All]"}.Concat(
            Me.RowCountData.
            AsEnumerable().
            GroupBy(Function(r) If(String.IsNullOrWhiteSpace(r("Institution").ToString().Trim()), "(Blank)", r("Institution").ToString().Trim())).
            Select(Function(grouping) grouping.Key).
            OrderBy(Function(s) s)).ToArray()
    End Sub

    Public Sub LoadDefaultChart(s As Object, e As EventArgs) Handles MyBase.Load
        ' Raises SelectedIndexChanged, so UpdateSubcategories runs and the first chart is drawn.
        GraphTypeSelector.SelectedIndex = 0
    End Sub

    Private Sub UpdateSubcategories(s As Object, e As EventArgs) Handles GraphTypeSelector.SelectedIndexChanged
        Dim GraphType = Me.GraphTypeSelector.SelectedItem.ToString()
        Me.SubcategoryComboBox.Items.Clear()

        Select Case GraphType
            Case AutomationMonitor.GraphType.Runtime
                Me.SubcategoryComboBox.Items.AddRange(Me.RuntimeOptions())
            Case AutomationMonitor.GraphType.RowCount
                Me.SubcategoryComboBox.Items.AddRange(Me.RowCountOptions())
        End Select

        ' Each list starts with "[All]", so index 0 always exists. Clear drops the old selection,
        ' so this raises UpdateChart.
        Me.SubcategoryComboBox.SelectedIndex = 0
    End Sub

    Private Sub UpdateChart(s As Object, e As EventArgs) Handles SubcategoryComboBox.SelectedIndexChanged
        Dim GraphType = Me.GraphTypeSelector.SelectedItem.ToString()
        Dim Subcategory = Me.SubcategoryComboBox.SelectedItem.ToString()
        ' CreateChart draws into EventChart, and its returned text becomes the label's text.
        Me.InformationLabel.Text = AutomationMonitor.CreateChart(Me.EventChart, GraphType, EventData, Me.EventStatistics, RowCountData, RowCountStatistics, Subcategory)
    End Sub

    Private Sub CopyGraphButton_Click(sender As Object, e As EventArgs) Handles CopyGraphButton.Click
        AutomationMonitor.CopyImageToClipboard(Me.EventChart)
    End Sub

    Private Sub SaveGraphButton_Click(sender As Object, e As EventArgs) Handles SaveGraphButton.Click
        Using fileDialog = New SaveFileDialog()
            fileDialog.DefaultExt = ".png"
            fileDialog.Filter = "PNG|*.png|JPG|*.jpg|Bitmap|*.bmp|GIF|*.gif"

            If fileDialog.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
                AutomationMonitor.SaveImageToFile(Me.EventChart, fileDialog.FileName)
            End If
        End Using
    End Sub
End Class

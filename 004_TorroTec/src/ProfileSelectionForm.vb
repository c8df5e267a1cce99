' Groups per-profile rows into a summary grid where the user chooses which lab and profile
' groupings to keep, then hands the grouped table back to the caller. The constructor adds an
' Included flag to the source data, builds the summary table through GenerateGroupedDisplay and
' binds it, so the grid's columns follow the GroupSchema names. Drug lists can only be changed
' through the Edit button, which opens EditIndividualProfile and copies its result back into the
' row. The caller should read RetrieveGroupings only after ContinueButton closes the form with OK,
' and must filter on the Included column itself. When a single lab code is given, its configured
' drugs are used for every row, whatever lab the row shows.
Imports System.ComponentModel

Public Class ProfileSelectionForm

    Public Sub New(profileData_ As DataTable, configFileDirectory_ As String, Optional singleLabCode_ As String = "")
        Me.InitializeComponent()
        Me._ConfigFileDirectory = configFileDirectory_
        Me._SingleLabCode = singleLabCode_
        Me.ProfileData = profileData_

        ' Adds the flag to the caller's own table, defaulting to False; DataColumnCollection.Add
        ' throws if a column with this name already exists, so the same table cannot be passed in
        ' twice.
        Dim includedColumn As New DataColumn(ProfileExporter.GroupSchema.Included, GetType(Boolean)) With {.DefaultValue = False}
        Me.ProfileData.Columns.Add(includedColumn)

        ' Must come after ProfileData, ConfigFileDirectory and SingleLabCode are set, because the
        ' grouping reads all three.
        Me.GroupedData = ProfileSelectionForm.GenerateGroupedDisplay(Me.ProfileData, Me.ConfigFileDirectory, Me.SingleLabCode)
        Me.SummaryDataGrid.DataSource = Me.GroupedData

        ' The Edit button column is unbound and is added after binding, so it is not part of
        ' GroupedData; OpenEditForm finds it by its Name.
        Dim editColumn As New DataGridViewButtonColumn With {
            .Name = ProfileExporter.GroupSchema.Edit,
            .HeaderText = ProfileExporter.GroupSchema.Edit,
            .Text = ProfileExporter.GroupSchema.Edit,
            .UseColumnTextForButtonValue = True
        }
        Me.SummaryDataGrid.Columns.Add(editColumn)

        ' Only Included and Edit stay editable, so the checkbox is the one value the user changes
        ' directly in the grid.
        With Me.SummaryDataGrid.Columns
            .Item(ProfileExporter.GroupSchema.Lab).ReadOnly = True
            .Item(ProfileExporter.GroupSchema.Profile).ReadOnly = True
            .Item(ProfileExporter.GroupSchema.SelectedAbx).ReadOnly = True
            .Item(ProfileExporter.GroupSchema.ExcludedAbx).ReadOnly = True
            .Item(ProfileExporter.GroupSchema.MaxNumTested).ReadOnly = True
            .Item(ProfileExporter.GroupSchema.Priority).ReadOnly = True
        End With

    End Sub

    Private Shared Function GenerateGroupedDisplay(profileData As DataTable, configFileDirectory As String, singleLabCode As String) As DataTable
        Dim groupedData As New DataTable
        ' Keyed by lab code; each value is that lab's drug dictionary, which is used both to
        ' filter rows and for priority generation.
        Dim availableConfigDrugs = ProfileExporter.ReadAllAvailableConfigDrugs(configFileDirectory)

        'Build schema for new table
        With groupedData.Columns
            .Add(New DataColumn(ProfileExporter.GroupSchema.Lab, GetType(String)))
            .Add(New DataColumn(ProfileExporter.GroupSchema.Profile, GetType(String)))
            .Add(New DataColumn(ProfileExporter.GroupSchema.SelectedAbx, GetType(String)))
            .Add(New DataColumn(ProfileExporter.GroupSchema.ExcludedAbx, GetType(String)))
            .Add(New DataColumn(ProfileExporter.GroupSchema.MaxNumTested, GetType(Int64)))
            .Add(New DataColumn(ProfileExporter.GroupSchema.Priority, GetType(String)))
            .Add(New DataColumn(ProfileExporter.GroupSchema.Included, GetType(Boolean)))
        End With

        'Group by profile and put grouped properties in summary table
        Dim typeGroupedRows = (From row In profileData.Select
                               Where availableConfigDrugs.Keys.Contains(DatabaseHelper.NullSafeString(row(ProfileGenerator.ProfileSchema.Lab)))).GroupBy(
                               Function(R) New With {
            Key .Lab = DatabaseHelper.NullSafeString(R(ProfileGenerator.ProfileSchema.Lab)),
            Key .Profile = DatabaseHelper.NullSafeString(R(ProfileGenerator.ProfileSchema.Profile)),
            Key .MaxNumTested = DatabaseHelper.NullSafeLong(R(ProfileGenerator.ProfileSchema.MaxNumTested), 0L)}).ToList()

        ' The LINQ query above drops rows whose lab has no config entry, then groups the rest by
        ' value on lab, profile and MaxNumTested, with a null count read as 0. One profile with
        ' counts 3 and 4 therefore gives two summary rows.
        typeGroupedRows.ForEach(Sub(g)
                                    Dim newRow As DataRow = groupedData.NewRow()
                                    Dim includedAbx As String = String.Empty, excludedAbx As String = String.Empty, priorities As String = String.Empty
                                    Dim labKey As String = g.Key.Lab

                                    ' The override changes only which drug set is looked up; the
                                    ' row still shows its own lab. The dictionary indexer throws
                                    ' KeyNotFoundException if the override lab is not in the
                                    ' config.
                                    If Not String.IsNullOrEmpty(singleLabCode) Then
                                        labKey = singleLabCode
                                    End If

                                    ' The three empty strings are handed in, and their values
                                    ' afterwards become the row's drug lists and priority text.
                                    PriorityAlgorithm.GenerateGroupedPriorities(g.ToList(), g.Key.Profile, includedAbx, excludedAbx, priorities, availableConfigDrugs(labKey))

                                    newRow(ProfileExporter.GroupSchema.Lab) = g.Key.Lab
                                    newRow(ProfileExporter.GroupSchema.Profile) = g.Key.Profile
                                    newRow(ProfileExporter.GroupSchema.SelectedAbx) = includedAbx
                                    newRow(ProfileExporter.GroupSchema.ExcludedAbx) = excludedAbx
                                    newRow(ProfileExporter.GroupSchema.MaxNumTested) = g.Key.MaxNumTested
                                    newRow(ProfileExporter.GroupSchema.Priority) = priorities
                                    ' A group starts out included only when a priority was
                                    ' produced for it.
                                    newRow(ProfileExporter.GroupSchema.Included) = Not String.IsNullOrEmpty(priorities)
                                    groupedData.Rows.Add(newRow)
                                End Sub)
        Return groupedData
    End Function

    ''' <summary>
    ''' Runs after each binding; the short columns size to their content and the two drug-list
    ''' columns share the remaining width.
    ''' </summary>
    Private Sub SetColumnWidths(ByVal s As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles SummaryDataGrid.DataBindingComplete
        Me.SummaryDataGrid.Columns(ProfileExporter.GroupSchema.Lab).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.SummaryDataGrid.Columns(ProfileExporter.GroupSchema.Profile).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.SummaryDataGrid.Columns(ProfileExporter.GroupSchema.MaxNumTested).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.SummaryDataGrid.Columns(ProfileExporter.GroupSchema.Priority).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.SummaryDataGrid.Columns(ProfileExporter.GroupSchema.Included).AutoSizeMode = DataGridViewAutoSizeColumnMode.AllCells
        Me.SummaryDataGrid.Columns(ProfileExporter.GroupSchema.SelectedAbx).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        Me.SummaryDataGrid.Columns(ProfileExporter.GroupSchema.ExcludedAbx).AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
    End Sub

    ''' <summary>
    ''' Colours a row from its priority text, which is split on a comma into a decimal and an
    ''' integer. For example, "2.5,1" matches the tuple in PrioritySets for the row's profile with
    ''' Item1 = 2.5 and Item2 = 1, and that tuple's Item3 becomes the row's back colour. An empty
    ''' priority keeps the default colour.
    ''' </summary>
    Private Sub SetRowBackgroundColor_Prepaint(ByVal s As Object, ByVal e As System.Windows.Forms.DataGridViewRowPrePaintEventArgs) Handles SummaryDataGrid.RowPrePaint
        Dim P_DataGrid As DoubleBufferedDataGridView = CType(s, DoubleBufferedDataGridView)
        Dim P_Row As DataGridViewRow = P_DataGrid.Rows(e.RowIndex)

        Dim P_PriorityCellText = DatabaseHelper.NullSafeString(P_Row.Cells(ProfileGenerator.ProfileSchema.Priority).Value)
        Dim P_ProfileCellText = DatabaseHelper.NullSafeString(P_Row.Cells(ProfileGenerator.ProfileSchema.Profile).Value)

        If Not String.IsNullOrEmpty(P_PriorityCellText) Then
            Dim P_SetBits = P_PriorityCellText.Split(","c)
            Dim P_CurrentPriorityTuple = PriorityAlgorithm.PrioritySets(P_ProfileCellText).FirstOrDefault(Function(p) p.Item1 = Decimal.Parse(P_SetBits(0)) AndAlso p.Item2 = Integer.Parse(P_SetBits(1)))
            P_Row.DefaultCellStyle.BackColor = P_CurrentPriorityTuple.Item3
        End If
    End Sub

    Private Sub CloseButton_Click(sender As Object, e As EventArgs) Handles CloseButton.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ContinueButton_Click(sender As Object, e As EventArgs) Handles ContinueButton.Click
        ' Select with no filter returns every row, and Any then checks whether at least one row
        ' has its flag set.
        Dim includedRows As IEnumerable(Of DataRow) = Me.GroupedData.Select
        If includedRows.Any(Function(R) DatabaseHelper.NullSafeBool(R(ProfileExporter.GroupSchema.Included))) Then
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Else
            MessageBox.Show("No rows selected.")
        End If
    End Sub

    ''' <summary>
    ''' Returns every grouped row, included or not, with the edits made in this form.
    ''' </summary>
    Public Function RetrieveGroupings() As DataTable
        Return Me.GroupedData
    End Function

    ''' <summary>
    ''' CellClick fires for every cell, including headers (RowIndex -1), so only clicks on the Edit
    ''' column in a data row open the dialog.
    ''' </summary>
    Private Sub OpenEditForm(s As Object, e As DataGridViewCellEventArgs) Handles SummaryDataGrid.CellClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = SummaryDataGrid.Columns(ProfileExporter.GroupSchema.Edit).Index Then
            Dim selectedRow As DataGridViewRow = SummaryDataGrid.Rows(e.RowIndex)
            Dim labCode = selectedRow.Cells(ProfileExporter.GroupSchema.Lab).Value
            If Not String.IsNullOrEmpty(Me.SingleLabCode) Then
                labCode = Me.SingleLabCode
            End If
            ' The config is read again on each click, so the dialog sees the current files.
            Dim availableConfigDrugs = ProfileExporter.ReadAllAvailableConfigDrugs(Me.ConfigFileDirectory)
            Dim thisLabConfigDrugs As Dictionary(Of String, Drug) = availableConfigDrugs(DatabaseHelper.NullSafeString(labCode))

            ' The dialog gets the grid row and the full source table; the grid row changes only if
            ' the dialog returns OK.
            Using dgf As New EditIndividualProfile(selectedRow, Me.ProfileData, thisLabConfigDrugs)
                If dgf.ShowDialog = DialogResult.OK Then
                    Dim includedAbx As String = String.Empty, excludedAbx As String = String.Empty
                    dgf.RetrieveAbxUpdates(includedAbx, excludedAbx)
                    selectedRow.Cells(ProfileExporter.GroupSchema.SelectedAbx).Value = includedAbx
                    selectedRow.Cells(ProfileExporter.GroupSchema.ExcludedAbx).Value = excludedAbx
                    ' After an edit, inclusion follows whether any drugs remain selected, not
                    ' whether a priority exists.
                    selectedRow.Cells(ProfileExporter.GroupSchema.Included).Value = Not String.IsNullOrEmpty(includedAbx)
                End If
            End Using
        End If
    End Sub

    Private Sub CheckAll_Click(sender As Object, e As EventArgs) Handles CheckAll.Click
        SetAllIncludedCheckboxes(True)
    End Sub

    Private Sub UncheckAll_Click(sender As Object, e As EventArgs) Handles UncheckAll.Click
        SetAllIncludedCheckboxes(False)
    End Sub

    ''' <summary>
    ''' Writes through the grid cells, so the bound GroupedData rows change too; cells that already
    ''' hold the target value are left alone.
    ''' </summary>
    Private Sub SetAllIncludedCheckboxes(setTo As Boolean)
        For Each row As DataGridViewRow In SummaryDataGrid.Rows
            Dim cell = row.Cells(ProfileExporter.GroupSchema.Included)
            Dim included As Boolean = DirectCast(cell.Value, Boolean)
            If included <> setTo Then
                cell.Value = setTo
            End If
        Next
    End Sub

#Region "Properties"
    ''' <summary>
    ''' Filled once in the constructor and shared by binding, editing and RetrieveGroupings.
    ''' </summary>
    Private Property GroupedData As DataTable
    Private Property ProfileData As DataTable
    Private ReadOnly Property SingleLabCode As String
    Private ReadOnly Property ConfigFileDirectory As String
#End Region
End Class

' A dialog form lets the user review and toggle which drugs are included in one lab-profile. The
' constructor takes the summary grid row, the full profile table and a drug lookup. It copies only
' that lab and profile's rows into a private table with an added priority column, marks the drugs
' already selected in the row, and has PriorityAlgorithm fill in priorities before binding the
' table to the grid. RowPrePaint colours each row from its priority. After the form closes with
' OK, the caller reads back the included and excluded drug lists through RetrieveAbxUpdates.
Imports System.Drawing

Public Class EditIndividualProfile

#Region "Per-instance properties"
    Private Property SummaryRow As DataGridViewRow
    Private Property RestrictedProfileData As DataTable
    Private Property AvailableDrugsForLab As Dictionary(Of String, Drug)
#End Region

#Region "Construction"
    Public Sub New(summaryRow_ As DataGridViewRow, profileData_ As DataTable, availableDrugsForLab As Dictionary(Of String, Drug))
        InitializeComponent()
        Me.AvailableDrugsForLab = availableDrugsForLab
        SummaryRow = summaryRow_                                                               'all info about drug code, profile, included drugs
        ' Codes are trimmed so that a selection such as "A, B" still matches the code "B". The
        ' cell must hold a value, because ToString is called on it directly.
        Dim includedDrugs As New HashSet(Of String)(SummaryRow.Cells(ProfileExporter.GroupSchema.SelectedAbx).Value.ToString.Split(","c).
                                                    Select(Function(abx) abx.Trim()))          'all included drugs as currently selected for this lab-profile
        ' Clone copies only the schema, so edits made here never touch the rows of profileData_.
        ' The caller sees changes only through RetrieveAbxUpdates.
        RestrictedProfileData = profileData_.Clone()                                           'clone just the schema of the larger profile DB and load only a snippet of particular lab-profile information
        'Extend the schema to add the new column
        With RestrictedProfileData.Columns
            .Add(New DataColumn(ProfileExporter.GroupSchema.Priority, GetType(String)) With {.DefaultValue = String.Empty})
        End With
        Dim lab As String = NullSafeString(SummaryRow.Cells(ProfileExporter.GroupSchema.Lab).Value)
        Dim profile As String = NullSafeString(SummaryRow.Cells(ProfileExporter.GroupSchema.Profile).Value)
        ' Single quotes are doubled so that names containing apostrophes keep the filter
        ' expression valid, e.g. A'B becomes A''B.
        Dim selection() As DataRow = profileData_.Select($"[{ProfileExporter.GroupSchema.Lab}] = '{lab.Replace("'", "''")}' AND [{ProfileExporter.GroupSchema.Profile}] = '{profile.Replace("'", "''")}'")
        For Each selectedDrug As DataRow In selection
            ' A drug whose upper-cased code starts with any always-excluded prefix is dropped, so
            ' it never appears in the grid or in either returned list.
            If PriorityAlgorithm.AlwaysExcludedDrugs.Exists(Function(excluded) NullSafeString(selectedDrug(ProfileGenerator.ProfileSchema.DrugCode)).ToUpper().StartsWith(excluded)) _
                Then Continue For
            Dim row As DataRow = RestrictedProfileData.NewRow()
            ' The clone shares the source's column order, so the copied values fill the same
            ' columns; the added Priority column comes after them.
            row.ItemArray = selectedDrug.ItemArray
            ' Included is only ever set to True here. A row already marked Included in the source
            ' stays included even if its code is absent from the selection.
            If includedDrugs.Contains(NullSafeString(selectedDrug(ProfileGenerator.ProfileSchema.DrugCode))) Then
                row(ProfileGenerator.ProfileSchema.Included) = True
            End If
            RestrictedProfileData.Rows.Add(row)
        Next
        ' This runs after every row has been added and before binding, so the grid first paints
        ' with priorities already present.
        PriorityAlgorithm.GenerateDetailPriorities(RestrictedProfileData, profile)       'assigns PRIORITY as well as COLORS for this lab-profile
#Region "Load DataGridView"
        ProfileDataGrid.DataSource = RestrictedProfileData
        ' These columns are locked so that only the remaining columns, such as Included, can be
        ' edited. MaxNumTested is also hidden.
        With ProfileDataGrid.Columns
            .Item(ProfileGenerator.ProfileSchema.Lab).ReadOnly = True
            .Item(ProfileGenerator.ProfileSchema.DrugCode).ReadOnly = True
            .Item(ProfileGenerator.ProfileSchema.MaxNumTested).Visible = False
            .Item(ProfileGenerator.ProfileSchema.MaxNumTested).ReadOnly = True
            .Item(ProfileGenerator.ProfileSchema.PercentInt).ReadOnly = True
            .Item(ProfileGenerator.ProfileSchema.PercentTested).ReadOnly = True
            .Item(ProfileGenerator.ProfileSchema.Priority).ReadOnly = True
            .Item(ProfileGenerator.ProfileSchema.Profile).ReadOnly = True
            .Item(ProfileGenerator.ProfileSchema.Tested).ReadOnly = True
        End With
#End Region
    End Sub
#End Region

#Region "Color-coding of Profile Groups in GridView"
    ''' <summary>
    ''' Priority text is read as "threshold,count", e.g. "0.5,3" parses to 0.5 and 3. That pair
    ''' picks the matching set from this profile's PrioritySets, and the set's colour becomes the
    ''' row background.
    ''' </summary>
    Private Sub SetRowBackgroundColor_Prepaint(s As Object, e As DataGridViewRowPrePaintEventArgs) Handles ProfileDataGrid.RowPrePaint
        Dim grid As DoubleBufferedDataGridView = DirectCast(s, DoubleBufferedDataGridView)
        With grid.Rows(e.RowIndex)
            'Assign color based on priority of the row (equal to priority of its profile)
            Dim priorities As String = NullSafeString(.Cells(ProfileGenerator.ProfileSchema.Priority).Value)
            Dim profile As String = NullSafeString(.Cells(ProfileGenerator.ProfileSchema.Profile).Value)
            ' Rows with no priority keep the grid's default background.
            If String.IsNullOrEmpty(priorities) Then Return
            Dim threshold() As String = priorities.Split(","c)
            Dim set_ As Tuple(Of Decimal, Integer, Color) = PriorityAlgorithm.PrioritySets(profile) _
                                                              .FirstOrDefault(Function(p) p.Item1 = Decimal.Parse(threshold(0)) AndAlso
                                                                                          p.Item2 = Integer.Parse(threshold(1)))
            .DefaultCellStyle.BackColor = set_.Item3
        End With
    End Sub
#End Region

    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        ' Setting DialogResult lets the caller tell OK from Cancel before deciding to call
        ' RetrieveAbxUpdates.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub CancelChangesButton_Click(sender As Object, e As EventArgs) Handles CancelChangesButton.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Rows whose Included value is true are joined with commas. They are sorted by English drug
    ''' name when the code is in AvailableDrugsForLab, otherwise by the code itself. For example,
    ''' code X named "Zeta" sorts after an unknown code Y.
    ''' </summary>
    Public Sub RetrieveAbxUpdates(ByRef includedAbx As String, ByRef excludedAbx As String)
        ' After the Edit Individual Profile form is closed and DialogResult is OK,
        '     the calling form can use this method to update its DataGridView row for the profile
        includedAbx = String.Join(",", (From R In RestrictedProfileData.Select()
                                        Where NullSafeBool(R(ProfileGenerator.ProfileSchema.Included))
                                        Select NullSafeString(R(ProfileGenerator.ProfileSchema.DrugCode))).
                                       OrderBy(Function(drugCode) If(AvailableDrugsForLab.ContainsKey(drugCode),
                                                                     AvailableDrugsForLab(drugCode).DrugNameEnglish,
                                                                     drugCode)))
        ' Every row not counted as included lands here, so the two lists together cover each drug
        ' shown in the grid.
        excludedAbx = String.Join(",", (From R In RestrictedProfileData.Select()
                                        Where Not NullSafeBool(R(ProfileGenerator.ProfileSchema.Included))
                                        Select NullSafeString(R(ProfileGenerator.ProfileSchema.DrugCode))).
                                       OrderBy(Function(drugCode) If(AvailableDrugsForLab.ContainsKey(drugCode),
                                                                     AvailableDrugsForLab(drugCode).DrugNameEnglish,
                                                                     drugCode)))
    End Sub

End Class

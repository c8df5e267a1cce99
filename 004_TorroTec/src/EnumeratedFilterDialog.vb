''' <summary>
''' Lets the user choose which of a column's values pass a filter, through a two-column table
''' (Include flag, Value text) bound to FilterOptionsDataGrid. Row 0 of that table is a select-all
''' row, and the remaining rows hold the sorted available values. The search box narrows
''' FilteringTable.DefaultView but always keeps row 0. Ticking row 0 copies its flag to the other
''' visible rows. OK is accepted only when at least one real value is ticked, and
''' RetrieveFormOptions then reports the ticked visible values.
''' </summary>
Public Class EnumeratedFilterDialog

    ''' <summary>
    ''' Built once in PopulateFilterOptions and shared by every handler; row 0 is always the
    ''' select-all row.
    ''' </summary>
    Private FilteringTable As DataTable
    ''' <summary>
    ''' The select-all value last copied to the rows. Mono raises CellValueChanged whenever it
    ''' commits the cell being edited, also for a value that did not change.
    ''' </summary>
    Private SelectAllValue As Boolean
    Private ReadOnly Property SelectAll As String = String.Format("({0})", TorroTec_Resources.Resources.SelectAll)

    Public Sub New(columnName As String,
                   columnSorting As String,
                   availableFilterValues As List(Of String),
                   initiallySelectedFilterValues As List(Of String))

        MyBase.New(columnName, columnSorting)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        PopulateFilterOptions(availableFilterValues, initiallySelectedFilterValues)

    End Sub
    Public Sub LoadHandler(ByVal s As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Freezing the select-all row keeps it on screen while the value list scrolls.
        Me.FilterOptionsDataGrid.Rows(0).Frozen = True

    End Sub

    Public Sub RetrieveFormOptions(ByRef sortOption As String, ByRef selectedFilterValues As List(Of String))

        sortOption = MyBase.RetrieveFormOptions()

        Dim includedValues As New List(Of String)

        ' Walks the filtered view, so rows hidden by the current search are left out even if they
        ' are ticked.
        For Each viewedRow As DataRowView In Me.FilteringTable.DefaultView

            If DatabaseHelper.NullSafeString(viewedRow(1)) <> SelectAll Then

                If DatabaseHelper.NullSafeBool(viewedRow(0)) Then

                    includedValues.Add(DatabaseHelper.NullSafeString(viewedRow(1)))

                End If

            End If

        Next

        ' Rows.Count - 1 leaves out the select-all row. With 5 values all ticked and no search, 5
        ' = 6 - 1, so Nothing is returned to mean no filtering; if a search hides any row, an
        ' explicit list is returned instead.
        If includedValues.Count = Me.FilteringTable.Rows.Count - 1 Then

            selectedFilterValues = Nothing

        Else

            selectedFilterValues = includedValues

        End If

    End Sub

    Private Sub SearchValueList(s As Object, e As EventArgs) Handles SearchValueListTextBox.TextChanged

        Dim tb As TextBox = CType(s, TextBox)

        ' The equality term keeps the select-all row in every search result; the search text is
        ' escaped before it goes into the LIKE pattern.
        Me.FilteringTable.DefaultView.RowFilter = String.Format("[Value] = '{0}' OR [Value] LIKE '%{1}%'",
                                                                    Me.SelectAll,
                                                                    String_Ext.EscapeRowFilterTerm(tb.Text))

    End Sub

    ''' <summary>
    ''' Committing as soon as a checkbox becomes dirty makes CellValueChanged fire on the click, not
    ''' when the cell loses focus.
    ''' </summary>
    Private Sub CommitChange(s As Object, e As System.EventArgs) Handles FilterOptionsDataGrid.CurrentCellDirtyStateChanged
        If Me.FilterOptionsDataGrid.IsCurrentCellDirty Then

            Me.FilterOptionsDataGrid.CommitEdit(DataGridViewDataErrorContexts.Commit)

        End If
    End Sub

    Private Sub SelectAllToggled(s As Object, e As DataGridViewCellEventArgs) Handles FilterOptionsDataGrid.CellValueChanged
        If e.RowIndex = 0 AndAlso e.ColumnIndex = 0 Then

            ' Reads the flag from the table row so it sees the value just committed.
            Dim targetValue As Boolean = DatabaseHelper.NullSafeBool(Me.FilteringTable.Rows(0)(0))
            If targetValue = SelectAllValue Then Return
            SelectAllValue = targetValue

            ' Starting at 1 relies on the select-all row staying first in the view; column sorting
            ' is disabled in PopulateFilterOptions. Only rows that match the current search are
            ' changed.
            For i = 1 To Me.FilteringTable.DefaultView.Count - 1

                Me.FilteringTable.DefaultView(i)(0) = targetValue

            Next

        End If
    End Sub

    Protected Overrides Sub OkButton_Click(sender As Object, e As EventArgs)

        Dim validSelectionMade As Boolean = False

        For Each viewedRow As DataRowView In Me.FilteringTable.DefaultView

            ' The select-all row is skipped, so ticking only that row does not count as a
            ' selection.
            If Not DatabaseHelper.NullSafeString(viewedRow(1)) = SelectAll Then

                If DatabaseHelper.NullSafeBool(viewedRow(0)) = True Then

                    validSelectionMade = True

                    Exit For

                End If

            End If

        Next

        If validSelectionMade Then

            Me.DialogResult = DialogResult.OK
            Me.Close()

        Else

            MessageBox.Show(TorroTec_Resources.Resources.NoCodeSelected)

        End If

    End Sub

    Private Sub PopulateFilterOptions(availableFilterValues As List(Of String), initiallySelectedFilterValues As List(Of String))

        Me.FilteringTable = New DataTable

        Me.FilteringTable.Columns.AddRange(New DataColumn() {New DataColumn("Include", GetType(Boolean)),
                                                             New DataColumn("Value", GetType(String))})

        ' A Nothing selection means no filter is active, so every row starts ticked.
        Me.FilteringTable.Rows.Add(initiallySelectedFilterValues Is Nothing, SelectAll)
        SelectAllValue = initiallySelectedFilterValues Is Nothing

        For Each filterValue In availableFilterValues.OrderBy(Function(v) v)

            If String.IsNullOrWhiteSpace(filterValue) Then

                ' Null or whitespace values become one labelled blank row. It is ticked when the
                ' initial list holds that label or an empty string.
                Me.FilteringTable.Rows.Add(initiallySelectedFilterValues Is Nothing OrElse initiallySelectedFilterValues.Contains(String.Format("({0})", TorroTec_Resources.Resources.Blank)) OrElse initiallySelectedFilterValues.Contains(String.Empty),
                                           String.Format("({0})", TorroTec_Resources.Resources.Blank))

            Else

                Me.FilteringTable.Rows.Add(initiallySelectedFilterValues Is Nothing OrElse initiallySelectedFilterValues.Contains(filterValue), filterValue)

            End If

        Next

        Me.FilterOptionsDataGrid.DataSource = Me.FilteringTable

        ' Disables header sorting so the select-all row cannot move away from index 0.
        For Each filterColumn As DataGridViewColumn In Me.FilterOptionsDataGrid.Columns

            filterColumn.SortMode = DataGridViewColumnSortMode.NotSortable

        Next

    End Sub

End Class

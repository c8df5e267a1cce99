''' <summary>
''' A dialog where the user builds a list of filter terms by hand, seeded with optional initial
''' terms. Pressing Enter in the search box adds the typed text as a grid row. Each row's button
''' column removes it. The RetrieveFormOptions overload returns the base class's sort option
''' together with the collected terms, or Nothing when the grid is empty. The ColumnNames constants
''' tie together column creation, reading the term cells and recognising delete clicks.
''' </summary>
Public Class ManualSearchDialog
  Inherits FilterFormBase

  Public Sub New(ByVal columnName As String, columnSorting As String, initialSearchTerms As List(Of String))
    MyBase.New(columnName, columnSorting)
    ' This call is required by the designer.
    InitializeComponent()

    ' The columns are built in code, so they must exist before the initial rows are added.
    ' Rows.Add with one value fills the first column, SearchTerm, while the button column shows
    ' its fixed Delete text because UseColumnTextForButtonValue is set.
    Me.ManualEntriesDataGrid.Columns.AddRange({New DataGridViewTextBoxColumn() With {.Name = ColumnNames.SearchTerm, .HeaderText = TorroTec_Resources.Resources.DataFilter},
                                               New DataGridViewButtonColumn() With {.Name = ColumnNames.DeleteColumn, .HeaderText = TorroTec_Resources.Resources.Delete, .UseColumnTextForButtonValue = True, .Text = TorroTec_Resources.Resources.Delete}})
    ' Add any initialization after the InitializeComponent() call.
    If initialSearchTerms IsNot Nothing Then
      For Each initialSearchTerm In initialSearchTerms
        Me.ManualEntriesDataGrid.Rows.Add(initialSearchTerm)
      Next
    End If
  End Sub

  Public Overloads Sub RetrieveFormOptions(ByRef sortOption As String, ByRef selectedFilterValues As List(Of String))
    ' The sort option comes from the base class's parameterless overload.
    sortOption = RetrieveFormOptions()

    Dim searchTermValues As New List(Of String)
    For Each row As DataGridViewRow In Me.ManualEntriesDataGrid.Rows
      searchTermValues.Add(DatabaseHelper.NullSafeString(row.Cells(ColumnNames.SearchTerm).Value))
    Next
    ' An empty grid yields Nothing rather than an empty list. For example, after every row is
    ' deleted, the caller receives Nothing for the filter values.
    If searchTermValues.Count = 0 Then
      selectedFilterValues = Nothing
    Else
      selectedFilterValues = searchTermValues
    End If
  End Sub

  Private Sub SearchTermAdded(ByVal s As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ManualSearchTextBox.KeyDown
    If e.KeyCode = Keys.Enter Then
      Dim searchField As TextBox = s
      Dim searchTerm As String = searchField.Text
      ' Pressing Enter on empty text adds a placeholder instead. With a localized Blank of
      ' "Blank", the row reads "(Blank)".
      If String.IsNullOrEmpty(searchTerm) Then
        searchTerm = String.Format("({0})", TorroTec_Resources.Resources.Blank)
      End If

      ManualEntriesDataGrid.Rows.Add(searchTerm)
      searchField.Clear()

      ' Marking the key as handled and suppressing the key press keeps the Enter keystroke from
      ' being processed further by the text box.
      e.Handled = True
      e.SuppressKeyPress = True
    End If
  End Sub

  Private Sub DeleteButtonPressed(ByVal s As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles ManualEntriesDataGrid.CellContentClick
    Dim drugGrid As DoubleBufferedDataGridView = s
    ' Header cells report a row index of -1, so they are ignored. Only clicks in the delete column
    ' remove a row, and clicks on the term cell do nothing.
    If e.RowIndex >= 0 Then
      If drugGrid.Columns(e.ColumnIndex).Name = ColumnNames.DeleteColumn Then
        drugGrid.Rows.RemoveAt(e.RowIndex)
      End If
    End If
  End Sub

  Private Class ColumnNames
    Public Const SearchTerm As String = "SearchTerm"
    Public Const DeleteColumn As String = "Delete"
  End Class

End Class

' Provides a find-and-replace dialog that runs searches and replacements through a
' DatabaseVisualizer and lists the matches in a results grid. LoadMatches reads the options from
' the visible tab and asks the visualizer to find all matches. The outcome comes back through the
' visualizer's BackgroundOperationCompleted event, which dispatches on the result type: a
' DataTable goes to LoadMatchesCompleted, and a HashSet(Of Long) of updated row indexes goes to
' ReplaceMatchesCompleted. SearchIsDirty is set by every option or text change. While it is set, a
' replace click runs a fresh search instead of replacing, so replacements only apply to rows the
' grid shows for the current options. LockUI and SuppressRowUpdates keep the user and the grid's
' selection handler out of the way while work is pending.
Imports TorroTec.DataManipulation

Public Class FindAndReplace
    Private Const AllColumns As String = "AllColumns"

    ''' <summary>
    ''' Pseudo-entry placed first in both "search in" combo boxes. Its Item2 is compared against the
    ''' combo's SelectedValue to decide whether a search or replacement covers all columns.
    ''' </summary>
    Private Shared ReadOnly Property AllColumnsTuple As New Tuple(Of String, String, Type)(TorroTec_Resources.Resources.AllColumns,
                                                                                           AllColumns,
                                                                                           GetType(DBNull))
    ''' <summary>
    ''' Set only through its backing field at the end of the constructor. TabChanged checks it so
    ''' that selecting the starting tab during construction does not touch the replace buttons.
    ''' </summary>
    Private ReadOnly Property Initialized As Boolean = False

    Private ReadOnly DatabaseVisualizerReference As DatabaseVisualizer

    ''' <summary>
    ''' Copy of the caller's column tuples (display name, column name, type). LoadMatchesCompleted
    ''' uses it to turn a column name back into its display name for grid headers.
    ''' </summary>
    Private Property ColumnInfoContainer As List(Of Tuple(Of String, String, Type))
    ''' <summary>
    ''' Starts True, so the first Replace or Replace All click always searches before anything is
    ''' replaced.
    ''' </summary>
    Private Property SearchIsDirty As Boolean = True
    ''' <summary>
    ''' While True, UpdateBackgroundTable ignores grid selection changes, so reloading the results
    ''' grid does not push row selections to the visualizer.
    ''' </summary>
    Private Property SuppressRowUpdates As Boolean = False


    ''' <summary>
    ''' The background-operation handlers are attached before anything else so the dialog reacts to
    ''' work the visualizer starts. findMode picks the tab shown first. Only columns whose type is
    ''' String are offered in the "search in" lists.
    ''' </summary>
    Public Sub New(findMode As Boolean,
                   databaseVisualizerReference_ As DatabaseVisualizer,
                   columnInfo As List(Of Tuple(Of String, String, Type)),
                   initialSearchString As String)

        InitializeComponent()

        Me.DatabaseVisualizerReference = databaseVisualizerReference_
        AddHandler Me.DatabaseVisualizerReference.BackgroundOperationStarted, AddressOf HandleVisualizerBackgroundOperationStarted
        AddHandler Me.DatabaseVisualizerReference.BackgroundOperationCompleted, AddressOf HandleVisualizerBackgroundOperationCompleted

        FindSearchTextBox.Text = initialSearchString

        ' Populate any and all text columns
        Dim textColumns = From column In columnInfo
                          Where column.Item3 Is GetType(String)

        ' Each combo gets its own list from a separate ToList. With two distinct data sources, the
        ' combos do not share a binding position, so choosing a column in one does not change the
        ' other.
        FindSearchInComboBox.DataSource = ({AllColumnsTuple}.Concat(textColumns)).ToList
        FindSearchInComboBox.DisplayMember = "Item1"
        FindSearchInComboBox.ValueMember = "Item2"

        ReplaceSearchInComboBox.DataSource = ({AllColumnsTuple}.Concat(textColumns)).ToList
        ReplaceSearchInComboBox.DisplayMember = "Item1"
        ReplaceSearchInComboBox.ValueMember = "Item2"

        Me.ColumnInfoContainer = columnInfo.ToList

        ' Finally, select the appropriate tab
        If findMode Then
            MainTabContainer.SelectedTab = FindTab
        Else
            MainTabContainer.SelectedTab = ReplaceTab
        End If

        _Initialized = True
    End Sub

    ''' <summary>
    ''' Fills every visible caption from the resource strings. Both tabs reuse the same labels for
    ''' their matching controls.
    ''' </summary>
    Protected Overrides Sub ApplyTranslations()
        Me.Text = TorroTec_Resources.Resources.FindAndReplace

        ReplaceAllButton.Text = TorroTec_Resources.Resources.ReplaceAll1
        ReplaceButton.Text = TorroTec_Resources.Resources.Replace1

        FindMatchesButton.Text = TorroTec_Resources.Resources.Find1

        Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1
        ResultsGroupBox.Text = TorroTec_Resources.Resources.Results

        FindTab.Text = TorroTec_Resources.Resources.Find
        FindFindWhatLabel.Text = TorroTec_Resources.Resources.FindWhat1
        FindSearchInLabel.Text = TorroTec_Resources.Resources.SearchIn
        FindMatchCaseCheckbox.Text = TorroTec_Resources.Resources.Matchcase1
        FindMatchEntireCellContentsCheckbox.Text = TorroTec_Resources.Resources.MatchEntireCellContents

        ' The replace button caption may hold an ampersand access-key marker. It is stripped so
        ' the tab caption shows the plain word.
        ReplaceTab.Text = TorroTec_Resources.Resources.Replace1.Replace("&", String.Empty)
        ReplaceFindWhatLabel.Text = TorroTec_Resources.Resources.FindWhat1
        ReplaceReplaceWithLabel.Text = TorroTec_Resources.Resources.ReplaceWith
        ReplaceSearchInLabel.Text = TorroTec_Resources.Resources.SearchIn
        ReplaceMatchCaseCheckbox.Text = TorroTec_Resources.Resources.Matchcase1
        ReplaceMatchEntireCellContentsCheckbox.Text = TorroTec_Resources.Resources.MatchEntireCellContents
    End Sub

    ''' <summary>
    ''' Returns only the find box text. SynchronizeSearches keeps both search boxes equal, so this
    ''' is also the replace box text.
    ''' </summary>
    Public Function RetrieveFormOptions() As String
        Return FindSearchTextBox.Text
    End Function

#Region " Cross-thread event handlers "
    Private Sub HandleVisualizerBackgroundOperationStarted()
        LockUI(True)
    End Sub

    ''' <summary>
    ''' The UI is unlocked whatever the outcome. The type check is an exact match: a DataTable means
    ''' a search finished, and a HashSet(Of Long) means a replacement finished. Nothing or any other
    ''' type only unlocks the UI.
    ''' </summary>
    Private Sub HandleVisualizerBackgroundOperationCompleted(result As Object)
        LockUI(False)

        If result IsNot Nothing Then
            If result.GetType Is GetType(DataTable) Then
                ' Load Matches operation
                Dim findResults As DataTable = DirectCast(result, DataTable)
                LoadMatchesCompleted(findResults)
            ElseIf result.GetType Is GetType(HashSet(Of Long)) Then
                ' Replacement operation completed
                Dim updatedRowIndexes As HashSet(Of Long) = DirectCast(result, HashSet(Of Long))
                ReplaceMatchesCompleted(updatedRowIndexes)
            End If
        End If
    End Sub
#End Region


#Region " Right-hand event handlers and related code "
    ''' <summary>
    ''' Ctrl+F runs a search with the options of whichever tab is showing.
    ''' </summary>
    Private Sub HandleShortcuts(s As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control Then
            If e.KeyCode = Keys.F Then
                e.Handled = True
                LoadMatches()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Enter searches immediately. Any other key marks the search dirty even before TextChanged
    ''' fires, so a pending replace cannot reuse stale results.
    ''' </summary>
    Private Sub SearchOnEnter(s As Object, e As KeyEventArgs) Handles FindSearchTextBox.KeyDown, ReplaceSearchTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            LoadMatches()
        Else
            SearchIsDirty = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors text between the find and replace search boxes. Writing to the other box raises its
    ''' TextChanged in turn; the inequality checks stop that second call from writing back, which
    ''' ends the exchange.
    ''' </summary>
    Private Sub SynchronizeSearches(s As Object, e As EventArgs) Handles FindSearchTextBox.TextChanged,
                                                                         ReplaceSearchTextBox.TextChanged
        Dim textBox As TextBox = DirectCast(s, TextBox)
        SearchIsDirty = True

        If textBox Is FindSearchTextBox Then
            If textBox.Text <> ReplaceSearchTextBox.Text Then
                ReplaceSearchTextBox.Text = textBox.Text
            End If
        Else
            If textBox.Text <> FindSearchTextBox.Text Then
                FindSearchTextBox.Text = textBox.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Any tab switch marks the search dirty because each tab has its own option controls.
    ''' </summary>
    Private Sub TabChanged(s As Object, e As EventArgs) Handles MainTabContainer.SelectedIndexChanged
        ' Do not updated visual elements before class has completed construction
        '  Here it's used to prevent this sub from executing when the class is doing initial setup of the GUI
        SearchIsDirty = True

        If Initialized Then
            Dim tabControl As TabControl = DirectCast(s, TabControl)

            ' True only when the Replace tab is showing; the replace buttons are hidden on the
            ' Find tab.
            Dim freshTabSelected As Boolean = tabControl.SelectedTab Is ReplaceTab

            ReplaceAllButton.Visible = freshTabSelected
            ReplaceButton.Visible = freshTabSelected
        End If
    End Sub

    Private Sub AnyCheckboxChanged(s As Object, e As EventArgs) Handles FindMatchEntireCellContentsCheckbox.CheckedChanged,
                                                                        FindMatchCaseCheckbox.CheckedChanged,
                                                                        ReplaceMatchCaseCheckbox.CheckedChanged,
                                                                        ReplaceMatchEntireCellContentsCheckbox.CheckedChanged
        SearchIsDirty = True
    End Sub

    Private Sub AnyComboBoxChanged(s As Object, e As EventArgs) Handles FindSearchInComboBox.SelectedValueChanged,
                                                                        ReplaceSearchInComboBox.SelectedValueChanged
        SearchIsDirty = True
    End Sub

    Private Sub FindMatchesButton_Click(sender As Object, e As EventArgs) Handles FindMatchesButton.Click
        LoadMatches()
    End Sub

    ''' <summary>
    ''' Replaces in every row listed in the results grid. If the grid is empty or the options
    ''' changed since the last search, this click only searches and the user must click again. An
    ''' empty search string across all columns is refused. Otherwise the user confirms a prompt that
    ''' shows the grid's row count.
    ''' </summary>
    Private Sub ReplaceAllButton_Click(sender As Object, e As EventArgs) Handles ReplaceAllButton.Click
        Dim searchString As String = ReplaceSearchTextBox.Text
        Dim searchInAllColumns As Boolean = (DatabaseHelper.NullSafeString(ReplaceSearchInComboBox.SelectedValue) = AllColumns)

        If ResultsDataGrid.RowCount = 0 OrElse SearchIsDirty Then
            LoadMatches()
        ElseIf String.IsNullOrEmpty(searchString) AndAlso searchInAllColumns Then
            ' Early validation to avoid emptying the majority of columns with an empty search value
            MessageBox.Show(TorroTec_Resources.Resources.YouMustChooseASpecificColumnWhenReplacingEmptyValues)
        ElseIf MessageBox.Show(TorroTec_Resources.Resources.NumberOfRecordsToBeUpdated & TextConstants.HyphenSpacer & ResultsDataGrid.RowCount.ToString & ControlChars.NewLine & ControlChars.NewLine & TorroTec_Resources.Resources.DoYouWantToContinue,
                               TorroTec_Resources.Resources.Warning,
                               MessageBoxButtons.YesNo) = DialogResult.Yes Then

            ' Prepare the matches for replacement
            Dim tableIndexes As New List(Of Long)
            For i = 0 To ResultsDataGrid.RowCount - 1
                ' Each grid row carries its table row index in a hidden column. A missing value
                ' becomes 0.
                tableIndexes.Add(DatabaseHelper.NullSafeLong(ResultsDataGrid.Rows(i).Cells(ManipulationLibrary.RowIndexColumnName).Value, 0))
            Next

            DatabaseVisualizerReference.InvokePerformReplacements(searchString,
                                                                  ReplaceReplaceWithTextBox.Text,
                                                                  ReplaceMatchCaseCheckbox.Checked,
                                                                  ReplaceMatchEntireCellContentsCheckbox.Checked,
                                                                  tableIndexes,
                                                                  searchInAllColumns,
                                                                  DatabaseHelper.NullSafeString(ReplaceSearchInComboBox.SelectedValue))

            ' Results are handled async via HandleVisualizerBackgroundOperationCompleted, the event handler, with returned type "HashSet(Of Long)"
        End If
    End Sub

    ''' <summary>
    ''' Same guards as Replace All, but it acts only on the single selected grid row. With no
    ''' selection or several selected rows it shows a message instead.
    ''' </summary>
    Private Sub ReplaceButton_Click(sender As Object, e As EventArgs) Handles ReplaceButton.Click
        Dim searchString As String = ReplaceSearchTextBox.Text
        Dim searchInAllColumns As Boolean = (DatabaseHelper.NullSafeString(ReplaceSearchInComboBox.SelectedValue) = AllColumns)

        If ResultsDataGrid.RowCount = 0 OrElse SearchIsDirty Then
            LoadMatches()
        ElseIf String.IsNullOrEmpty(searchString) AndAlso searchInAllColumns Then
            ' Early validation to avoid emptying the majority of columns with an empty search value
            MessageBox.Show(TorroTec_Resources.Resources.YouMustChooseASpecificColumnWhenReplacingEmptyValues)
        ElseIf ResultsDataGrid.SelectedRows.Count = 1 Then
            ' Prepare the single match for replacement
            Dim tableIndexes As New List(Of Long) From {DatabaseHelper.NullSafeLong(ResultsDataGrid.SelectedRows(0).Cells(ManipulationLibrary.RowIndexColumnName).Value, 0)}

            DatabaseVisualizerReference.InvokePerformReplacements(searchString,
                                                                  ReplaceReplaceWithTextBox.Text,
                                                                  ReplaceMatchCaseCheckbox.Checked,
                                                                  ReplaceMatchEntireCellContentsCheckbox.Checked,
                                                                  tableIndexes,
                                                                  searchInAllColumns,
                                                                  DatabaseHelper.NullSafeString(ReplaceSearchInComboBox.SelectedValue))

            ' Results are handled async via HandleVisualizerBackgroundOperationCompleted, the event handler, with returned type "HashSet(Of Long)"
        Else
            MessageBox.Show(TorroTec_Resources.Resources.NoRecordHasBeenSelected)
        End If
    End Sub
#End Region
#Region " 'real work' event handlers "
    ''' <summary>
    ''' Runs when a replacement reports the set of table row indexes it changed. It shades those
    ''' grid rows, then decides which row the visualizer should show next.
    ''' </summary>
    Private Sub ReplaceMatchesCompleted(updatedRowIndexes As HashSet(Of Long))

        ' Lightly shade every cell of the rows that were updated
        For Each row As DataGridViewRow In ResultsDataGrid.Rows
            For columnIndex = 0 To ResultsDataGrid.ColumnCount - 1
                ' A row is shaded when its hidden row index is in the updated set. The BackColor
                ' test skips cells that are already shaded.
                If updatedRowIndexes.Contains(DatabaseHelper.NullSafeLong(row.Cells(ManipulationLibrary.RowIndexColumnName).Value, 0)) AndAlso
                    row.Cells(columnIndex).Style.BackColor <> SystemColors.ControlLight Then
                    row.Cells(columnIndex).Style.BackColor = SystemColors.ControlLight
                End If
            Next
        Next

        ' If we changed only a single item, we can update in real-time
        If updatedRowIndexes.Count = 1 Then
            ' Get original position and page of first changed row
            Dim originalPosition As Integer = -1
            ' Filled in by the scan below with the grid position and page of the one updated row.
            Dim originalPage As Long = -1

            For i = 0 To ResultsDataGrid.RowCount - 1
                ' The single element of the set is compared with each row's index until the row is
                ' found.
                If DirectCast(ResultsDataGrid.Rows(i).Cells(ManipulationLibrary.RowIndexColumnName).Value, Long) = updatedRowIndexes(0) Then
                    originalPosition = i
                    originalPage = DirectCast(ResultsDataGrid.Rows(i).Cells("PageNum").Value, Long)
                    Exit For
                End If
            Next
            ' When a next grid row exists, the selection moves to it so a repeated Replace click
            ' walks through the matches. The visualizer is refreshed to that row only when it is
            ' on the same page. For example, if positions 2 and 3 are both page 1, position 3 is
            ' displayed; if position 3 is page 2, only the selection moves.
            If originalPosition > -1 AndAlso
                originalPosition + 1 < ResultsDataGrid.RowCount Then

                ' Moving the selection raises SelectionChanged, and UpdateBackgroundTable then
                ' selects the new row in the visualizer.
                ResultsDataGrid.Rows(originalPosition).Selected = False
                ResultsDataGrid.Rows(originalPosition + 1).Selected = True

                If DirectCast(ResultsDataGrid.Rows(originalPosition + 1).Cells("PageNum").Value, Long) = originalPage Then
                    ' Display update on next row in table
                    Dim rowToDisplay As Long = DirectCast(ResultsDataGrid.Rows(originalPosition + 1).Cells(ManipulationLibrary.RowIndexColumnName).Value, Long)
                    DatabaseVisualizerReference.InvokeDisplayUpdate(rowToDisplay)
                End If
            Else
                ' If there was no next row, then display the updated row itself
                Dim rowToDisplay As Long = DirectCast(ResultsDataGrid.Rows(originalPosition).Cells(ManipulationLibrary.RowIndexColumnName).Value, Long)
                ' Reached when the updated row is the last row in the grid.
                DatabaseVisualizerReference.InvokeDisplayUpdate(rowToDisplay)
            End If
        ElseIf updatedRowIndexes.Count > 0 Then
            ' If we updated several records, select the first updated record on the current page (if present)
            DatabaseVisualizerReference.InvokeDisplayUpdate(-1)
        End If

        ' Reported even when the set is empty, in which case the count shows 0.
        MessageBox.Show(TorroTec_Resources.Resources.TheUpdateWasSuccessful & TextConstants.HyphenSpacer & TorroTec_Resources.Resources.Rows & " " & updatedRowIndexes.Count.ToString)
    End Sub

    ''' <summary>
    ''' Keeps the visualizer in step with the grid. When exactly one row is selected, that row is
    ''' selected in the visualizer through the visualizer's Invoke.
    ''' </summary>
    Private Sub UpdateBackgroundTable(s As Object, e As EventArgs) Handles ResultsDataGrid.SelectionChanged
        If Not SuppressRowUpdates Then
            Dim resultsGrid As DoubleBufferedDataGridView = DirectCast(s, DoubleBufferedDataGridView)
            If resultsGrid.SelectedRows.Count = 1 Then
                Dim row As DataGridViewRow = resultsGrid.SelectedRows(0)

                ' PageNum is converted to the visualizer's page number by subtracting one, so
                ' PageNum 3 becomes 2. A missing value gives -1.
                Dim currentPage As Integer = CInt(DatabaseHelper.NullSafeLong(row.Cells("PageNum").Value, 0)) - 1
                Dim globalResult As Long = DatabaseHelper.NullSafeLong(row.Cells(ManipulationLibrary.RowIndexColumnName).Value, 0)

                DatabaseVisualizerReference.Invoke(Sub()
                                                       DatabaseVisualizerReference.SelectRow(currentPage, globalResult)
                                                   End Sub)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a search with the match-case, whole-cell and column options of the visible tab. The
    ''' UI stays locked and selection syncing stays suppressed until the DataTable result reaches
    ''' LoadMatchesCompleted.
    ''' </summary>
    Private Sub LoadMatches()
        Dim searchString As String
        Dim searchFlags As Boolean
        Dim matchEntireCellContents As Boolean
        Dim searchScopeAll As Boolean
        Dim searchScope As String
        LockUI(True)
        SuppressRowUpdates = True

        If MainTabContainer.SelectedTab Is FindTab Then
            searchString = FindSearchTextBox.Text
            searchFlags = FindMatchCaseCheckbox.Checked
            matchEntireCellContents = FindMatchEntireCellContentsCheckbox.Checked
            searchScopeAll = (DatabaseHelper.NullSafeString(FindSearchInComboBox.SelectedValue) = AllColumns)
            searchScope = DatabaseHelper.NullSafeString(FindSearchInComboBox.SelectedValue)
        Else
            searchString = ReplaceSearchTextBox.Text
            searchFlags = ReplaceMatchCaseCheckbox.Checked
            matchEntireCellContents = ReplaceMatchEntireCellContentsCheckbox.Checked
            searchScopeAll = (DatabaseHelper.NullSafeString(ReplaceSearchInComboBox.SelectedValue) = AllColumns)
            searchScope = DatabaseHelper.NullSafeString(ReplaceSearchInComboBox.SelectedValue)
        End If

        ' Cleared before the search starts, so any edit made while it runs marks the results dirty
        ' again.
        SearchIsDirty = False

        DatabaseVisualizerReference.Invoke(Sub()
                                               DatabaseVisualizerReference.InvokeFindAllMatches(searchString,
                                                                                                searchFlags,
                                                                                                matchEntireCellContents,
                                                                                                searchScopeAll,
                                                                                                searchScope)
                                           End Sub)

        ' Results are handled async via HandleVisualizerBackgroundOperationCompleted, the event handler, with returned type "DataTable"
    End Sub

    ''' <summary>
    ''' Shows a finished search's results. On the first non-empty result the table is bound to the
    ''' grid and the columns are set up. Later results replace the rows of the already bound table,
    ''' so column setup is done only once.
    ''' </summary>
    Private Sub LoadMatchesCompleted(findResults As DataTable)

        ' Update GroupBox text
        ResultsGroupBox.Text = $"{TorroTec_Resources.Resources.Results} - {findResults.Rows.Count}"

        ' If the first searches return no rows, binding waits until a search returns some.
        If ResultsDataGrid.DataSource Is Nothing Then
            If findResults.Rows.Count > 0 Then
                ' Quietly display an empty table
                ResultsDataGrid.Visible = False

                ' Set the data source of the DataGridView control
                ResultsDataGrid.DataSource = findResults
                ' The row index and row number columns are needed for replacements and selection
                ' but are hidden from the user.
                ResultsDataGrid.Columns(ManipulationLibrary.RowIndexColumnName).Visible = False
                ResultsDataGrid.Columns("RowNum").Visible = False

                ResultsDataGrid.Columns("PageNum").HeaderText = TorroTec_Resources.Resources.Page
                ResultsDataGrid.Columns("MatchNum").HeaderText = TorroTec_Resources.Resources.Number

                For Each additionalColumn In DatabaseVisualizer.AdditionalInfoColumns
                    ' Check if the requested column is present in the grid before trying to assign a header to it
                    If ResultsDataGrid.Columns.Contains(additionalColumn) Then
                        ' Uses the display name of the matching column tuple. First requires that
                        ' ColumnInfoContainer holds a tuple with that column name.
                        ResultsDataGrid.Columns(additionalColumn).HeaderText = Me.ColumnInfoContainer.First(Function(f) f.Item2 = additionalColumn).Item1
                    End If
                Next

                ResultsDataGrid.Visible = True
            End If
        Else
            ' Reset table
            DirectCast(ResultsDataGrid.DataSource, DataTable).Rows.Clear()

            ' Merge table
            If findResults.Rows.Count > 0 Then
                ' Merge adds the new rows into the bound table, and the grid shows them without
                ' being rebound.
                DirectCast(ResultsDataGrid.DataSource, DataTable).Merge(findResults)
            End If

            ' Accept changes
            DirectCast(ResultsDataGrid.DataSource, DataTable).AcceptChanges()
        End If

        ' Clear selection before restoring row-change-hooks
        '  so that the event handler doesn't try to pull rows
        ResultsDataGrid.ClearSelection()
        ' Selection syncing resumes only after ClearSelection, so the reload never selects a row
        ' in the visualizer by itself.
        SuppressRowUpdates = False

        ' The results caption and grid are still updated before the message so an empty result
        ' clears the old matches.
        If findResults.Rows.Count = 0 Then
            ' No results - inform user
            MessageBox.Show(TorroTec_Resources.Resources.NoResultsHaveBeenFoundMatchingYourSelectionCriteria)
        End If
    End Sub

    ''' <summary>
    ''' Switches the wait cursor and disables the tabs, grid and action buttons while background
    ''' work runs. Cancel_Button is not in this list and stays enabled.
    ''' </summary>
    Private Sub LockUI(lock As Boolean)
        If lock Then
            Me.Cursor = Cursors.WaitCursor
        Else
            Me.Cursor = Cursors.Arrow
        End If

        MainTabContainer.Enabled = Not lock
        ResultsDataGrid.Enabled = Not lock
        ReplaceAllButton.Enabled = Not lock
        ReplaceButton.Enabled = Not lock
        FindMatchesButton.Enabled = Not lock
    End Sub
#End Region

End Class

' Shows the isolates table of a SQLite data file in a paged, sortable and filterable grid, and
' runs find-all and replace operations against that table. The constructor starts a background
' worker that opens one shared connection, reads the table schema and assigns each column a filter
' type. When that worker completes, the first page load starts. Every page change, sort, filter or
' reset first edits the shared state on the UI thread: PageIndex, RowsPerPage, Sorting and the
' filter dictionaries. It then calls InvokeDisplayUpdate, whose worker builds WHERE, ORDER BY and
' LIMIT/OFFSET SQL from that state and returns a DataTable for the grid. Find and replace requests
' arrive through the public Invoke methods, run on their own workers over the same connection, and
' report back through BackgroundOperationCompleted.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.SQLite
Imports System.Globalization
Imports System.Threading
Imports TorroTec.DataManipulation
Imports TorroTec.SQLite_Database
Imports TorroTec.DatabaseHelper
Imports TorroTec.Misc
Imports TorroTec.FormHelper
Imports TorroTec.TorroTec_Resources

Public Class DatabaseVisualizer
    Inherits FormTemplate


    ''' <summary>
    ''' Columns returned with each match by the find-all query, besides the row index and position
    ''' columns; list order sets their order in the result, and only those present in the file
    ''' schema are used.
    ''' </summary>
    Public Shared ReadOnly AdditionalInfoColumns As New List(Of String) From {CommonFields.Hidden.Laboratory, CommonFields.Origin.PatientID,
        CommonFields.Specimen.SpecimenNumber, CommonFields.Microbiology.Organism, CommonFields.Specimen.SpecimenDate, CommonFields.Origin.LastName,
        CommonFields.Origin.FirstName, CommonFields.Origin.FullName}
    ''' <summary>
    ''' Name of the computed row-number column that the display query puts in front of the table
    ''' columns; it is not a table column, so it is kept out of sorting, filtering and the
    ''' find-and-replace column list.
    ''' </summary>
    Private Const TableDisplayIndexColumnName As String = "TableDisplayIndex"
    ''' <summary>
    ''' Free-text columns whose filter dialog takes typed search terms instead of a list of distinct
    ''' values; InitialSetup gives antibiotic fields the same treatment.
    ''' </summary>
    Private ReadOnly Property ManualSearchFields As New HashSet(Of String) From {CommonFields.Origin.FirstName, CommonFields.Origin.LastName, CommonFields.Origin.MiddleName,
        CommonFields.Origin.FullName, CommonFields.Origin.PatientID, CommonFields.Specimen.SpecimenNumber, CommonFields.Specimen.LocalSpecimenCode,
        CommonFields.Specimen.SpecimenTime, CommonFields.Microbiology.LocalOrganismCode, CommonFields.Other.Comment}
    Private Property LastSearchString As String = String.Empty 'Stores the last search string used when the user opens the find and replace dialog.
    Private ReadOnly Property DataFieldDescriptions As Dictionary(Of String, String)
    ''' <summary>
    ''' Marker placed in a filter value list to stand for empty or NULL cells; the filter builders
    ''' turn it into a COALESCE test instead of a parameter.
    ''' </summary>
    Private ReadOnly Property BlankValue As String = $"({Resources.Blank})"
    ''' <summary>
    ''' Path of the SQLite file, used for the connection string and the window title.
    ''' </summary>
    Private ReadOnly Property DataFile As String
    ''' <summary>
    ''' Column name and field description pairs in table order, read once in InitialSetup; it stays
    ''' Nothing if setup never reaches the schema read, which InitialSetupCompleted checks.
    ''' </summary>
    Private Property FileSchema As List(Of KeyValuePair(Of String, dBASE_Field))
    ''' <summary>
    ''' Page size used as the LIMIT and as the divisor of the page count; replaced by the combo box
    ''' value once the user picks one.
    ''' </summary>
    Private Property RowsPerPage As Integer = 50
    ''' <summary>
    ''' Reset to 0 whenever sort, filter or page size changes, because the old page may no longer
    ''' exist.
    ''' </summary>
    Private Property PageIndex As Integer = 0 'Zero-based index. Actual page number is this variable plus 1.
    ''' <summary>
    ''' Page count for the current filter, recomputed on every display update; the navigation links
    ''' use it as the upper bound of PageIndex.
    ''' </summary>
    Private Property AvailablePages As Integer = 0
    'These are the options populating the combo boxes.
    Private Property FieldTypeMap As New Dictionary(Of String, FilterFieldTypes)
    ''' <summary>
    ''' Selected values per text column; Nothing means no filter on that column, while any list,
    ''' even one holding only BlankValue, turns the filter on.
    ''' </summary>
    Private Property TextFieldFilters As New Dictionary(Of String, List(Of String))
    ''' <summary>
    ''' Start and end dates per date column; a component equal to Nothing leaves that side of the
    ''' range open, so (Nothing, Nothing) means no filter.
    ''' </summary>
    Private Property DateFieldFilters As New Dictionary(Of String, Tuple(Of Date, Date))
    ''' <summary>
    ''' Column name and SortOptions value pairs; list order is sort priority, so the first column
    ''' added becomes the leading key of the ORDER BY.
    ''' </summary>
    Private Property Sorting As New List(Of Tuple(Of String, String))
    ''' <summary>
    ''' One connection, opened in InitialSetup and used by the display, distinct-value, find and
    ''' replace queries.
    ''' </summary>
    Private Connection As SQLiteConnection
    ''' <summary>
    ''' The count and page commands are created once and reused; UpdateDisplay replaces their text
    ''' and parameters on every run.
    ''' </summary>
    Private RowCountCmd As SQLiteCommand
    Private TableSelectCmd As SQLiteCommand
    ''' <summary>
    ''' AcceptChangesDuringFill leaves filled rows Unchanged before DisplayUpdateCompleted merges
    ''' them into the bound table.
    ''' </summary>
    Private TableSelectDataAdapter As SQLiteDataAdapter
    ''' <summary>
    ''' Controls disabled while a background update runs; LockUI treats the reset button apart from
    ''' the others.
    ''' </summary>
    Private Property LockableControls As Control()
    Private Property UI_Locked As Boolean = False
    Private Property Initialized As Boolean = False 'Set to true only after the datagrid has been populated with data for the first time. 
    Private Property SuppressPageChangeEvent As Boolean = True 'When set to false, changing the number of rows per page will change the page index back to zero.
    ''' <summary>
    ''' Each worker's DoWork and RunWorkerCompleted handlers are wired in the constructor; DoWork
    ''' handlers run off the UI thread, and the completion handlers update the form.
    ''' </summary>
    Private InitialSetupWorker As New BackgroundWorker
    Private DisplayWorker As New BackgroundWorker With {.WorkerSupportsCancellation = True, .WorkerReportsProgress = True}
    Private FindMatchesWorker As New BackgroundWorker
    Private ReplacementWorker As New BackgroundWorker With {.WorkerSupportsCancellation = True, .WorkerReportsProgress = True}
    ''' <summary>
    ''' Raised from the display worker thread; its handler marshals the text onto the page label
    ''' through Invoke.
    ''' </summary>
    Private Event PageNumberUpdated(pageNumberDisplayText As String)
    ''' <summary>
    ''' Raised when a display update, find-all or replacement run starts, so a listener can react
    ''' before the result arrives.
    ''' </summary>
    Public Event BackgroundOperationStarted()
    ''' <summary>
    ''' Carries the find-all DataTable, the HashSet of changed row indexes from a replacement, or
    ''' Nothing after a display update.
    ''' </summary>
    Public Event BackgroundOperationCompleted(result As Object)

    ''' <summary>
    ''' Filter kind per column: EnumeratedList offers distinct values to pick, ManualSearchOnly
    ''' takes typed LIKE terms, and DateField takes a start and end date.
    ''' </summary>
    Public Enum FilterFieldTypes As UInteger
        EnumeratedList = 0
        ManualSearchOnly = 1
        DateField = 2
    End Enum

    ''' <summary>
    ''' Stores the file path and optional header descriptions, locks the UI, wires all four workers
    ''' and starts the schema setup; the grid stays hidden and the controls locked until the first
    ''' display update finishes.
    ''' </summary>
    Public Sub New(dataFile_ As String, Optional dataFieldDescriptions_ As Dictionary(Of String, String) = Nothing)
        InitializeComponent()
        ' Assigns the backing fields because DataFile and DataFieldDescriptions are read-only
        ' properties.
        _DataFile = dataFile_
        _DataFieldDescriptions = dataFieldDescriptions_
        ' The controls in this array are the ones LockUI disables during background work.
        Me.LockableControls = {Me.ResetTableButton, Me.FindAndReplaceButton, Me.RowsPerPageComboBox, Me.VisualizerDataGrid, Me.FirstPageLinkLabel,
            Me.PreviousPageLinkLabel, Me.NextPageLinkLabel, Me.LastPageLinkLabel}
        ' Locking before the worker starts keeps the user from clicking while the connection and
        ' schema do not exist yet.
        LockUI(True)
        AddHandler InitialSetupWorker.DoWork, AddressOf InitialSetup
        AddHandler InitialSetupWorker.RunWorkerCompleted, AddressOf InitialSetupCompleted
        AddHandler DisplayWorker.DoWork, AddressOf UpdateDisplay
        AddHandler DisplayWorker.RunWorkerCompleted, AddressOf DisplayUpdateCompleted
        AddHandler FindMatchesWorker.DoWork, AddressOf LoadAllMatches
        AddHandler FindMatchesWorker.RunWorkerCompleted, AddressOf FindAllMatchesCompleted
        AddHandler ReplacementWorker.DoWork, AddressOf PerformReplacements
        AddHandler ReplacementWorker.RunWorkerCompleted, AddressOf ReplacementsCompleted

        ' InitialSetupCompleted follows on the UI thread and starts the first display update.
        InitialSetupWorker.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Runs on the setup worker. It opens the connection, reads the table schema and gives every
    ''' column one entry in FieldTypeMap and one filter dictionary, so later code can index them by
    ''' any displayed column name.
    ''' </summary>
    Private Sub InitialSetup()
        Connection = New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(DataFile, False))
        RowCountCmd = New SQLiteCommand(Connection)
        TableSelectCmd = New SQLiteCommand(Connection)
        ' Both commands share the connection; the adapter wraps TableSelectCmd, so UpdateDisplay
        ' only has to change that command's text and parameters.
        TableSelectDataAdapter = New SQLiteDataAdapter(TableSelectCmd) With {.AcceptChangesDuringFill = True}
        Connection.Open()
        ' The row index column in this schema is left out of the filter maps below but kept in the
        ' display query, where it becomes the grid's hidden primary key.
        Me.FileSchema = SQLite_Database.GetTableSchema(Connection, AccessManipulationLibrary.IsolatesTableName, False)

        'Add information from file schema to filter options.
        For Each kvp As KeyValuePair(Of String, dBASE_Field) In FileSchema.Where(Function(f) f.Key <> ManipulationLibrary.RowIndexColumnName)
            ' Date columns get a range filter; because this test comes first, a date-typed column
            ' listed in ManualSearchFields still gets a date filter.
            If kvp.Value.FieldType Is GetType(Date) Then
                'Date field
                FieldTypeMap.Add(kvp.Key, FilterFieldTypes.DateField)
                ' (Nothing, Nothing) is the no-filter state tested by GenerateFilterString and
                ' EnableDisableResetTableButton.
                DateFieldFilters.Add(kvp.Key, New Tuple(Of Date, Date)(Nothing, Nothing))
            ElseIf ManualSearchFields.Contains(kvp.Key) OrElse IsAntibioticField(kvp.Key) Then
                'Manual search only.
                FieldTypeMap.Add(kvp.Key, FilterFieldTypes.ManualSearchOnly)
                ' Nothing marks the column as unfiltered until a dialog supplies terms.
                TextFieldFilters.Add(kvp.Key, Nothing)
            Else
                'Enumerated list.
                FieldTypeMap.Add(kvp.Key, FilterFieldTypes.EnumeratedList)
                ' Every other column, whatever its type, is filtered from a list of its distinct
                ' values.
                TextFieldFilters.Add(kvp.Key, Nothing)
            End If
        Next
    End Sub

    ''' <summary>
    ''' When setup produced no schema, only the cursor is restored; the controls stay locked and no
    ''' query runs, since every query is built from FileSchema.
    ''' </summary>
    Private Sub InitialSetupCompleted()
        If FileSchema Is Nothing Then
            Me.Cursor = Cursors.Arrow
            Return
        End If
        InvokeDisplayUpdate()
    End Sub


#Region "Form initialization"
    ''' <summary>
    ''' Sets localized captions; the '&amp;' access-key marker is removed from the resource text
    ''' before it goes into the title, which ends with the file path.
    ''' </summary>
    Protected Overrides Sub ApplyTranslations()
        Text = $"{Resources.ViewDatabase1.Replace("&", String.Empty)} - {DataFile}"
        Me.ResetTableButton.Text = Resources.ResetTable1
        Me.CloseButton.Text = Resources.Close1
        Me.FindAndReplaceButton.Text = Resources.FindAndReplace
        Me.RowsPerPageLabel.Text = Resources.RowsPerPage
        Me.FirstPageLinkLabel.Text = Resources.FirstPage
        Me.PreviousPageLinkLabel.Text = Resources.PreviousPage
        Me.NextPageLinkLabel.Text = Resources.NextPage
        Me.LastPageLinkLabel.Text = Resources.LastPage
    End Sub

    ''' <summary>
    ''' The default page size is selected while SuppressPageChangeEvent is still True, so the
    ''' SelectedIndexChanged handler ignores it and does not start a second display update during
    ''' load; only later user changes reach that handler.
    ''' </summary>
    Private Sub LoadHandler(s As Object, e As EventArgs) Handles Me.Load
        Me.RowsPerPageComboBox.SelectedIndex = 1
        Me.SuppressPageChangeEvent = False
    End Sub

    ''' <summary>
    ''' Ctrl+F opens the find-and-replace dialog in find mode and Ctrl+R in replace mode.
    ''' </summary>
    Private Sub ShortcutHandler(s As Object, e As KeyEventArgs) Handles Me.KeyDown
        If e.Control AndAlso e.KeyCode = Keys.F Then
            e.Handled = True
            LoadFindAndReplace(True)
        ElseIf e.Control AndAlso e.KeyCode = Keys.R Then
            e.Handled = True
            LoadFindAndReplace(False)
        End If
    End Sub

#End Region


#Region "Page navigation"

    ''' <summary>
    ''' Each link sets PageIndex and requests a display update, returning early when the page would
    ''' not change so no query runs needlessly.
    ''' </summary>
    Private Sub FirstPageLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles FirstPageLinkLabel.LinkClicked
        If PageIndex = 0 Then Return
        PageIndex = 0
        InvokeDisplayUpdate()
    End Sub

    ''' <summary>
    ''' Nothing happens on the first page.
    ''' </summary>
    Private Sub PreviousPageLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles PreviousPageLinkLabel.LinkClicked
        If PageIndex <= 0 Then Return
        PageIndex -= 1
        InvokeDisplayUpdate()
    End Sub

    Private Sub NextPageLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles NextPageLinkLabel.LinkClicked
        ' Stops at the last page, index AvailablePages - 1; with 0 pages it returns at once, since
        ' 0 >= -1.
        If PageIndex >= AvailablePages - 1 Then Return
        PageIndex += 1
        InvokeDisplayUpdate()
    End Sub

    Private Sub LastPageLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LastPageLinkLabel.LinkClicked
        ' The AvailablePages = 0 test keeps PageIndex from becoming -1 when the filter matches no
        ' rows.
        If AvailablePages = 0 OrElse PageIndex = AvailablePages - 1 Then Return
        PageIndex = AvailablePages - 1
        InvokeDisplayUpdate()
    End Sub

#End Region


#Region "Data grid sorting and filtering"

    ''' <summary>
    ''' Opens the filter-and-sort dialog that matches the clicked column's filter type, placed near
    ''' the mouse. It then applies any accepted change to Sorting and the filter dictionaries and
    ''' reloads from page one.
    ''' </summary>
    Private Sub ColumnClick(s As Object, e As DataGridViewCellMouseEventArgs) Handles VisualizerDataGrid.ColumnHeaderMouseClick
        ' Captured before any dialog is built, so the dialog opens where the header was clicked
        ' even after the distinct-value query has run.
        Dim coords As Point = Cursor.Position
        Dim field As String = Me.VisualizerDataGrid.Columns(e.ColumnIndex).Name
        If field = TableDisplayIndexColumnName Then Return ' Clicking the row number column header does nothing.
        Dim columnHeader As String = Me.VisualizerDataGrid.Columns(e.ColumnIndex).HeaderText
        Dim curSorting As String = "NotSorted"
        ' A column with no entry in Sorting counts as NotSorted, the same text as
        ' SortOptions.NotSorted.
        If Sorting.Exists(Function(sortOption) sortOption.Item1 = field) Then curSorting = Sorting.First(Function(sortOption) sortOption.Item1 = field).Item2

        'Show the options form and update settings, if necessary.
        Dim filteringChanged As Boolean = False 'Yes if the user made changes that would affect the displayed rows.
        Dim sortingMode As String = String.Empty
        ' FieldTypeMap holds every column except the hidden row index, so this lookup succeeds for
        ' any clickable data column.
        Select Case FieldTypeMap(field)
            Case FilterFieldTypes.EnumeratedList
                Cursor = Cursors.WaitCursor
                ' Runs on the UI thread under the wait cursor; the values come from rows that pass
                ' every other active filter, not this column's own.
                Dim distinctValues As List(Of String) = GetDistinctValues(field)
                Cursor = Cursors.Arrow
                Using frm As New EnumeratedFilterDialog(columnHeader, curSorting, distinctValues, TextFieldFilters(field))
                    'Ensure the options form will be fully visible, not clipped by the edge of the screen.
                    If coords.X + frm.Width > Screen.GetWorkingArea(VisualizerDataGrid).Width Then
                        coords = New Point(Screen.GetWorkingArea(VisualizerDataGrid).Width - frm.Width, coords.Y)
                    End If
                    frm.Location = coords
                    ' Only OK counts as a change; any other result keeps the current settings.
                    filteringChanged = frm.ShowDialog = DialogResult.OK
                    If filteringChanged Then
                        frm.RetrieveFormOptions(sortingMode, TextFieldFilters(field))
                    End If
                End Using
            Case FilterFieldTypes.ManualSearchOnly
                Using frm As New ManualSearchDialog(columnHeader, curSorting, TextFieldFilters(field))
                    'Ensure the options form will be fully visible, not clipped by the edge of the screen.
                    If coords.X + frm.Width > Screen.GetWorkingArea(VisualizerDataGrid).Width Then
                        coords = New Point(Screen.GetWorkingArea(VisualizerDataGrid).Width - frm.Width, coords.Y)
                    End If
                    frm.Location = coords
                    filteringChanged = frm.ShowDialog = DialogResult.OK
                    If filteringChanged Then
                        frm.RetrieveFormOptions(sortingMode, TextFieldFilters(field))
                    End If
                End Using
            Case FilterFieldTypes.DateField
                Using frm As New DateSearchDialog(columnHeader, curSorting, DateFieldFilters(field).Item1, DateFieldFilters(field).Item2)
                    'Ensure the options form will be fully visible, not clipped by the edge of the screen.
                    If coords.X + frm.Width > Screen.GetWorkingArea(VisualizerDataGrid).Width Then
                        coords = New Point(Screen.GetWorkingArea(VisualizerDataGrid).Width - frm.Width, coords.Y)
                    End If
                    frm.Location = coords
                    filteringChanged = frm.ShowDialog = DialogResult.OK
                    If filteringChanged Then
                        Dim dateStart As Date
                        Dim dateEnd As Date
                        frm.RetrieveFormOptions(sortingMode, dateStart, dateEnd)
                        ' Both dates come back together and replace the whole tuple, since a Tuple
                        ' cannot be modified in place.
                        Me.DateFieldFilters(field) = New Tuple(Of Date, Date)(dateStart, dateEnd)
                    End If
                End Using
        End Select

        'Update the page index and grid if necessary.
        If filteringChanged Then
            ' Any accepted change returns to the first page, because the old page number may lie
            ' beyond the new row count.
            Me.PageIndex = 0
            ' Sorting keeps one entry per sorted column. A new sort is appended at the lowest
            ' priority, clearing one removes it, and changing direction replaces it in place so
            ' its priority stays. For example, sorting A then B gives ORDER BY A, B, and switching
            ' A to descending keeps A first.
            If curSorting <> sortingMode Then
                If curSorting = SortOptions.NotSorted Then
                    Sorting.Add(New Tuple(Of String, String)(field, sortingMode))
                ElseIf sortingMode = SortOptions.NotSorted Then
                    ' Removing the entry drops the column from ORDER BY; the remaining sorts keep
                    ' their relative order.
                    Sorting.RemoveAt(Sorting.FindIndex(Function(sv) sv.Item1 = field))
                Else
                    Sorting(Sorting.FindIndex(Function(sv) sv.Item1 = field)) = New Tuple(Of String, String)(field, sortingMode)
                End If
            End If
            ' Reached only after OK; a cancelled dialog leaves state and grid unchanged.
            InvokeDisplayUpdate()
        End If
    End Sub

    ''' <summary>
    ''' Returns every sort and filter to the no-filter states set up in InitialSetup and reloads
    ''' page one; the button is enabled only while something is set.
    ''' </summary>
    Private Sub ResetTableButton_Click(sender As Object, e As EventArgs) Handles ResetTableButton.Click
        Me.PageIndex = 0
        Me.Sorting.Clear()
        ' Loops over a copied key list so that assigning values does not alter the collection
        ' being enumerated.
        For Each field As String In Me.TextFieldFilters.Keys.ToList
            Me.TextFieldFilters(field) = Nothing
        Next
        For Each key As String In Me.DateFieldFilters.Keys.ToList
            Me.DateFieldFilters(key) = New Tuple(Of Date, Date)(Nothing, Nothing)
        Next
        InvokeDisplayUpdate()
    End Sub

    Private Sub RowsPerPageComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RowsPerPageComboBox.SelectedIndexChanged
        If Me.SuppressPageChangeEvent Then Return
        Me.PageIndex = 0
        ' The combo box item text is parsed as an integer, which becomes the display query's LIMIT
        ' and the divisor of the page count.
        Me.RowsPerPage = Integer.Parse(Me.RowsPerPageComboBox.SelectedItem.ToString)
        InvokeDisplayUpdate()
    End Sub

    Private Sub FindAndReplaceButton_Click(sender As Object, e As EventArgs) Handles FindAndReplaceButton.Click
        LoadFindAndReplace(True)
    End Sub

#End Region


#Region "Searching and replacing"

    ''' <summary>
    ''' Raised from the display worker, so the label is updated through Invoke; the worker waits
    ''' until the label is set.
    ''' </summary>
    Private Sub PageNumberUpdateHandler(pageNumberDisplayText As String) Handles Me.PageNumberUpdated
        Me.PageNumberLabel.Invoke(Sub()
                                      Me.PageNumberLabel.Text = pageNumberDisplayText
                                  End Sub)
    End Sub

    ''' <summary>
    ''' Public entry for a find-all search. The arguments are packed in a fixed order that
    ''' LoadAllMatches unpacks by index, so both sides must change together.
    ''' </summary>
    Public Sub InvokeFindAllMatches(searchString As String, matchCase As Boolean, exactMatch As Boolean, searchInAllColumns As Boolean, Optional columnName As String = Nothing)
        RaiseEvent BackgroundOperationStarted()
        Dim args As Object() = New Object() {searchString, matchCase, exactMatch, searchInAllColumns, columnName}
        FindMatchesWorker.RunWorkerAsync(args)
    End Sub

    ''' <summary>
    ''' Forwards the matches DataTable built by LoadAllMatches to listeners.
    ''' </summary>
    Private Sub FindAllMatchesCompleted(s As Object, e As RunWorkerCompletedEventArgs)
        RaiseEvent BackgroundOperationCompleted(e.Result)
    End Sub

    ''' <summary>
    ''' Returns, as a DataTable, every row that passes the current filters and contains the search
    ''' text. Each row carries its row index, its position in the current sort order, its match
    ''' number, its 1-based page number at the current page size, and the additional info columns.
    ''' </summary>
    Private Sub LoadAllMatches(s As Object, e As DoWorkEventArgs)
        Dim args As Object() = CType(e.Argument, Object())
        Dim searchString As String = CType(args(0), String)
        Dim matchCase As Boolean = CType(args(1), Boolean)
        Dim exactMatch As Boolean = CType(args(2), Boolean)
        Dim searchInAllColumns As Boolean = CType(args(3), Boolean)
        Dim columnName As String = CType(args(4), String)

        'If the user wants to search in match case mode, enable case sensitivity here.
        If matchCase AndAlso Not exactMatch Then
            Using cmd As New SQLiteCommand("PRAGMA case_sensitive_like = true;", Me.Connection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        'Get filter and sort strings.
        Dim filterString As String = GenerateFilterString(Me.FieldTypeMap, Me.TextFieldFilters, Me.DateFieldFilters, Me.BlankValue)
        ' The alias qualifies every sort column with the outer table I, since the joined subquery
        ' also has a row index column.
        Dim sortString As String = GenerateSortString("I")

        'Prepare the filter for the search string.
        Dim searchColumns As IEnumerable(Of String)
        ' Searches either every String column, with bracketed names, or only the given column
        ' name, inserted into the SQL as passed.
        If searchInAllColumns Then
            'Search in all string columns.
            searchColumns = FileSchema.Where(Function(f) f.Value.FieldType Is GetType(String)).Select(Function(f) $"[{f.Key}]")
        Else
            'Search only the given column.
            searchColumns = {columnName}
        End If
        ' Builds one condition per column, joined by OR. An empty search string matches NULL or
        ' empty cells. Exact match uses =, or UPPER on both sides when case is ignored. Otherwise
        ' LIKE runs against the pattern from FormatLikeFilter, with an ESCAPE clause when
        ' LikeEscapeRequired reports the text needs one.
        Dim searchFilter As String = String.Join(" OR ", searchColumns.Select(Function(c) If(String.IsNullOrEmpty(searchString),
           $"{c} IS NULL OR {c} = ''",
           If(exactMatch,
           If(matchCase, $"{c} = @findValue", $"UPPER({c}) = UPPER(@findValue)"),
           If(LikeEscapeRequired(searchString), $"{c} LIKE @findValue ESCAPE @escapeChar", $"{c} LIKE @findValue")))))

        'Generate the query to select data and create the table and command objects.
        Dim additionalInfoColumnString As String = String.Join(", ", FileSchema.Where(Function(f) AdditionalInfoColumns.Contains(f.Key)).Select(Function(f) f.Key).OrderBy(
            Function(c) AdditionalInfoColumns.IndexOf(c.Trim({"["c, "]"c}))))
        ' The leading comma lets the column list drop straight into both SELECT lists, or vanish
        ' when none of these columns exist.
        If Not String.IsNullOrEmpty(additionalInfoColumnString) Then additionalInfoColumnString = $", {additionalInfoColumnString}"
        ' The inner query numbers all filtered rows in display order as RowNum and derives each
        ' row's page; at 50 rows per page, row 50 gives (49 / 50) + 1 = 1 and row 51 gives 2. The
        ' LEFT JOIN marks rows that match the search, and the outer query keeps only marked rows
        ' and numbers them as MatchNum.
        Dim query As String = $"SELECT [{ManipulationLibrary.RowIndexColumnName}], [RowNum], row_number() OVER () AS [MatchNum], [PageNum]{additionalInfoColumnString} FROM " &
            $"(SELECT I.[{ManipulationLibrary.RowIndexColumnName}], F.[Has search value], row_number() OVER (ORDER BY {sortString}) AS [RowNum], " &
            $"((row_number() OVER (ORDER BY {sortString}) - 1) / {Me.RowsPerPage}) + 1 AS [PageNum]{additionalInfoColumnString} FROM [{AccessManipulationLibrary.IsolatesTableName}] I " &
            $"LEFT JOIN (SELECT [{ManipulationLibrary.RowIndexColumnName}], True AS [Has search value] FROM [{AccessManipulationLibrary.IsolatesTableName}] WHERE {searchFilter}) F " &
            $"ON I.[{ManipulationLibrary.RowIndexColumnName}] = " &
            $"F.[{ManipulationLibrary.RowIndexColumnName}]{filterString} ORDER BY {sortString}) WHERE [Has search value] = True"
        Dim dt As New DataTable()

        ' A new command per search keeps these parameters apart from the reused display commands.
        Using cmd As New SQLiteCommand(query, Me.Connection)
            ' Filter parameters are needed because filterString is embedded in the inner query.
            AddFilterParameters({cmd}, Me.FieldTypeMap, Me.TextFieldFilters, Me.DateFieldFilters, Me.BlankValue)

            'Add the search string parameter if necessary.
            Dim likeEscapeChar As String = String.Empty
            ' With an empty search string the filter tests for NULL or empty cells and uses no
            ' parameter.
            If Not String.IsNullOrEmpty(searchString) Then
                If Not exactMatch Then
                    ' Exact mode binds the raw text; substring mode binds the LIKE pattern instead
                    ' and may also receive an escape character.
                    searchString = FormatLikeFilter(searchString, likeEscapeChar)
                End If
                cmd.Parameters.AddWithValue("@findValue", searchString)
                If Not String.IsNullOrEmpty(likeEscapeChar) Then
                    cmd.Parameters.AddWithValue("@escapeChar", likeEscapeChar)
                End If
            End If

            'Execute the query.
            Using adapter As New SQLiteDataAdapter(cmd)
                ' Fill runs on the connection opened in InitialSetup.
                adapter.Fill(dt)
            End Using
        End Using

        'If the user wants to search in match case mode, disable case sensitivity here.
        If matchCase AndAlso Not exactMatch Then
            Using cmd As New SQLiteCommand("PRAGMA case_sensitive_like = false;", Me.Connection)
                cmd.ExecuteNonQuery()
            End Using
        End If

        ' Handed to FindAllMatchesCompleted through RunWorkerCompleted.
        e.Result = dt
    End Sub

    ''' <summary>
    ''' Public entry for replacing text in the given rows; the arguments go in the fixed order that
    ''' PerformReplacements reads them.
    ''' </summary>
    Public Sub InvokePerformReplacements(searchString As String, replacement As String, matchCase As Boolean, exactMatch As Boolean, rowIndexes As List(Of Long), updateInAllColumns As Boolean, Optional columnName As String = Nothing)
        RaiseEvent BackgroundOperationStarted()
        Dim args As Object() = New Object() {searchString, replacement, matchCase, exactMatch, rowIndexes, updateInAllColumns, columnName}
        ReplacementWorker.RunWorkerAsync(args)
    End Sub

    ''' <summary>
    ''' Applies the replacement to the listed rows in groups of at most MaximumVariableLimit,
    ''' reading current values and writing only changed cells. It returns the set of row indexes
    ''' that were updated.
    ''' </summary>
    Private Sub PerformReplacements(s As Object, e As DoWorkEventArgs)
        ' A HashSet, so a row changed in several columns is reported once.
        Dim updatedRows As New HashSet(Of Long)
        Dim args As Object() = CType(e.Argument, Object())
        Dim searchString As String = CType(args(0), String)
        Dim replacementString As String = CType(args(1), String)
        Dim matchCase As Boolean = CType(args(2), Boolean)
        Dim exactMatch As Boolean = CType(args(3), Boolean)
        Dim rowIndexes As List(Of Long) = CType(args(4), List(Of Long))
        Dim updateInAllColumns As Boolean = CType(args(5), Boolean)
        Dim columnName As String = CType(args(6), String)

        'Group the rows by MaximumVariableLimit items at a time, and update them.
        Dim groupOperations As Integer = (rowIndexes.Count \ MaximumVariableLimit)
        For groupIndex As Integer = 0 To groupOperations
            Dim curRowCount As Integer
            If groupIndex < rowIndexes.Count \ MaximumVariableLimit Then
                curRowCount = MaximumVariableLimit
            Else
                ' The final pass takes the remainder rows.
                curRowCount = rowIndexes.Count Mod MaximumVariableLimit
            End If
            ' Picks this group's row indexes by their position in the caller's list.
            Dim currentIndexes As List(Of Long) = rowIndexes.Skip(groupIndex * MaximumVariableLimit).Take(curRowCount).ToList

            'UPDATE EACH ROW
            Dim rowIndexList As String =
                String.Join(", ", currentIndexes.Select(Function(i) $"@RowIndex{i}"))
            'Executing the same command repeatedly: we need to prepare the statement before executing.
            'We also need to perform all updates within a transaction; otherwise we get horrible performance.
            Using trans As SQLiteTransaction = Me.Connection.BeginTransaction
                ' Each group runs in its own transaction, committed when the group ends, so groups
                ' already committed stay written if a later group throws.
                If updateInAllColumns Then
                    'Replacing the value in all columns.
                    'Get a list of all text column names.
                    Dim textColumnQuery As IEnumerable(Of String) = FileSchema.Where(Function(c) c.Value.FieldType Is GetType(String)).Select(Function(c) c.Key)
                    Dim joinedColumnNames As String = String.Join(", ", textColumnQuery.Select(Function(c) $"[{c}]"))
                    'Get the current values of all text columns of the rows passed in.
                    Using selectCmd As New SQLiteCommand($"SELECT [{ManipulationLibrary.RowIndexColumnName}], {joinedColumnNames} FROM [{AccessManipulationLibrary.IsolatesTableName}] " &
                                                         $"WHERE [{ManipulationLibrary.RowIndexColumnName}] IN ({rowIndexList})", Me.Connection)
                        ' Parameter names embed the row index value itself, so row 42 becomes
                        ' @RowIndex42, matching the names placed in rowIndexList.
                        currentIndexes.ForEach(Sub(i) selectCmd.Parameters.AddWithValue($"@RowIndex{i}", i))
                        ' One update command is reused for every row, but its text and parameters
                        ' are rebuilt per row because the set of changed columns differs.
                        Using updateCmd As New SQLiteCommand With {.Connection = Me.Connection}, reader As SQLiteDataReader = selectCmd.ExecuteReader
                            'Iterate through the results and create update commands for each column that needs to be changed.
                            While reader.Read
                                ' A NULL row index is read as 0.
                                Dim rowIndex As Long = NullSafeLong(reader(ManipulationLibrary.RowIndexColumnName), 0)
                                Dim curValues As New List(Of Tuple(Of String, String))
                                For Each column As String In textColumnQuery
                                    Dim colVal As String = NullSafeString(reader(column))
                                    Dim replacedValue As String = String.Empty
                                    ' ReplaceValue returns False only in exact-match mode when the
                                    ' value differs. In substring mode it returns True even
                                    ' without a hit, so the equality test below is what skips
                                    ' unchanged cells.
                                    If ReplaceValue(colVal, searchString, replacementString, matchCase, exactMatch, replacedValue) Then
                                        'Column contains the current value; replace it.
                                        If colVal = replacedValue Then
                                            'Value doesn't need updating.
                                            Continue For
                                        Else
                                            curValues.Add(New Tuple(Of String, String)(column, replacedValue))
                                        End If
                                    End If
                                Next
                                'Now we have a list of column values to update for this row.
                                If curValues.Count > 0 Then
                                    ' Parameters are named after their columns, so a changed
                                    ' column X gives [X] = @X.
                                    Dim columnList As String = String.Join(", ", curValues.Select(Function(v) $"[{v.Item1}] = @{v.Item1}"))
                                    Dim updateQuery As String = $"UPDATE [{AccessManipulationLibrary.IsolatesTableName}] SET {columnList} WHERE " &
                                                            $"[{ManipulationLibrary.RowIndexColumnName}] = @rowIndex"
                                    'Update the row.
                                    updateCmd.CommandText = updateQuery
                                    ' Parameters from the previous row are removed, since their
                                    ' names depend on which columns changed.
                                    updateCmd.Parameters.Clear()
                                    For Each v As Tuple(Of String, String) In curValues
                                        updateCmd.Parameters.AddWithValue($"@{v.Item1}", v.Item2)
                                    Next
                                    updateCmd.Parameters.AddWithValue("@rowIndex", rowIndex)
                                    ' The row is counted only when exactly one row was updated.
                                    If updateCmd.ExecuteNonQuery = 1 Then
                                        updatedRows.Add(rowIndex)
                                    End If
                                End If
                            End While
                        End Using
                    End Using
                Else
                    'Only replacing the value in a specific column.
                    Using selectCmd As New SQLiteCommand($"SELECT [{ManipulationLibrary.RowIndexColumnName}], [{columnName}] FROM [{AccessManipulationLibrary.IsolatesTableName}] " &
                                                         $"WHERE [{ManipulationLibrary.RowIndexColumnName}] IN ({rowIndexList})", Me.Connection)
                        currentIndexes.ForEach(Sub(i) selectCmd.Parameters.AddWithValue($"@RowIndex{i}", i))
                        ' One update with typed parameters serves every row in the group; only the
                        ' parameter values change per row.
                        Using updateCmd As New SQLiteCommand($"UPDATE [{AccessManipulationLibrary.IsolatesTableName}] SET [{columnName}] = @newValue WHERE [{ManipulationLibrary.RowIndexColumnName}] = @rowIndex", Me.Connection)
                            updateCmd.Parameters.Add(New SQLiteParameter("@newValue", DbType.String))
                            updateCmd.Parameters.Add(New SQLiteParameter("@rowIndex", DbType.Int64))
                            Using reader As SQLiteDataReader = selectCmd.ExecuteReader
                                'Iterate through results and update each row that needs to be changed.
                                While reader.Read
                                    Dim rowIndex As Long = NullSafeLong(reader(ManipulationLibrary.RowIndexColumnName), 0)
                                    ' A NULL cell is read through NullSafeString so it can be
                                    ' compared as text.
                                    Dim curVal As String = NullSafeString(reader(columnName))
                                    Dim replacedVal As String = String.Empty
                                    If ReplaceValue(curVal, searchString, replacementString, matchCase, exactMatch, replacedVal) Then
                                        'Column contains the current value; replace it.
                                        If curVal = replacedVal Then
                                            'Value doesn't need updating.
                                            Continue While
                                        Else
                                            updateCmd.Parameters(0).Value = replacedVal
                                            updateCmd.Parameters(1).Value = rowIndex
                                            'Update the row if necessary.
                                            If updateCmd.ExecuteNonQuery = 1 Then
                                                updatedRows.Add(rowIndex)
                                            End If
                                        End If
                                    End If
                                End While
                            End Using
                        End Using
                    End Using
                End If
                ' Commits this group's updates before the next group starts.
                trans.Commit()
            End Using
        Next
        ' Handed to ReplacementsCompleted through RunWorkerCompleted.
        e.Result = updatedRows
    End Sub

    ''' <summary>
    ''' Searches for a given substring within a string. Returns false if search is not successful. If substring is found, returns true
    ''' and performs replacement. If exactMatch is True, the originalValue string must be the same as the search string, ignoring case.
    ''' </summary>
    ''' <param name="originalValue"></param>
    ''' <param name="searchString"></param>
    ''' <param name="replacement"></param>
    ''' <param name="matchCase"></param>
    ''' <param name="exactMatch"></param>
    ''' <param name="result"></param>
    ''' <returns></returns>
    Private Shared Function ReplaceValue(originalValue As String, searchString As String, replacement As String, matchCase As Boolean, exactMatch As Boolean, ByRef result As String) As Boolean
        ' Exact-match mode rejects any value not equal to the search text, comparing
        ' case-insensitively when matchCase is False; after that check both modes run the same
        ' replacement.
        originalValue = NullSafeString(originalValue)
        If exactMatch Then
            If matchCase Then
                If originalValue <> searchString Then Return False
            Else
                If String.Compare(originalValue, searchString, True) <> 0 Then Return False
            End If
        End If
        ' Binary compares exact characters and Text ignores case; replacing 'abc' with 'x' in
        ' 'abcABC' gives 'xABC' under Binary and 'xx' under Text.
        Dim compareMode As CompareMethod = If(matchCase, CompareMethod.Binary, CompareMethod.Text)
        'Be sure to check if both strings are empty. If so, replace the empty string with replacement instead of using the VisualBasic.Strings.Replace function.
        'That function will throw an exception if both parameters are empty strings.
        If String.IsNullOrEmpty(originalValue) AndAlso String.IsNullOrEmpty(searchString) Then
            result = replacement
        Else
            ' In exact mode the whole value equals the search text, so this yields just the
            ' replacement.
            result = Replace(originalValue, searchString, replacement, Compare:=compareMode)
        End If
        ' Reached in substring mode whether or not the search text occurred; callers compare
        ' result with the original to detect a change.
        Return True
    End Function

    Private Sub ReplacementsCompleted(s As Object, e As RunWorkerCompletedEventArgs)
        RaiseEvent BackgroundOperationCompleted(e.Result)
    End Sub

#End Region


#Region "Display update"

    ''' <summary>
    ''' Selects the grid row with the given row index. When the row lies on another page,
    ''' newPageIndex (zero-based) becomes the current page and the row is selected once that page
    ''' loads.
    ''' </summary>
    Friend Sub SelectRow(newPageIndex As Integer, rowIndex As Long)
        If newPageIndex = PageIndex Then
            'No need to update data grid, just select the row.
            Me.VisualizerDataGrid.ClearSelection()
            ' Rows.Find works because UpdateDisplay makes the row index column the DataTable's
            ' primary key.
            Dim dataTableRowIndex As Integer = DirectCast(Me.VisualizerDataGrid.DataSource, DataTable).Rows.IndexOf(
                DirectCast(Me.VisualizerDataGrid.DataSource, DataTable).Rows.Find(rowIndex))
            VisualizerDataGrid.Rows(dataTableRowIndex).Selected = True
        Else
            'Update the page index and re-run the data grid population subroutine.
            PageIndex = newPageIndex
            InvokeDisplayUpdate(rowIndex)
        End If
    End Sub

    ''' <summary>
    ''' Lists every visible data column as (header text, column name, field type), skipping the
    ''' hidden row index and the computed row-number column. It passes the list to the dialog along
    ''' with the last search text.
    ''' </summary>
    Private Sub LoadFindAndReplace(findMode As Boolean)
        Dim columns As New List(Of Tuple(Of String, String, Type))
        For i As Integer = 0 To VisualizerDataGrid.ColumnCount - 1
            Dim key As String = VisualizerDataGrid.Columns(i).Name
            If key <> ManipulationLibrary.RowIndexColumnName AndAlso key <> TableDisplayIndexColumnName Then
                columns.Add(New Tuple(Of String, String, Type)(VisualizerDataGrid.Columns(i).HeaderText, VisualizerDataGrid.Columns(i).Name,
                                                               Me.FileSchema.Find(Function(f) f.Key = key).Value.FieldType))
            End If
        Next
        ' LastSearchString fills the dialog's search box and then receives the dialog's final
        ' search text, so reopening the dialog shows the last search.
        Using frm As New FindAndReplace(findMode, Me, columns, LastSearchString)
            ShowModalChild(Me, frm, False, FormStartPosition.CenterParent)
            LastSearchString = frm.RetrieveFormOptions
        End Using
    End Sub

    ''' <summary>
    ''' UI_Locked is set before the loop because EnableDisableResetTableButton reads it. The grid is
    ''' hidden only while locked before the first load, so it stays visible during later updates.
    ''' </summary>
    Private Sub LockUI(lock As Boolean)
        Me.UI_Locked = lock
        If lock Then
            Me.Cursor = Cursors.WaitCursor
        Else
            Me.Cursor = Cursors.Arrow
        End If
        ' Before the first load Initialized is False, so locking hides the grid and unlocking
        ' shows it.
        Dim showDataGrid As Boolean = Initialized OrElse Not lock
        If VisualizerDataGrid.Visible <> showDataGrid Then VisualizerDataGrid.Visible = showDataGrid
        For Each c As Control In LockableControls
            If lock Then
                c.Enabled = False
            Else
                ' The reset button is enabled only while a sort or filter is active.
                If c Is ResetTableButton Then
                    EnableDisableResetTableButton()
                Else
                    c.Enabled = Not lock
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' A request made while an update runs is dropped, not queued, although any PageIndex or filter
    ''' change the caller made is already in place. A selectRowIndex of -1 means no row is selected
    ''' afterwards.
    ''' </summary>
    Public Sub InvokeDisplayUpdate(Optional selectRowIndex As Long = -1)
        If DisplayWorker.IsBusy Then Return 'Another update operation is in progress.
        LockUI(True)
        RaiseEvent BackgroundOperationStarted()
        ' The form's culture goes to the worker, which sets it on its own thread before building
        ' the page label text.
        Dim args As Object() = New Object() {Application.CurrentCulture, selectRowIndex}
        DisplayWorker.RunWorkerAsync(args)
    End Sub

    ''' <summary>
    ''' Builds and runs the count and page queries from the current sort, filter and paging state,
    ''' and returns the requested row index together with the filled page table.
    ''' </summary>
    Private Sub UpdateDisplay(s As Object, e As DoWorkEventArgs)
        Dim args As Object() = CType(e.Argument, Object())
        Dim culture As CultureInfo = CType(args(0), CultureInfo)
        Thread.CurrentThread.CurrentCulture = culture
        Thread.CurrentThread.CurrentUICulture = culture
        ' Every schema column is selected, including the row index, which becomes the primary key
        ' and is hidden in the grid.
        Dim columnListString As String = String.Join(", ", FileSchema.Select(Function(f) $"[{f.Key}]"))
        Dim sortString As String = GenerateSortString
        Dim filterString As String = GenerateFilterString(Me.FieldTypeMap, Me.TextFieldFilters, Me.DateFieldFilters, Me.BlankValue)
        ' row_number() runs over the whole filtered set before LIMIT and OFFSET apply, so the
        ' shown number is the row's position across all pages; page index 2 at 50 rows per page
        ' skips 100 rows and shows 101 to 150.
        Dim query As String = $"SELECT row_number() OVER (ORDER BY {sortString}) AS [{TableDisplayIndexColumnName}], {columnListString} FROM [{AccessManipulationLibrary.IsolatesTableName}]{filterString}" &
            $" ORDER BY {sortString} LIMIT {RowsPerPage} OFFSET {PageIndex * RowsPerPage}"

        ' The count uses the same filter, so the page total matches the paged query.
        Dim countQuery As String = $"SELECT COUNT(1) FROM [{AccessManipulationLibrary.IsolatesTableName}]{filterString}"
        RowCountCmd.CommandText = countQuery
        ' Parameters from the previous run are cleared before the current filters add theirs.
        RowCountCmd.Parameters.Clear()
        TableSelectCmd.CommandText = query
        TableSelectCmd.Parameters.Clear()
        ' Passing both commands gives each one the same parameter values.
        AddFilterParameters({RowCountCmd, TableSelectCmd}, FieldTypeMap, TextFieldFilters, DateFieldFilters, BlankValue)

        'First, compute the number of available pages.
        Dim rowCount As Long = NullSafeLong(RowCountCmd.ExecuteScalar, 0)
        ' Rounds the page count up: 120 rows at 50 per page give 120 \ 50 = 2, plus 1 for the
        ' remainder of 20, so 3 pages; 100 rows give exactly 2.
        AvailablePages = CInt(rowCount \ RowsPerPage + NullSafeInt(IIf(rowCount Mod RowsPerPage <> 0, 1, 0), -1))
        ' With 120 rows, 50 per page and PageIndex 2, the label reads rows 101-120 / 120, page 3 /
        ' 3; Math.Min caps the last page's upper bound at the row count.
        RaiseEvent PageNumberUpdated($"{Resources.Rows} {PageIndex * RowsPerPage + 1}-{Math.Min((PageIndex + 1) * RowsPerPage, rowCount)} / {rowCount}     {Resources.Page} {PageIndex + 1} / {AvailablePages}")

        'Then, populate the data grid.
        Dim dt As New DataTable
        ' TableSelectCmd already holds the page query and its parameters.
        TableSelectDataAdapter.Fill(dt)
        ' The primary key lets SelectRow and DisplayUpdateCompleted find rows by row index, and
        ' lets Merge match rows.
        dt.PrimaryKey = New DataColumn() {dt.Columns(ManipulationLibrary.RowIndexColumnName)}

        'Set the result.
        e.Result = {args(1), dt}
    End Sub

    ''' <summary>
    ''' On the first non-empty result the table is bound and the columns are set up once. Later
    ''' results are copied into that bound table, which keeps those column settings. Sort glyphs,
    ''' filter highlights and row selection are then refreshed and the UI is unlocked.
    ''' </summary>
    Private Sub DisplayUpdateCompleted(s As Object, e As RunWorkerCompletedEventArgs)
        'Update the datasource.
        Dim result As Object() = CType(e.Result, Object())
        Dim rowTable As DataTable = CType(result(1), DataTable)
        If Me.VisualizerDataGrid.DataSource Is Nothing Then
            ' An empty first result leaves the grid unbound and Initialized False, so the next
            ' update tries the first-time setup again.
            If rowTable.Rows.Count > 0 Then
                Me.VisualizerDataGrid.DataSource = rowTable
                ' The row index stays in the table as the primary key but is hidden from the user.
                Me.VisualizerDataGrid.Columns(ManipulationLibrary.RowIndexColumnName).Visible = False
                Initialized = True

                'Set the column widths.
                Using g As Graphics = CreateGraphics()
                    ' Widths are measured in multiples of the width of 'W' in the form's font: 2.3
                    ' W of padding, at least 3 W and at most 36 W.
                    Dim tableRowWidth As Integer = CInt(g.MeasureString(New String("W"c, 1), Font).Width * 2.3)
                    Dim minColumnWidth As Integer = CInt(g.MeasureString(New String("W"c, 3), Font).Width)
                    Dim maxColumnWidth As Integer = CInt(g.MeasureString(New String("W"c, 36), Font).Width)
                    For Each col As DataGridViewColumn In VisualizerDataGrid.Columns
                        'Set the header text.
                        If Me.DataFieldDescriptions IsNot Nothing AndAlso Me.DataFieldDescriptions.ContainsKey(col.Name) Then
                            ' The header text comes from the descriptions dictionary when it has
                            ' the column; otherwise the column name stays.
                            col.HeaderText = DynamicTranslator.DataField(DataFieldDescriptions(col.Name))
                        End If
                        If col.Name = TableDisplayIndexColumnName Then
                            col.SortMode = DataGridViewColumnSortMode.NotSortable
                            col.HeaderText = Resources.RowNumber
                            ' The row-number column fits its header plus the padding.
                            col.Width = CInt(g.MeasureString(col.HeaderText, Font).Width) + tableRowWidth
                        Else
                            ' Programmatic mode lets the grid show sort glyphs without sorting
                            ' rows itself; header clicks are handled in ColumnClick.
                            col.SortMode = DataGridViewColumnSortMode.Programmatic
                            Dim headerWidth As Integer = CInt(g.MeasureString(col.HeaderText, Font).Width)
                            Dim fieldInfo As KeyValuePair(Of String, dBASE_Field) = FileSchema.Find(Function(f) f.Key = col.Name)
                            Dim contentWidth As Integer
                            ' Content width is a fixed date pattern for dates, 8 W for booleans, 4
                            ' W for antibiotic fields, and for any other column the widest cell on
                            ' the first loaded page.
                            Select Case fieldInfo.Value.FieldType
                                Case GetType(Date)
                                    contentWidth = CInt(g.MeasureString("0000/00/00", Font).Width)
                                Case GetType(Boolean)
                                    contentWidth = CInt(g.MeasureString(New String("W"c, 8), Font).Width)
                                Case Else
                                    If IsAntibioticField(col.Name) Then
                                        contentWidth = CInt(g.MeasureString(New String("W"c, 4), Font).Width)
                                    Else
                                        Dim maxWidth As Integer = 0
                                        For i As Integer = 0 To Me.VisualizerDataGrid.RowCount - 1
                                            ' Measures every loaded row, so the width reflects
                                            ' only the data of the first page.
                                            maxWidth = Math.Max(maxWidth, CInt(g.MeasureString(NullSafeString(VisualizerDataGrid.Rows(i).Cells(col.Name).Value), Font).Width))
                                        Next
                                        contentWidth = CInt(maxWidth)
                                    End If
                            End Select
                            ' A decimal scale of 2 gives the format '0.##', which shows up to two
                            ' decimals and drops trailing zeros.
                            If fieldInfo.Value.DecimalScale > 0 Then
                                col.DefaultCellStyle.Format = "0." & New String("#"c, CInt(fieldInfo.Value.DecimalScale))
                            End If

                            ' Were 'W' about 10 pixels wide, an 80-pixel header and 150-pixel
                            ' content would give 150 + 23 = 173, inside the 30 to 360 range, so
                            ' the column would be 173 wide.
                            contentWidth = Math.Max(headerWidth, contentWidth)
                            contentWidth += tableRowWidth
                            contentWidth = Math.Max(minColumnWidth, contentWidth)
                            contentWidth = Math.Min(maxColumnWidth, contentWidth)
                            col.Width = contentWidth
                        End If
                    Next
                End Using
                ' The header font is made bold once, during first setup.
                VisualizerDataGrid.ColumnHeadersDefaultCellStyle.Font = New Font(VisualizerDataGrid.ColumnHeadersDefaultCellStyle.Font, FontStyle.Bold)
            End If
        Else
            'We're inserting new rows.
            DirectCast(Me.VisualizerDataGrid.DataSource, DataTable).Rows.Clear()
            ' Clearing and merging into the bound table keeps the grid's columns, widths and
            ' headers; the merge is skipped for an empty result.
            If rowTable.Rows.Count > 0 Then DirectCast(Me.VisualizerDataGrid.DataSource, DataTable).Merge(rowTable)
            ' Marks the merged rows Unchanged.
            DirectCast(Me.VisualizerDataGrid.DataSource, DataTable).AcceptChanges()
        End If

        'If the filtering, paging, or sorting criteria have changed, refresh the column header style here.
        If Initialized Then
            For Each col As DataGridViewColumn In VisualizerDataGrid.Columns
                ' Glyphs are cleared first, so a column whose sort was removed loses its arrow.
                col.HeaderCell.SortGlyphDirection = SortOrder.None
            Next
            ' Each sorted column gets the glyph matching its direction.
            For Each sortOption As Tuple(Of String, String) In Sorting.Where(Function(v) v.Item2 <> SortOptions.NotSorted)
                Select Case sortOption.Item2
                    Case SortOptions.Ascending
                        VisualizerDataGrid.Columns(sortOption.Item1).HeaderCell.SortGlyphDirection = SortOrder.Ascending
                    Case SortOptions.Descending
                        VisualizerDataGrid.Columns(sortOption.Item1).HeaderCell.SortGlyphDirection = SortOrder.Descending
                End Select
            Next

            For Each [option] As KeyValuePair(Of String, List(Of String)) In TextFieldFilters
                ' A text column with any value list, even one holding only the blank marker, gets
                ' a dark header; the others go back to light.
                If (FieldTypeMap([option].Key) = FilterFieldTypes.EnumeratedList AndAlso [option].Value IsNot Nothing) OrElse
                    (FieldTypeMap([option].Key) = FilterFieldTypes.ManualSearchOnly AndAlso [option].Value IsNot Nothing) Then
                    If VisualizerDataGrid.Columns([option].Key).HeaderCell.Style.BackColor <> SystemColors.ControlDark Then
                        VisualizerDataGrid.Columns([option].Key).HeaderCell.Style.BackColor = SystemColors.ControlDark
                    End If
                Else
                    If VisualizerDataGrid.Columns([option].Key).HeaderCell.Style.BackColor <> SystemColors.ControlLight Then
                        VisualizerDataGrid.Columns([option].Key).HeaderCell.Style.BackColor = SystemColors.ControlLight
                    End If
                End If
            Next

            For Each [option] As KeyValuePair(Of String, Tuple(Of Date, Date)) In DateFieldFilters
                ' A date column counts as filtered when either bound is set.
                If [option].Value.Item1 <> Nothing OrElse [option].Value.Item2 <> Nothing Then
                    If VisualizerDataGrid.Columns([option].Key).HeaderCell.Style.BackColor <> SystemColors.ControlDark Then
                        VisualizerDataGrid.Columns([option].Key).HeaderCell.Style.BackColor = SystemColors.ControlDark
                    End If
                Else
                    If VisualizerDataGrid.Columns([option].Key).HeaderCell.Style.BackColor <> SystemColors.ControlLight Then
                        VisualizerDataGrid.Columns([option].Key).HeaderCell.Style.BackColor = SystemColors.ControlLight
                    End If
                End If
            Next

            'Select a row if necessary; then re-enable the controls for interaction.
            Dim rowIndex As Long = CLng(result(0))
            ' -1 is the no-selection value from InvokeDisplayUpdate; a row that is not on the
            ' loaded page gives IndexOf -1 and is left unselected.
            If rowIndex <> -1 Then
                VisualizerDataGrid.ClearSelection()
                Dim rowInd As Integer = DirectCast(Me.VisualizerDataGrid.DataSource, DataTable).Rows.IndexOf(DirectCast(Me.VisualizerDataGrid.DataSource, DataTable).Rows.Find(rowIndex))
                If rowInd <> -1 Then VisualizerDataGrid.Rows(rowInd).Selected = True
            End If
        End If
        ' Unlocks only at the end, so the user cannot start another query while the grid is being
        ' rebuilt.
        LockUI(False)
        RaiseEvent BackgroundOperationCompleted(Nothing)
    End Sub

    ''' <summary>
    ''' Builds the ORDER BY list from the active sorts in priority order and always ends with the
    ''' row index ascending. Rows with equal sort values therefore keep a fixed order, so paging,
    ''' row numbers and match page numbers agree. Sorting (A, DESC) gives '[A] DESC, [row index]
    ''' ASC', or 'I.[A] DESC, I.[row index] ASC' with alias I.
    ''' </summary>
    Private Function GenerateSortString(Optional tableAlias As String = "") As String
        Return String.Join(", ", Sorting.Where(Function(s) s.Item2 <> SortOptions.NotSorted).Concat(
            {New Tuple(Of String, String)(ManipulationLibrary.RowIndexColumnName, SortOptions.Ascending)}).Select(
                Function(s) If(String.IsNullOrEmpty(tableAlias), $"[{s.Item1}] {s.Item2}", $"{tableAlias}.[{s.Item1}] {s.Item2}")))
    End Function

    ''' <summary>
    ''' ASC and DESC are written straight into ORDER BY clauses; NotSorted is a marker that
    ''' GenerateSortString and the glyph refresh filter out.
    ''' </summary>
    Public Class SortOptions
        Public Const NotSorted As String = "NotSorted"
        Public Const Ascending As String = "ASC"
        Public Const Descending As String = "DESC"
    End Class

    ''' <summary>
    ''' Returns ' WHERE ...' joining the enumerated-list, manual-search and date filters with AND,
    ''' or an empty string when none is set. The parameter names written here must match the ones
    ''' AddFilterParameters adds, and both must get the same excludedColumnName.
    ''' </summary>
    Private Shared Function GenerateFilterString(fieldTypeMap As Dictionary(Of String, FilterFieldTypes), textFieldFilters As Dictionary(Of String, List(Of String)),
                                                 dateFieldFilters As Dictionary(Of String, Tuple(Of Date, Date)), blankValue As String, Optional excludedColumnName As String = Nothing) As String
        'Add filtering from simple enumerated lists (text and boolean fields).
        Dim filterListComponent As String = String.Join(" AND ", textFieldFilters.Where(Function(f)
                                                                                            Return fieldTypeMap(f.Key) = FilterFieldTypes.EnumeratedList AndAlso
                                                                                                f.Value IsNot Nothing AndAlso
                                                                                                (String.IsNullOrEmpty(excludedColumnName) OrElse f.Key <> excludedColumnName)
                                                                                        End Function).Select(
                                                                                            Function(f)
                                                                                                ' Parameter indexes follow positions in the full
                                                                                                ' value list and skip the blank marker, as
                                                                                                ' AddFilterParameters does, so the names agree;
                                                                                                ' values (blank marker, 'X', 'Y') for column C give
                                                                                                ' '(COALESCE([C], '') = '' OR [C] IN (@C_1, @C_2))'.
                                                                                                Dim parameterList As New List(Of String) 'Enumerate the parameters for each filter.
                                                                                                Dim includesBlank As Boolean = False
                                                                                                For i As Integer = 0 To f.Value.Count - 1
                                                                                                    If f.Value(i) = blankValue Then
                                                                                                        includesBlank = True
                                                                                                    Else
                                                                                                        parameterList.Add($"@{f.Key}_{i}")
                                                                                                    End If
                                                                                                Next
                                                                                                Dim sqlStr As String
                                                                                                If includesBlank Then
                                                                                                    sqlStr = $"(COALESCE([{f.Key}], '') = '' OR [{f.Key}] IN ({String.Join(", ", parameterList)}))"
                                                                                                Else
                                                                                                    sqlStr = $"[{f.Key}] IN ({String.Join(", ", parameterList)})"
                                                                                                End If
                                                                                                Return sqlStr
                                                                                            End Function))
        'Add filtering from manual searches.
        Dim filterManualSearchComponent As String = String.Join(" AND ", textFieldFilters.Where(
                                                                    Function(f)
                                                                        Return fieldTypeMap(f.Key) = FilterFieldTypes.ManualSearchOnly AndAlso
                                                                            f.Value IsNot Nothing AndAlso
                                                                            (String.IsNullOrEmpty(excludedColumnName) OrElse f.Key <> excludedColumnName)
                                                                    End Function).Select(
                                                                        Function(f)
                                                                            ' Each typed term becomes one UPPER([column]) LIKE
                                                                            ' @column_M_i test, with an ESCAPE parameter named
                                                                            ' @column_M_i_ESC when LikeEscapeRequired reports
                                                                            ' the term needs one. Terms are joined with OR, and
                                                                            ' the blank marker adds an empty-or-NULL test.
                                                                            Dim parameterList As New List(Of Tuple(Of String, String)) 'Enumerate the parameters for each filter.
                                                                            Dim includesBlank As Boolean = False
                                                                            For i As Integer = 0 To f.Value.Count - 1
                                                                                If f.Value(i) = blankValue Then
                                                                                    includesBlank = True
                                                                                Else
                                                                                    Dim likeEscapeChar As String = String.Empty
                                                                                    Dim compareString As String = f.Value(i)
                                                                                    If LikeEscapeRequired(compareString) Then
                                                                                        likeEscapeChar = $"@{f.Key}_M_{i}_ESC"
                                                                                    End If
                                                                                    parameterList.Add(New Tuple(Of String, String)($"@{f.Key}_M_{i}", likeEscapeChar))
                                                                                End If
                                                                            Next
                                                                            If includesBlank Then
                                                                                ' The whole OR group is wrapped in parentheses
                                                                                ' afterwards, so it combines correctly with the AND
                                                                                ' between columns.
                                                                                Return $"{String.Join(" OR ", parameterList.Select(Function(p) $"UPPER([{f.Key}]) LIKE {p.Item1}{If(Not String.IsNullOrEmpty(p.Item2), $" ESCAPE {p.Item2}", String.Empty)}").Concat({$"COALESCE([{f.Key}], '') = ''"}))}"
                                                                            Else
                                                                                Return $"{String.Join(" OR ", parameterList.Select(Function(p) $"UPPER([{f.Key}]) LIKE {p.Item1}{If(Not String.IsNullOrEmpty(p.Item2), $" ESCAPE {p.Item2}", String.Empty)}"))}"
                                                                            End If
                                                                        End Function).Select(Function(searchString) $"({searchString})"))

        'Add filtering from date fields.
        Dim filterDateComponent As String = String.Join(" AND ", dateFieldFilters.Where(Function(f) f.Value.Item1 <> Nothing OrElse f.Value.Item2 <> Nothing).Select(
                                                           Function(f)
                                                               ' The start bound is inclusive and the end bound
                                                               ' exclusive; AddFilterParameters binds the end date
                                                               ' plus one day, so the whole end day is included.
                                                               Dim c As String = String.Empty
                                                               If f.Value.Item1 <> Nothing Then c = $"[{f.Key}] >= @{f.Key}_Start"
                                                               If f.Value.Item2 <> Nothing Then
                                                                   If Not String.IsNullOrEmpty(c) Then c = $"{c} AND "
                                                                   c = $"{c}[{f.Key}] < @{f.Key}_End"
                                                               End If
                                                               Return c
                                                           End Function))
        ' Empty components are dropped before joining, so no dangling AND appears.
        Dim filterString As String = String.Join(" AND ", {filterListComponent, filterManualSearchComponent, filterDateComponent}.Where(Function(s) Not String.IsNullOrEmpty(s)))
        If String.IsNullOrEmpty(filterString) Then
            filterString = String.Empty
        Else
            filterString = $" WHERE {filterString}"
        End If
        Return filterString
    End Function

    'Adds parameters to the filters.
    'The param excludedColumnName is used to exclude the currently selected column when displaying the selection form.
    Private Shared Sub AddFilterParameters(commands As SQLiteCommand(), fieldTypeMap As Dictionary(Of String, FilterFieldTypes), textFieldFilters As Dictionary(Of String, List(Of String)),
                                           dateFieldFilters As Dictionary(Of String, Tuple(Of Date, Date)), blankValue As String, Optional excludedColumnName As String = Nothing)
        ' Each non-blank enumerated value gets one parameter, added to every command in the array
        ' so the count and page queries bind the same values.
        For Each textFilter As KeyValuePair(Of String, List(Of String)) In textFieldFilters.Where(Function(f)
                                                                                                      Return fieldTypeMap(f.Key) = FilterFieldTypes.EnumeratedList AndAlso
                                                                                                           f.Value IsNot Nothing AndAlso
                                                                                                           (String.IsNullOrEmpty(excludedColumnName) OrElse f.Key <> excludedColumnName)
                                                                                                  End Function)
            For i As Integer = 0 To textFilter.Value.Count - 1
                If textFilter.Value(i) <> blankValue Then
                    ' Same name pattern as GenerateFilterString: column key, underscore, position
                    ' in the full list.
                    Dim queryParam As String = $"@{textFilter.Key}_{i}"
                    For Each cmd As SQLiteCommand In commands
                        cmd.Parameters.AddWithValue(queryParam, textFilter.Value(i))
                    Next
                End If
            Next
        Next

        For Each textFilter As KeyValuePair(Of String, List(Of String)) In textFieldFilters.Where(
            Function(f)
                Return fieldTypeMap(f.Key) = FilterFieldTypes.ManualSearchOnly AndAlso
                     f.Value IsNot Nothing AndAlso
                       (String.IsNullOrEmpty(excludedColumnName) OrElse f.Key <> excludedColumnName)
            End Function)
            For i As Integer = 0 To textFilter.Value.Count - 1
                If textFilter.Value(i) <> blankValue Then
                    ' The _M_ infix matches the names written by the manual-search branch of
                    ' GenerateFilterString.
                    Dim queryParam As String = $"@{textFilter.Key}_M_{i}"
                    For Each cmd As SQLiteCommand In commands
                        Dim likeEscapeChar As String = String.Empty
                        ' Terms are upper-cased before FormatLikeFilter because the filter
                        ' compares them against UPPER([column]).
                        Dim likeFilter As String = FormatLikeFilter(textFilter.Value(i).ToUpper, likeEscapeChar)
                        cmd.Parameters.AddWithValue(queryParam, likeFilter)
                        If Not String.IsNullOrEmpty(likeEscapeChar) Then
                            cmd.Parameters.AddWithValue($"{queryParam}_ESC", likeEscapeChar)
                        End If
                    Next
                End If
            Next
        Next

        For Each dateFilter As KeyValuePair(Of String, Tuple(Of Date, Date)) In dateFieldFilters.Where(Function(f) f.Value.Item1 <> Nothing OrElse f.Value.Item2 <> Nothing)
            'We need separate start and end parameters in this case.
            If dateFilter.Value.Item1 <> Nothing Then
                For Each cmd As SQLiteCommand In commands
                    cmd.Parameters.AddWithValue($"@{dateFilter.Key}_Start", dateFilter.Value.Item1)
                Next
            End If
            If dateFilter.Value.Item2 <> Nothing Then
                For Each cmd As SQLiteCommand In commands
                    ' The end bound moves one day later to pair with the < comparison, so a range
                    ' ending on day D covers all of day D.
                    cmd.Parameters.AddWithValue($"@{dateFilter.Key}_End", dateFilter.Value.Item2.AddDays(1))
                Next
            End If
        Next
    End Sub

    ''' <summary>
    ''' Lists, sorted ascending, the distinct values of a column among rows that pass every filter
    ''' except that column's own, so the list dialog offers values that still show rows under the
    ''' other filters.
    ''' </summary>
    Private Function GetDistinctValues(columnName As String) As List(Of String)
        Dim output As New List(Of String)
        ' Passing columnName as excludedColumnName leaves this column's own filter out of both the
        ' SQL and its parameters.
        Dim filterString As String = GenerateFilterString(Me.FieldTypeMap, Me.TextFieldFilters, Me.DateFieldFilters, Me.BlankValue, columnName)
        Using cmd As New SQLiteCommand($"SELECT DISTINCT [{columnName}] FROM [{AccessManipulationLibrary.IsolatesTableName}]{filterString} ORDER BY [{columnName}] ASC",
                                       Me.Connection)
            AddFilterParameters({cmd}, Me.FieldTypeMap, Me.TextFieldFilters, Me.DateFieldFilters, Me.BlankValue, columnName)
            Using reader As SQLiteDataReader = cmd.ExecuteReader
                While reader.Read
                    output.Add(NullSafeString(reader(columnName)))
                End While
            End Using
        End Using
        Return output
    End Function

    ''' <summary>
    ''' Enabled only while the UI is unlocked and at least one sort, text filter or date bound is
    ''' active.
    ''' </summary>
    Private Sub EnableDisableResetTableButton()
        ResetTableButton.Enabled = (Not UI_Locked) AndAlso (Sorting.Count > 0 OrElse TextFieldFilters.Any(Function(f) f.Value IsNot Nothing) OrElse DateFieldFilters.Any(Function(f) f.Value.Item1 <> Nothing OrElse f.Value.Item2 <> Nothing))
    End Sub

#End Region

End Class

' Lets the user map a list of local codes to one code chosen from a list of available code and
' description pairs. The constructor fills two DataTables and binds each to a grid. On load, the
' search box is prefilled from the first local code, and its TextChanged handler filters the
' available codes grid. Selecting exactly one available row copies its code and description into
' every local code row and briefly highlights those columns until the timer resets their style.
' Initialized and BlockRowUpdates keep that copy from running while the form is loading or the
' search is hiding rows, and RetrieveResults hands back a copy of the local codes table.
Imports System.Globalization
Public Class BacLinkDefineGenericCode
    Inherits FormTemplate

    Public Sub New(localCodes As List(Of String), availableCodes As List(Of Tuple(Of String, String)), translatedFieldDescription As String)
        InitializeComponent()
        Text = translatedFieldDescription
        LoadLocalCodesGrid(localCodes)
        LoadAvailableCodesGrid(availableCodes)
    End Sub

    ''' <summary>
    ''' These names are the DataTable column names. The grids generate their columns from the bound
    ''' tables, so the same names also index the grid columns, and renaming one here affects both.
    ''' </summary>
    Public Class ColumnNames
        Public Shared ReadOnly Property LocalCodeColumnHeader As String = "LocalCode"
        Public Shared ReadOnly Property CodeColumnHeader As String = "Code"
        Public Shared ReadOnly Property DescriptionColumnHeader As String = "Description"
    End Class

    Private Sub LoadForm(s As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Calls the resize handlers directly so the proportional widths apply to the freshly
        ' generated columns before any real resize happens.
        LocalCodesDataGrid_Resize(Me.LocalCodesDataGrid, New EventArgs())
        AvailableCodesDataGrid_Resize(Me.AvailableCodesDataGrid, New EventArgs())

        ' Reading Rows(0) requires at least one local code. Commas, periods and slashes become
        ' spaces, so each piece turns into a separate term when the search text is split on
        ' spaces.
        Dim firstLocalCode As String = DatabaseHelper.NullSafeString(LocalCodesDataGrid.Rows(0).Cells(ColumnNames.LocalCodeColumnHeader).Value).Replace(",", " ").Replace(".", " ").Replace("/", " ")
        ' When this changes the text, it raises TextChanged, which filters the grid. Because
        ' Initialized is still False, a row that the search selects does not yet copy its code
        ' into the local codes.
        SearchTextBox.Text = CodeLookup.DetermineInitialSearchString(firstLocalCode, AvailableCodesTable, ColumnNames.CodeColumnHeader, ColumnNames.DescriptionColumnHeader)

        ' Making sure we don't have any rows selected
        For Each row As DataGridViewRow In AvailableCodesDataGrid.SelectedRows
            ' These deselections raise SelectionChanged too, and they are ignored for the same
            ' reason, so every local code starts without a match.
            row.Selected = False
        Next

        ' EventHandler for removing alert color from grid rows
        AddHandler BackgroundColorTimer.Tick, AddressOf ResetMatchedCodeStyle

        ' From here on, selection changes in the available codes grid write into the local codes
        ' table.
        Initialized = True
    End Sub


    Protected Overrides Sub ApplyTranslations()
        OkButton.Text = TorroTec_Resources.Resources.OK1
        Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1

        SearchLabel.Text = TorroTec_Resources.Resources.Search
    End Sub

#Region "Property accessors"

    ''' <summary>
    ''' Guards AvailableCodesDataGrid_RowSelected so it does nothing until LoadForm has finished.
    ''' </summary>
    Private Property Initialized As Boolean = False

    Private BacLinkFields() As Type_ImportExportFields

    Private Property LocalCodesTable As New DataTable

    Private Property AvailableCodesTable As New DataTable

    ''' <summary>
    ''' Enabled when a code is copied into the local codes. Its tick, about 100 ms later, runs
    ''' ResetMatchedCodeStyle, which stops it again.
    ''' </summary>
    Private WithEvents BackgroundColorTimer As New Timer With {.Interval = 100}

    Private ReadOnly Property AlertColor As Color = SystemColors.Highlight

    Private ReadOnly Property ResetColor As Color = SystemColors.Window

    Private SyncObject As Object = New Object()

    ''' <summary>
    ''' True only while the search changes row visibility, so selection changes caused by filtering
    ''' are not taken as the user's choice.
    ''' </summary>
    Private BlockRowUpdates As Boolean = False


#End Region


#Region "Form control event handlers"

    Private Sub LocalCodesDataGrid_Resize(s As Object, e As EventArgs) Handles LocalCodesDataGrid.Resize
        Dim grid As DoubleBufferedDataGridView = DirectCast(s, DoubleBufferedDataGridView)
        If grid.Columns.Count > 0 Then
            ' Example: a usable width of 605 gives 605 \ 6 = 100 for the code column and 200 for
            ' the description. The local code column takes the remaining 305, so integer rounding
            ' leaves no unused strip.
            Dim totalWidth As Integer = grid.GetUsableGridWidth()

            Dim localCodeColumnWidth = totalWidth \ 6
            Dim codeWidth = localCodeColumnWidth
            Dim descriptionColumnWidth = 2 * localCodeColumnWidth
            Dim remainingSpace As Integer = totalWidth - codeWidth - descriptionColumnWidth

            If grid.Columns(ColumnNames.LocalCodeColumnHeader).Width <> remainingSpace Then grid.Columns(ColumnNames.LocalCodeColumnHeader).Width = remainingSpace
            If grid.Columns(ColumnNames.CodeColumnHeader).Width <> codeWidth Then grid.Columns(ColumnNames.CodeColumnHeader).Width = codeWidth
            If grid.Columns(ColumnNames.DescriptionColumnHeader).Width <> descriptionColumnWidth Then grid.Columns(ColumnNames.DescriptionColumnHeader).Width = descriptionColumnWidth
        End If
    End Sub


    Private Sub AvailableCodesDataGrid_Resize(s As Object, e As EventArgs) Handles AvailableCodesDataGrid.Resize
        Dim grid As DoubleBufferedDataGridView = DirectCast(s, DoubleBufferedDataGridView)
        If grid.Columns.Count > 0 Then
            Dim totalWidth As Integer = grid.GetUsableGridWidth()

            ' The code column gets a quarter and the description the rest; a usable width of 600
            ' gives 150 and 450.
            Dim codeColumnWidth = totalWidth \ 4
            Dim descriptionColumnWidth = totalWidth - codeColumnWidth

            If grid.Columns(ColumnNames.CodeColumnHeader).Width <> codeColumnWidth Then grid.Columns(ColumnNames.CodeColumnHeader).Width = codeColumnWidth
            If grid.Columns(ColumnNames.DescriptionColumnHeader).Width <> descriptionColumnWidth Then grid.Columns(ColumnNames.DescriptionColumnHeader).Width = descriptionColumnWidth
        End If
    End Sub


    Private Sub AvailableCodesDataGrid_RowSelected(s As Object, e As EventArgs) Handles AvailableCodesDataGrid.SelectionChanged
        If Initialized AndAlso Not BlockRowUpdates Then
            Dim grid As DoubleBufferedDataGridView = CType(s, DoubleBufferedDataGridView)

            ' A code is now selected
            ' Update all rows to be matched code
            Dim newCode As String
            Dim newDescription As String
            ' Any other count, including zero after ClearSelection, yields an empty code and
            ' description, which then clears the match from every local code row.
            If grid.SelectedRows.Count = 1 Then
                With grid.SelectedRows(0)
                    newCode = DatabaseHelper.NullSafeString(.Cells(ColumnNames.CodeColumnHeader).Value)
                    newDescription = DatabaseHelper.NullSafeString(.Cells(ColumnNames.DescriptionColumnHeader).Value)
                End With
            Else
                newCode = String.Empty
                newDescription = String.Empty
            End If

            ' Attaching alert color to the matched code columns to inform the user that they are updated
            If Not BackgroundColorTimer.Enabled AndAlso Not String.IsNullOrEmpty(newCode) Then
                BackgroundColorTimer.Enabled = True

                With LocalCodesDataGrid.Columns(ColumnNames.CodeColumnHeader).DefaultCellStyle
                    .BackColor = AlertColor
                    .SelectionBackColor = AlertColor
                    Dim oldFont As Font = .Font
                    ' The bold font is built from the form's own font, and the previous cell font
                    ' is disposed only after it has been replaced.
                    .Font = New Font(Font, FontStyle.Bold)
                    If oldFont IsNot Nothing Then oldFont.Dispose()
                End With

                With LocalCodesDataGrid.Columns(ColumnNames.DescriptionColumnHeader).DefaultCellStyle
                    .BackColor = AlertColor
                    .SelectionBackColor = AlertColor
                    Dim oldFont As Font = .Font
                    .Font = New Font(Font, FontStyle.Bold)
                    If oldFont IsNot Nothing Then oldFont.Dispose()
                End With
            End If


            ' Updating all rows in the local codes grid for manual match
            For Each row As DataGridViewRow In LocalCodesDataGrid.Rows
                ' Every local code row receives the same code, which is why OkButton_Click only
                ' checks the first row.
                row.Cells(ColumnNames.CodeColumnHeader).Value = newCode
                row.Cells(ColumnNames.DescriptionColumnHeader).Value = newDescription
            Next

            ' Marks the edited rows as unchanged; the values themselves stay and are what
            ' RetrieveResults copies.
            LocalCodesTable.AcceptChanges()
        End If
    End Sub


    Private Sub SearchTextBox_TextChanged(s As Object, e As EventArgs) Handles SearchTextBox.TextChanged
        Dim textBox As TextBox = DirectCast(s, TextBox)

        ' Get search terms - excluding white space
        Dim searchTerms As List(Of String) = textBox.Text.Split(" "c).Where(Function(str) Not String.IsNullOrWhiteSpace(str)).Distinct().ToList()

        ' unselect all rows and set current cell to null - this will avoid abrupt scroll to the top after search text change
        AvailableCodesDataGrid.ClearSelection()
        ' If a row was selected, the ClearSelection above raises SelectionChanged before
        ' BlockRowUpdates is set. A new search text therefore clears the previous match from the
        ' local codes unless the search ends with a single result that gets reselected.
        AvailableCodesDataGrid.CurrentCell = Nothing

        ' First row that contains characters
        Dim firstRelevantRowIndex As Integer = -1

        ' Number of rows that contain components of search terms
        Dim resultCount As Integer = 0

        ' Preventing the selection handler from updating the matched code while grid visibility is altered
        SyncLock SyncObject
            BlockRowUpdates = True

            ' Hide all rows that don't contain search string in code or description
            For Each availableCodesRow As DataGridViewRow In AvailableCodesDataGrid.Rows

                ' Get terms from code and description of the row
                Dim rowComponents As List(Of String) = String.Join(" ",
                                                                   New String() {
                                                                        DatabaseHelper.NullSafeString(availableCodesRow.Cells(ColumnNames.CodeColumnHeader).Value),
                                                                        DatabaseHelper.NullSafeString(availableCodesRow.Cells(ColumnNames.DescriptionColumnHeader).Value)
                                                                   }).
                                                                   Replace("(", String.Empty).
                                                                   Replace(")", String.Empty).
                                                                   Replace("-", " ").
                                                                   Replace("/", " ").
                                                                   Split(" "c).
                                                                   Distinct().ToList()

                ' Hide all rows that don't contain every search term
                Dim matches As Boolean = searchTerms.Count = 0 OrElse searchTerms.All(Function(searchTerm) rowComponents.Any(Function(rowComponent) (searchTerm.Length <= rowComponent.Length AndAlso String.Compare(rowComponent.Substring(0, searchTerm.Length), searchTerm, CultureInfo.CurrentCulture, System.Globalization.CompareOptions.IgnoreNonSpace Or CompareOptions.IgnoreCase) = 0)))
                AvailableCodesDataGrid.SetRowVisible(availableCodesRow, matches)

                ' A row stays visible only when every search term is a case- and
                ' accent-insensitive prefix of some word in its code or description. For example,
                ' "gluc ser" matches "Glucose (serum)" because the parentheses are removed first.
                ' The matches are counted from the search itself: Mono cannot hide the current
                ' row when it is the last one (SetRowVisible).
                If firstRelevantRowIndex = -1 AndAlso matches Then
                    firstRelevantRowIndex = availableCodesRow.Index
                End If

                If matches Then
                    resultCount += 1
                End If
            Next
            BlockRowUpdates = False
        End SyncLock

        ' Scroll to first relevant row
        If firstRelevantRowIndex <> -1 Then
            ' This only scrolls and selects nothing, so the local codes are not changed here.
            AvailableCodesDataGrid.FirstDisplayedScrollingRowIndex = firstRelevantRowIndex
        End If

        ' Select valid row
        If resultCount = 1 Then
            ' The first relevant row is the one match. Selecting it applies its code to every
            ' local code.
            AvailableCodesDataGrid.Rows(firstRelevantRowIndex).Selected = True
        End If

        ' Resizing columns
        AvailableCodesDataGrid_Resize(AvailableCodesDataGrid, New EventArgs)
    End Sub


    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        ' All rows share one code, so an empty code in the first row means nothing has been
        ' chosen. This also needs at least one local code row.
        If String.IsNullOrEmpty(DatabaseHelper.NullSafeString(LocalCodesTable.Rows(0).Item(ColumnNames.CodeColumnHeader))) Then
            MessageBox.Show(TorroTec_Resources.Resources.YouHaveNotYetSelectedACode, TorroTec_Resources.Resources.InvalidEntry, MessageBoxButtons.OK)
            ' None keeps the dialog open so the user can still choose a code.
            Me.DialogResult = DialogResult.None
        Else
            Me.DialogResult = DialogResult.OK
            Me.Close()
        End If
    End Sub


    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


#End Region

    Public Function RetrieveResults() As DataTable
        ' The copy carries the LocalCode, Code and Description columns with their data, so the
        ' caller gets a table separate from the one the grid is bound to.
        Return LocalCodesTable.Copy()
    End Function

    Private Sub LoadLocalCodesGrid(localCodes As List(Of String))
        With LocalCodesTable.Columns
            .Add(ColumnNames.LocalCodeColumnHeader, GetType(String))
            .Add(ColumnNames.CodeColumnHeader, GetType(String))
            .Add(ColumnNames.DescriptionColumnHeader, GetType(String))
        End With
        ' LocalCode is the primary key, so a duplicate local code makes Rows.Add throw.
        LocalCodesTable.PrimaryKey = {LocalCodesTable.Columns(ColumnNames.LocalCodeColumnHeader)}

        ' Creating a new row for each local code and adding it to table
        For Each localCode As String In localCodes
            Dim localCodeRow = LocalCodesTable.NewRow
            localCodeRow(ColumnNames.LocalCodeColumnHeader) = localCode
            LocalCodesTable.Rows.Add(localCodeRow)
        Next

        LocalCodesDataGrid.DataSource = LocalCodesTable

        With LocalCodesDataGrid
            .Columns(ColumnNames.LocalCodeColumnHeader).HeaderText = TorroTec_Resources.Resources.LocalCode
            ' The ampersand is an access-key marker in the resource text and is removed so it does
            ' not appear in the column header.
            .Columns(ColumnNames.CodeColumnHeader).HeaderText = TorroTec_Resources.Resources.CALNEVIOCode1.Replace("&", String.Empty)
            .Columns(ColumnNames.DescriptionColumnHeader).HeaderText = TorroTec_Resources.Resources.Name
        End With
    End Sub

    Private Sub LoadAvailableCodesGrid(availableCodes As List(Of Tuple(Of String, String)))

        With AvailableCodesTable.Columns
            .Add(ColumnNames.CodeColumnHeader, GetType(String))
            .Add(ColumnNames.DescriptionColumnHeader, GetType(String))
        End With

        ' Creating a new row for each available code and adding it to table
        For Each availableCode As Tuple(Of String, String) In availableCodes
            ' Pairs with an empty code or an empty description are left out of the grid.
            If String.IsNullOrEmpty(availableCode.Item1) OrElse String.IsNullOrEmpty(availableCode.Item2) Then Continue For
            Dim row = AvailableCodesTable.NewRow
            row(ColumnNames.CodeColumnHeader) = availableCode.Item1
            row(ColumnNames.DescriptionColumnHeader) = availableCode.Item2
            AvailableCodesTable.Rows.Add(row)
        Next

        AvailableCodesDataGrid.DataSource = AvailableCodesTable

        With AvailableCodesDataGrid
            .Columns(ColumnNames.CodeColumnHeader).HeaderText = TorroTec_Resources.Resources.CALNEVIOCode1.Replace("&", String.Empty)
            .Columns(ColumnNames.DescriptionColumnHeader).HeaderText = TorroTec_Resources.Resources.Name
            ' The bound rows appear ordered by description, so the first match that the search
            ' finds and scrolls to is the first one in that order.
            .Sort(.Columns(ColumnNames.DescriptionColumnHeader), ComponentModel.ListSortDirection.Ascending)
        End With
    End Sub

    Private Sub ResetMatchedCodeStyle()
        Try
            ' Stopping first makes each highlight reset run once. The method takes no parameters,
            ' yet it is attached to Tick through Visual Basic's relaxed delegate conversion.
            BackgroundColorTimer.Stop()
            For Each Style As DataGridViewCellStyle In {LocalCodesDataGrid.Columns(ColumnNames.CodeColumnHeader).DefaultCellStyle, LocalCodesDataGrid.Columns(ColumnNames.DescriptionColumnHeader).DefaultCellStyle}
                With Style
                    .BackColor = ResetColor
                    .SelectionBackColor = ResetColor
                    Dim oldFont As Font = .Font
                    ' Restores the form's font in regular weight and disposes the bold one that
                    ' the selection handler created.
                    .Font = New Font(Font, FontStyle.Regular)
                    If oldFont IsNot Nothing Then oldFont.Dispose()
                End With
            Next
        Catch nuEx As NullReferenceException

        End Try

    End Sub
End Class

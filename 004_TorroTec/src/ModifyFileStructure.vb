' Lets the user view and change the field layout of a SQLite or dBASE data file, then save it as a
' new file of the same kind. The constructor builds an empty grid table and disables the controls.
' The form's Load event starts a short timer whose tick reads the file's fields into that table
' and then enables the controls. The move buttons, Edit Table and the cell validators change only
' the in-memory table. Save As then builds a new schema from the rows not marked for deletion and
' copies every record into it, reading each value under its original name and writing it under the
' new one.
Imports System.Data.SQLite
Imports System.IO
Imports System.Text.RegularExpressions
Imports TorroTec.dBASE_Library
Imports TorroTec.DataManipulation

Public Class ModifyFileStructure : Inherits FormTemplate

    ' ---Class constants---
    Private Class ColumnNames 'Data table
        Public Const FieldNumber As String = "FieldNumber"
        Public Const Description As String = "Description"
        Public Const DataType As String = "DataType"
        Public Const FieldName As String = "FieldName"
        Public Const FieldLength As String = "FieldLength"
        Public Const DeleteField As String = "DeleteField"
        Public Const OriginalColumnName As String = "OriginalColumnName"
    End Class
    ''' <summary>
    ''' A name must start with a letter, be followed by letters, digits or underscores, and be at
    ''' least two characters long. For example "ab_1" matches, while "a" and "1ab" do not.
    ''' </summary>
    Private Shared ReadOnly ValidColumnName As New Regex("^[A-Za-z][A-Za-z0-9_]+$", RegexOptions.Compiled)

    ' ---Instance variables---
    Private FieldDataTable As DataTable
    ''' <summary>
    ''' Lookup table of field names and descriptions, searched by GetDescriptionFromConfiguration on
    ''' its FIELD_NAME and FIELD_DESC columns.
    ''' </summary>
    Private ReadOnly MasterFieldList As DataTable
    ''' <summary>
    ''' Fires once after Load, then LoadFileDataFields turns it off again, so the field list is read
    ''' after the form has been shown.
    ''' </summary>
    Private ReadOnly LoadDelayTimer As Timer = New Timer With {.Interval = 10}

    ''' <summary>
    ''' Values passed in are stored in the read-only properties through their backing fields. The
    ''' controls stay disabled until LoadFileDataFields has filled the grid.
    ''' </summary>
    Public Sub New(mappedInfo As FileName, masterFieldList_ As DataTable, labName As String, labCode As String, dBaseEncoding_ As Text.Encoding)

        'This call is required by the Windows Form Designer
        InitializeComponent()

        ' ---Class constructor---
        _TargetFile = mappedInfo
        MasterFieldList = masterFieldList_
        _LaboratoryName = labName
        _LaboratoryCode = labCode
        _dBaseEncoding = dBaseEncoding_

        FormControls(False)

        SetupDataGrid()

    End Sub

    Protected Overrides Sub ApplyTranslations()

        Text = TorroTec_Resources.Resources.ModifyDataFileStructure
        ' Path and name are joined with no separator, the same way Save As joins them when it
        ' checks for the source file.
        FileNameLabel.Text = String.Format("{0} = {1}{2}", TorroTec_Resources.Resources.FileName, TargetFile.DisplayPath, TargetFile.DisplayName)
        MoveUpButton.Text = TorroTec_Resources.Resources.MoveUp1
        MoveDownButton.Text = TorroTec_Resources.Resources.MoveDown1
        EditTableButton.Text = TorroTec_Resources.Resources.EditTable1
        SaveAsButton.Text = TorroTec_Resources.Resources.SaveAs1
        Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1

    End Sub

    ''' <summary>
    ''' Only the timer is started here, so the form can paint before the file is opened and read.
    ''' </summary>
    Private Sub LoadDataFields(s As Object, e As EventArgs) Handles Me.Load

        Cursor = Cursors.WaitCursor 'Set here in case it has not taken effect

        ' ---Give the rest of the form time to load---
        AddHandler LoadDelayTimer.Tick, Sub() LoadFileDataFields()
        LoadDelayTimer.Enabled = True

    End Sub

    ''' <summary>
    ''' Source file; FilePath plus FileName is the path that is opened, while DisplayPath plus
    ''' DisplayName is what the user sees and what Save As compares against.
    ''' </summary>
    Private ReadOnly Property TargetFile As FileName
    Private ReadOnly Property LaboratoryName As String
    Private ReadOnly Property LaboratoryCode As String
    ''' <summary>
    ''' Stays False until the rows are loaded; Resize and CellValidating do nothing before then.
    ''' </summary>
    Private Property Initialized As Boolean = False
    ''' <summary>
    ''' Becomes True on the first Edit Table click, after which FormControls never enables that
    ''' button again.
    ''' </summary>
    Private Property TableEditsEnabled As Boolean = False

    Private ReadOnly Property dBaseEncoding As Text.Encoding

    Private Sub FieldDataGrid_Resize(s As Object, e As EventArgs) Handles FieldDataGrid.Resize

        ' The grid can be resized before any rows are loaded; LoadFileDataFields calls this method
        ' itself once Initialized is set.
        If Initialized Then

            Dim targetGrid As DoubleBufferedDataGridView = DirectCast(s, DoubleBufferedDataGridView)

            Dim usableWidth As Integer = targetGrid.GetUsableGridWidth()

            ' The width is split into seven equal units: Description takes two units, four other
            ' columns take one each, and Delete Field takes what is left. With 703 pixels, a unit
            ' is 100 and the last column is 703 - 600 = 103, so the remainder from the integer
            ' division is not lost.
            Dim standardColumnWidth As Integer = usableWidth \ 7
            Dim lastColumnWidth As Integer = usableWidth - 6 * standardColumnWidth

            ' A width is written only when it differs, so a resize that leaves the layout
            ' unchanged changes no column.
            If Not targetGrid.Columns(ColumnNames.FieldNumber).Width = standardColumnWidth Then targetGrid.Columns(ColumnNames.FieldNumber).Width = standardColumnWidth
            If Not targetGrid.Columns(ColumnNames.Description).Width = 2 * standardColumnWidth Then targetGrid.Columns(ColumnNames.Description).Width = 2 * standardColumnWidth
            If Not targetGrid.Columns(ColumnNames.DataType).Width = standardColumnWidth Then targetGrid.Columns(ColumnNames.DataType).Width = standardColumnWidth
            If Not targetGrid.Columns(ColumnNames.FieldName).Width = standardColumnWidth Then targetGrid.Columns(ColumnNames.FieldName).Width = standardColumnWidth
            If Not targetGrid.Columns(ColumnNames.FieldLength).Width = standardColumnWidth Then targetGrid.Columns(ColumnNames.FieldLength).Width = standardColumnWidth
            If Not targetGrid.Columns(ColumnNames.DeleteField).Width = lastColumnWidth Then targetGrid.Columns(ColumnNames.DeleteField).Width = lastColumnWidth

        End If

    End Sub

    Private Sub MoveUpButton_Click(sender As Object, e As EventArgs) Handles MoveUpButton.Click

        Dim selectedCells As DataGridViewSelectedCellCollection = FieldDataGrid.SelectedCells
        ' Only the first selected cell is used, so one row moves per click.
        If selectedCells.Count > 0 Then
            Dim selectedCell As DataGridViewCell = selectedCells(0)
            Dim row As Integer = selectedCell.RowIndex
            Dim column As Integer = selectedCell.ColumnIndex
            ' The row is rebuilt as a copy, and field numbers stay equal to position + 1. For
            ' example, with row index 2 (field 3) selected, the copy gets 2, the row above (index
            ' 1) gets 3, the original is removed and the copy is inserted at index 1.
            If row > 0 Then 'Not in the first row
                'Create a new row (do not add it yet)
                Dim newRow As DataRow = FieldDataTable.NewRow()

                'Copy the selected row to the new row
                Dim selectedRow As DataRow = FieldDataTable.Rows(row)
                For Each c As DataColumn In selectedRow.Table.Columns
                    newRow(c.ColumnName) = selectedRow(c.ColumnName)
                Next
                ' The selected row moves to index row - 1, whose 1-based number is row.
                newRow(ColumnNames.FieldNumber) = row 'The new field number

                'Set the field number in the row above to the current row number
                FieldDataTable.Rows(row - 1)(ColumnNames.FieldNumber) = row + 1

                'Remove the old row and insert the new row
                FieldDataTable.Rows.Remove(selectedRow)
                FieldDataTable.Rows.InsertAt(newRow, row - 1)
                ' The highlight is reapplied to the same column in the row's new position, so
                ' repeated clicks keep moving the same field.
                FieldDataGrid.Rows(row - 1).Cells(column).Selected = True 'This gives the selected row the proper highlighting

            End If
        End If

    End Sub

    Private Sub MoveDownButton_Click(sender As Object, e As EventArgs) Handles MoveDownButton.Click

        Dim selectedCells As DataGridViewSelectedCellCollection = FieldDataGrid.SelectedCells
        If selectedCells.Count > 0 Then
            Dim selectedCell As DataGridViewCell = selectedCells(0)
            Dim row As Integer = selectedCell.RowIndex
            Dim column As Integer = selectedCell.ColumnIndex
            ' Mirror of MoveUpButton_Click. With row index 0 selected, the copy gets number 2, the
            ' row below gets 1, and the copy is inserted at index 1 after the original is removed.
            If row < FieldDataGrid.RowCount - 1 Then 'Not in the last row
                'Create a new row (do not add it yet)
                Dim newRow As DataRow = FieldDataTable.NewRow()

                'Copy the selected row to the new row
                Dim selectedRow As DataRow = FieldDataTable.Rows(row)
                For Each c As DataColumn In selectedRow.Table.Columns
                    newRow(c.ColumnName) = selectedRow(c.ColumnName)
                Next
                newRow(ColumnNames.FieldNumber) = row + 2 'The new field number

                'Set the field number in the row below to the current row number
                FieldDataTable.Rows(row + 1)(ColumnNames.FieldNumber) = row + 1

                'Remove the old row and insert the new row
                FieldDataTable.Rows.Remove(selectedRow)
                FieldDataTable.Rows.InsertAt(newRow, row + 1)
                FieldDataGrid.Rows(row + 1).Cells(column).Selected = True 'This gives the selected row the proper highlighting

            End If
        End If

    End Sub

    Private Sub EditTableButton_Click(sender As Object, e As EventArgs) Handles EditTableButton.Click

        ' Only Field Name and Field Length become editable; Description, Type and Field Number
        ' stay read-only.
        EditTableButton.Enabled = False
        TableEditsEnabled = True

        FieldDataGrid.Columns(ColumnNames.FieldName).ReadOnly = False
        FieldDataGrid.Columns(ColumnNames.FieldLength).ReadOnly = False

    End Sub

    ''' <summary>
    ''' Checks Field Length and Field Name edits before the grid commits them. Setting e.Cancel
    ''' keeps the cell in edit mode until a valid value is typed or the edit is escaped.
    ''' </summary>
    Private Sub FieldDataGrid_TextChanged(s As Object, e As DataGridViewCellValidatingEventArgs) Handles FieldDataGrid.CellValidating

        If Initialized Then

            If FieldDataTable.Columns(e.ColumnIndex).ColumnName = ColumnNames.FieldLength Then

                ' Mono hands the number itself, not its text, as the formatted value.
                Dim newLength As String = Convert.ToString(e.FormattedValue).Trim
                Dim dataType As String = NullSafeString(FieldDataTable.Rows(e.RowIndex)(ColumnNames.DataType))

                ' Text lengths from 1 to 200 are accepted. Above 200 the user gets the
                ' maximum-length message. Zero, negative and non-numeric entries fall through to
                ' the generic invalid-entry error below. For example "250" shows the limit
                ' message, while "0" and "abc" show InvalidEntry.
                If dataType = TorroTec_Resources.Resources.Text Then ' ---Text field
                    Dim length As Integer

                    If Integer.TryParse(newLength, length) Then
                        If length >= 1 AndAlso length <= 200 Then ' ---OK
                            Exit Sub
                        ElseIf length > 200 Then
                            System.Media.SystemSounds.Exclamation.Play()
                            Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.TheMaximumLengthIs200Characters)
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If

                ElseIf dataType = TorroTec_Resources.Resources.Date_ OrElse dataType = TorroTec_Resources.Resources.Number Then
                    If Not String.IsNullOrEmpty(newLength) Then
                        System.Media.SystemSounds.Exclamation.Play()
                        Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.FixedValue)
                    End If
                    FieldDataTable.Rows(e.RowIndex)(ColumnNames.FieldLength) = DBNull.Value
                    Exit Sub
                End If

                ' ---Error
                System.Media.SystemSounds.Exclamation.Play()
                Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.InvalidEntry)
                e.Cancel = True

            ElseIf FieldDataTable.Columns(e.ColumnIndex).ColumnName = ColumnNames.FieldName Then

                ' A blank name is rejected. Otherwise spaces inside the name become underscores
                ' before the pattern check, so " my field" is tested as "my_field".
                Dim newValue As String = NullSafeString(e.FormattedValue).Trim

                If newValue.Length > 0 Then
                    ' ---Replace spaces with underscores
                    newValue = newValue.Replace(" ", "_")
                    ' ---Check that the name contains only valid characters
                    If ValidColumnName.IsMatch(newValue) Then
                        ' The cleaned name is written back only when trimming or replacing spaces
                        ' changed it. The grid then commits the edit as typed, so CellEndEdit
                        ' writes it back again.
                        If Not newValue = NullSafeString(e.FormattedValue) Then
                            FieldDataTable.Rows(e.RowIndex)(ColumnNames.FieldName) = newValue
                        End If
                        Exit Sub
                    End If
                End If

                ' ---Error
                System.Media.SystemSounds.Exclamation.Play()
                Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.InvalidEntry)
                e.Cancel = True

            End If

        End If

    End Sub

    ''' <summary>
    ''' Runs whether or not Initialized is set. For example, a committed "my field" is stored as
    ''' "my_field", so the saved schema never holds the raw typed text.
    ''' </summary>
    Private Sub FieldDataGrid_CellEndEdit(s As Object, e As DataGridViewCellEventArgs) Handles FieldDataGrid.CellEndEdit

        ' A validated name is cleaned as in CellValidating, after the grid has committed it.
        If FieldDataTable.Columns(e.ColumnIndex).ColumnName = ColumnNames.FieldName Then
            FieldDataTable.Rows(e.RowIndex)(ColumnNames.FieldName) = NullSafeString(FieldDataTable.Rows(e.RowIndex)(ColumnNames.FieldName)).Trim.Replace(" ", "_")
        End If

    End Sub

    ''' <summary>
    ''' Turns the action buttons and the grid on or off together. The Cancel button is not in the
    ''' list, so it stays usable while loading and saving.
    ''' </summary>
    Private Sub FormControls(enabled As Boolean)

        Dim controlList() As Control = New Control() {MoveUpButton, MoveDownButton, EditTableButton, FieldDataGrid, SaveAsButton}
        For Each c As Control In controlList
            ' The button is matched by its control Name, which must equal the field name for the
            ' check to find it.
            If c.Name = NameOf(EditTableButton) Then
                If TableEditsEnabled Then ' ---Don't enable it again if was already clicked
                    c.Enabled = False
                    Continue For
                End If
            End If
            c.Enabled = enabled
        Next

    End Sub

    Private Sub SetupDataGrid()

        ' ---Create a datatable to show and edit the field names
        FieldDataTable = New DataTable
        FieldDataTable.Columns.AddRange(New DataColumn() {New DataColumn(ColumnNames.FieldNumber, GetType(Integer)),
                                                          New DataColumn(ColumnNames.Description, GetType(String)),
                                                          New DataColumn(ColumnNames.DataType, GetType(String)),
                                                          New DataColumn(ColumnNames.FieldName, GetType(String)),
                                                          New DataColumn(ColumnNames.FieldLength, GetType(Integer)),
                                                          New DataColumn(ColumnNames.DeleteField, GetType(Boolean)),
                                                          New DataColumn(ColumnNames.OriginalColumnName, GetType(String))})

        ' ---Set up the data grid
        FieldDataGrid.DataSource = FieldDataTable
        FieldDataGrid.Columns(ColumnNames.FieldNumber).HeaderText = TorroTec_Resources.Resources.FieldNumber
        FieldDataGrid.Columns(ColumnNames.Description).HeaderText = TorroTec_Resources.Resources.Description
        FieldDataGrid.Columns(ColumnNames.DataType).HeaderText = TorroTec_Resources.Resources.Type
        FieldDataGrid.Columns(ColumnNames.FieldName).HeaderText = TorroTec_Resources.Resources.FieldName
        ' Limits typed names to 10 characters; trimming and replacing spaces happen afterwards in
        ' the validators.
        CType(FieldDataGrid.Columns(ColumnNames.FieldName), DataGridViewTextBoxColumn).MaxInputLength = 10
        FieldDataGrid.Columns(ColumnNames.FieldLength).HeaderText = TorroTec_Resources.Resources.Length
        FieldDataGrid.Columns(ColumnNames.DeleteField).HeaderText = TorroTec_Resources.Resources.DeleteField
        FieldDataGrid.Columns(ColumnNames.OriginalColumnName).Visible = False

        ' ---Format the columns
        For Each c As DataGridViewColumn In FieldDataGrid.Columns
            ' Sorting is disabled because row order is the field order. The move buttons index
            ' rows by position, and Save As writes the fields in row order.
            c.SortMode = DataGridViewColumnSortMode.NotSortable
            c.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            ' Only Delete Field starts editable; EditTableButton_Click later unlocks Field Name
            ' and Field Length.
            If Not c.Name = ColumnNames.DeleteField Then c.ReadOnly = True
            If Not c.Name = ColumnNames.Description AndAlso Not c.Name = ColumnNames.FieldName Then c.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Next

    End Sub

    Private Sub LoadFileDataFields()

        ' Turned off first so the tick handler runs only once.
        LoadDelayTimer.Enabled = False

        ' ---Get the table schema
        Dim schema As List(Of KeyValuePair(Of String, dBASE_Field))
        ' A SQLite file is read from its IsolatesTableName table; any other file is opened with
        ' the dBASE reader in the form's encoding.
        If IsSQLite(TargetFile.FileName) Then
            Using dbConnection As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(TargetFile.FilePath & TargetFile.FileName, False))
                dbConnection.Open()
                schema = SQLite_Database.GetTableSchema(dbConnection, AccessManipulationLibrary.IsolatesTableName, True)
            End Using
        Else
            Using dbFile As New Reader(TargetFile.FilePath & TargetFile.FileName, dBaseEncoding, Nothing, False, False, Nothing)
                schema = ConvertDataFieldRepresentation(dbFile.Fields)
            End Using
        End If

        ' ---Add the data fields
        For i As Integer = 0 To schema.Count - 1

            Dim newRow As DataRow = FieldDataTable.NewRow()

            ' --- Add the field to the table
            Dim fieldName As String = schema(i).Key
            ' Falls back to the field name itself when the master list has no description for it.
            Dim description As String = GetDescriptionFromConfiguration(fieldName)
            newRow(ColumnNames.FieldNumber) = i + 1
            newRow(ColumnNames.Description) = DynamicTranslator.DataField(description)

            ' Only text fields get a length. Date and the listed numeric types leave Field Length
            ' empty. Any other type is shown as Unknown, and Save As later writes Unknown fields
            ' as text.
            Select Case schema(i).Value.FieldType
                Case GetType(String)
                    newRow(ColumnNames.DataType) = TorroTec_Resources.Resources.Text
                    newRow(ColumnNames.FieldLength) = schema(i).Value.MaxStringLength
                Case GetType(DateTime)
                    newRow(ColumnNames.DataType) = TorroTec_Resources.Resources.Date_
                Case GetType(Decimal), GetType(Double), GetType(Integer), GetType(Long), GetType(Single)
                    newRow(ColumnNames.DataType) = TorroTec_Resources.Resources.Number
                Case Else
                    newRow(ColumnNames.DataType) = TorroTec_Resources.Resources.Unknown
            End Select
            newRow(ColumnNames.FieldName) = fieldName
            ' The same name goes into the editable column and the hidden one; only FieldName
            ' changes on later edits.
            newRow(ColumnNames.OriginalColumnName) = fieldName

            ' ---Add the new row to the table
            FieldDataTable.Rows.Add(newRow)

        Next

        ' ---Change the cursor back
        Cursor = Cursors.Arrow

        ' ---Enable controls and update grid
        FormControls(True)
        Initialized = True
        FieldDataGrid_Resize(FieldDataGrid, New EventArgs)

    End Sub

    ''' <summary>
    ''' Returns the first non-empty description in the master list for this field name, or the field
    ''' name when none matches. The term is escaped before it goes into the RowFilter expression,
    ''' because the name is placed inside quotes.
    ''' </summary>
    Private Function GetDescriptionFromConfiguration(dBaseFieldName As String) As String

        Using fourCharacterCodesView As New DataView(MasterFieldList)
            fourCharacterCodesView.RowFilter = String.Format("[FIELD_NAME] = '{0}' AND [FIELD_DESC] <> ''", EscapeRowFilterTerm(dBaseFieldName))
            If fourCharacterCodesView.Count > 0 Then
                Dim r As DataRow = fourCharacterCodesView(0).Row
                Dim description As String = NullSafeString(r("FIELD_DESC"))
                Return description
            End If
        End Using

        Return dBaseFieldName

    End Function

    Private Sub SaveAsButton_Click(sender As Object, e As EventArgs) Handles SaveAsButton.Click

        ' ---Let the user specify the new file name
        Dim filter As String
        Dim newFilePath As String
        ' The output kind follows the source. SQLite sources get a .sqlite filter, and others get
        ' the laboratory's own extension plus .DBF.
        If IsSQLite(TargetFile.DisplayName) Then
            filter = String.Format("CALNEVIO {0} (*.sqlite)|*.sqlite", TorroTec_Resources.NonTranslatedResources.SQLite)
        Else
            filter = String.Format("{0} (*.{1})|*.{1}|dBASE (*.DBF)|*.DBF", LaboratoryName, LaboratoryCode)
        End If
        Using saveDialog As New SaveFileDialog
            saveDialog.OverwritePrompt = True
            saveDialog.Filter = filter
            If IsSQLite(TargetFile.DisplayName) Then
                saveDialog.DefaultExt = "sqlite"
            Else
                saveDialog.DefaultExt = "dbf"
            End If
            saveDialog.AddExtension = True
            If saveDialog.ShowDialog() = DialogResult.OK Then
                newFilePath = saveDialog.FileName
            Else
                Exit Sub
            End If
        End Using

        ' Comparison is case-insensitive. Writing over the source is refused because the copy
        ' reads from it while writing.
        If newFilePath.ToUpperInvariant = String.Concat(TargetFile.DisplayPath, TargetFile.DisplayName).ToUpperInvariant Then
            Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.PleaseChooseADifferentFileName)
            Exit Sub
        End If

        ' Checks that the source and the output are both SQLite or both not SQLite; a file cannot
        ' be converted from one kind to the other here.
        If Not IsSQLite(TargetFile.DisplayName) = IsSQLite(newFilePath) Then
            Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.PleaseChooseAnotherOutputFileType)
            Exit Sub
        End If

        FormControls(False)

        Cursor = Cursors.WaitCursor

        FieldDataTable.AcceptChanges() 'If a field name edit was the last thing done, the original column name would not have been updated

        ' ---Loop through and build a new table schema
        Using view As New DataView(FieldDataTable)
            ' Rows whose Delete Field is unset or unchecked are kept; a checked row drops that
            ' field from the new file.
            view.RowFilter = String.Format("[{0}] IS NULL OR [{0}] = False", ColumnNames.DeleteField)

            If view.Count > 0 Then

                ' Each entry holds the original name, the new name and the new field definition.
                ' The copy steps use it to move values from old columns to new ones.
                Dim columnDataMap As New List(Of Tuple(Of String, String, dBASE_Field))
                Dim newSchema As New List(Of KeyValuePair(Of String, dBASE_Field))
                For Each r As DataRowView In view
                    ' ---Assign the field type based on what the user specified in the grid
                    Dim fieldType As Type = GetType(String)
                    ' An empty length becomes 0. Rows that are neither Date nor Number, including
                    ' Unknown ones, are written as text fields with this length.
                    Dim length As Integer = NullSafeInt(r(ColumnNames.FieldLength), 0)
                    Dim numDigits As UInt16 = 0
                    Dim fracDigits As UInt16 = 0
                    Select Case NullSafeString(r(ColumnNames.DataType))
                        Case TorroTec_Resources.Resources.Date_
                            fieldType = GetType(DateTime)
                        Case TorroTec_Resources.Resources.Number
                            ' Number fields are written with 20 digits, 5 of them after the
                            ' decimal point, whatever numeric type they had in the source.
                            fieldType = GetType(Integer)
                            numDigits = 20
                            fracDigits = 5
                        Case Else
                    End Select
                    Dim fieldName As String = NullSafeString(r(ColumnNames.FieldName))
                    Dim originalFieldName As String = NullSafeString(r(ColumnNames.OriginalColumnName))
                    Dim seniorField As New dBASE_Field(fieldType, length, numDigits, fracDigits)
                    newSchema.Add(New KeyValuePair(Of String, dBASE_Field)(fieldName, seniorField))
                    columnDataMap.Add(New Tuple(Of String, String, dBASE_Field)(originalFieldName, fieldName, seniorField))
                Next

                If IsSQLite(newFilePath) Then

                    If File.Exists(newFilePath) Then File.Delete(newFilePath) 'Will prompt user if about to delete

                    ' ---Create the new empty file
                    SQLite_Database.CreateDatabase(newFilePath)

                    ' ---Create the table
                    SQLite_Database.CreateSQLiteTableDef(newFilePath, AccessManipulationLibrary.IsolatesTableName, newSchema)

                    ' ---Write the records
                    Dim newColumns As String = String.Join(", ", columnDataMap.Select(Function(f)
                                                                                          If f.Item3.FieldType Is GetType(String) Then
                                                                                              Return String.Format("SUBSTR([{0}], 1, {1}) AS [{2}]", f.Item1.Replace("]", "]]"), f.Item3.MaxStringLength, f.Item2.Replace("]", "]]"))
                                                                                          End If
                                                                                          Return String.Format("[{0}] AS [{1}]", f.Item1.Replace("]", "]]"), f.Item2.Replace("]", "]]"))
                                                                                      End Function))
                    ' The INSERT has no column list, so it relies on the SELECT order matching the
                    ' new table's column order. Both are built from the same pass over the view.
                    Dim insertInto As String = String.Format("INSERT INTO [{0}].[{1}] SELECT {2} FROM [{1}]", "OutputDB",
                                                                                                             AccessManipulationLibrary.IsolatesTableName,
                                                                                                             newColumns)
                    ' The connection is opened on the source with the new file attached as
                    ' OutputDB, so the whole copy runs as one statement inside SQLite.
                    Using newDB As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(TargetFile.FilePath & TargetFile.FileName, False))
                        newDB.Open()
                        SQLite_Database.AttachDatabase(newDB, newFilePath, "OutputDB")

                        Using cmd As New SQLiteCommand(insertInto, newDB)
                            cmd.ExecuteNonQuery()
                        End Using
                    End Using

                Else

                    Dim tempFile As String = GetTempFileName(TargetFile.FilePath, "DBF") 'Never changes, used in case the user chooses to overwrite the original file

                    ' Records go to a temporary file first; it replaces any existing file at the
                    ' chosen path only after the copy has finished.
                    Using targetDB As New Writer(tempFile, newSchema, dBaseEncoding)
                        Using oldDB As New Reader(TargetFile.FilePath & TargetFile.FileName, dBaseEncoding, Nothing, False, False, Nothing)
                            Dim nextRecord As Dictionary(Of String, Object) = oldDB.GetNextRecord(False, Nothing, False)
                            ' GetNextRecord returns Nothing after the last record, which ends the
                            ' loop.
                            While Not nextRecord Is Nothing
                                ' Each value is read under its original field name and written under the new one.
                                targetDB.UpdateOrAppendRecord(True, columnDataMap.Where(Function(f) nextRecord.ContainsKey(f.Item1)).ToDictionary(Function(f) f.Item2, Function(f) nextRecord(f.Item1)))
                                nextRecord = oldDB.GetNextRecord(False, Nothing, False)
                            End While
                        End Using
                    End Using

                    If File.Exists(newFilePath) Then File.Delete(newFilePath) 'Will prompt user if about to delete
                    ' Renames the finished temporary file to the chosen path.
                    File.Move(tempFile, newFilePath)

                End If

                ' ---Inform the user and restore the form
                Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.ChangesSavedSuccessfully)

            Else
                ' ---All date fields were marked for deletion
                Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.YouMayNotDeleteEveryDataField)
            End If

            ' ---Resume user control
            FormControls(True)
            Cursor = Cursors.Arrow

        End Using

    End Sub

End Class

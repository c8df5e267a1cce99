Imports System.IO
Imports System.Text
Imports System.Data.SQLite
Imports TorroTec.dBASE_Library
Imports TorroTec.SQLite_Database
Imports Microsoft.VisualBasic.FileIO.TextFieldParser
Imports TorroTec.DatabaseHelper
Imports TorroTec.DictionaryInfo
Imports TorroTec.DataManipulation.ManipulationLibrary
Imports TorroTec.DataManipulation.dBASE_Field
''' <summary>
''' UI for editing the code dictionary.
''' </summary>
''' <remarks></remarks>
Public Class CodeDictionaryEditor
    Inherits FormTemplate

    Private Const MODULE_NAME As String = "CodeDictionaryEditor"

    ''' <summary>
    ''' Columns that hold the descriptions of the data fields and user codes.
    ''' </summary>
    Private Shared ReadOnly Property DefaultColumnNames As String() = {"DESCRIPTION", "CODE"}

    ''' <summary>
    ''' This marker is added to repeated header names when a text file is read, and it is cut off
    ''' again on save, so the header row is written back as it was read. Example: the header
    ''' CODE,CODE loads as CODE and CODE_DUPLICATE_1.
    ''' </summary>
    Private Shared ReadOnly Property DuplicateColumnNameIndicator As String = "_DUPLICATE_"

    ''' <summary>
    ''' Dictionaries whose rows are edited through a dedicated dialog.
    ''' </summary>
    Private Shared ReadOnly SpecialDictionaries As New HashSet(Of String) From {CommonFields.Specimen.SpecimenType,
                                                                                CommonFields.Microbiology.Organism,
                                                                                CommonFields.Location.Ward,
                                                                                "ANTIBIOTIC"}

    ''' <summary>
    ''' Details of the code dictionary to be edited.
    ''' </summary>
    ''' <remarks></remarks>
    Private CodeDictionary As DictionaryInfo

    ''' <summary>
    ''' Stores the data to be displayed.
    ''' </summary>
    ''' <remarks></remarks>
    Private CodeDataTable As DataTable = New DataTable

    ''' <summary>
    ''' Indicates whether the current code dictionary must NOT be saved.
    ''' </summary>
    ''' <remarks>This can be the case if the import/export file structure is 
    ''' incompatible with what has been coded into this routine, e.g. if the 
    ''' dictionary does not contain at least two columns, or if the dictionary
    ''' text file is in a foreign language and uses a fixed-length formatting.</remarks>
    Private Property SuppressSaveChanges As Boolean = False

    ''' <summary>
    ''' These names build the empty grid for a missing dBASE file and decide the column layout in
    ''' GridResized.
    ''' </summary>
    Private ReadOnly Property DataColumnNames As String()

    ''' <summary>
    ''' List of temporary files. Shared between all objects. 
    ''' The files are deleted in one go by the main form when closing.
    ''' </summary>
    ''' <remarks>This variable should be set when loading the object.</remarks>
    Private ReadOnly Property TempFiles As Dictionary(Of String, Boolean)

    ''' <summary>
    ''' Path for temporary files.
    ''' </summary>
    ''' <remarks>This variable should be set when loading the object.</remarks>
    Private ReadOnly Property TempFilePath As String

    ''' <summary>
    ''' Text file encoding for most text files.
    ''' </summary>
    Private ReadOnly TextFileEncoding As Encoding

    ''' <summary>
    ''' Code page to be used for dBase operations.
    ''' </summary>
    Private ReadOnly Property dBaseEncoding As Encoding

    ''' <summary>
    ''' The BacLink values are used only by the Edit pickers and are Nothing when not passed in.
    ''' </summary>
    Private BacLinkConfig As Type_BacLinkConfiguration
    Private BacLinkFields() As Type_ImportExportFields

    Private Property BacLinkAntibioticsTable As DataTable
    Private BacLinkFieldNumbers As Type_StandardFields
    Private ReadOnly BacLinkCalnevioOrganisms() As Type_Organism
    Private ReadOnly BacLinkCalnevioSpecimenTypes() As Type_Specimen
    Private ReadOnly BacLinkCriteria() As Criteria
    Private ReadOnly BacLinkImportFileDrugs() As Type_ImportAntibioticFields


    ''' <summary>
    ''' Creates a dialogue with a code dictionary information in tabular form.
    ''' </summary>
    ''' <param name="codeDictionary_">Code dictionary to be edited.</param>
    ''' <param name="tempFiles_">Dictionary with filenames (as key) and whether they are dBASE (value=true) or Text (value=false) files.</param>
    ''' <param name="tempFilePath_">Path to a temporary file.</param>
    ''' <param name="dictionaryColumns ">Default column names.</param>
    ''' <param name="dBaseEncoding_">Encoding for dBASE operations.</param>
    Public Sub New(ByVal codeDictionary_ As DictionaryInfo,
                   ByVal tempFiles_ As Dictionary(Of String, Boolean), ByVal tempFilePath_ As String,
                   ByVal dictionaryColumns As String(),
                   ByVal dBaseEncoding_ As Encoding,
                   Optional ByVal bacLinkConfig_ As Type_BacLinkConfiguration = Nothing,
                   Optional ByVal bacLinkFields_() As Type_ImportExportFields = Nothing,
                   Optional ByVal bacLinkAntibioticsTable_ As DataTable = Nothing,
                   Optional ByVal bacLinkFieldNumbers_ As Type_StandardFields = Nothing,
                   Optional ByVal bacLinkCalnevioOrganisms_() As Type_Organism = Nothing,
                   Optional ByVal bacLinkCalnevioSpecimenTypes_() As Type_Specimen = Nothing,
                   Optional ByVal bacLinkCriteria_() As Criteria = Nothing,
                   Optional ByVal bacLinkImportFileDrugs_() As Type_ImportAntibioticFields = Nothing)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Create local copies of the parameters.
        CodeDictionary = codeDictionary_
        ' The read-only auto-properties can only be assigned in the constructor, through their
        ' underscore backing fields.
        _TempFiles = tempFiles_
        _TempFilePath = tempFilePath_
        Me._DataColumnNames = dictionaryColumns
        Me._dBaseEncoding = dBaseEncoding_
        BacLinkConfig = bacLinkConfig_
        BacLinkFields = bacLinkFields_
        BacLinkAntibioticsTable = bacLinkAntibioticsTable_
        BacLinkFieldNumbers = bacLinkFieldNumbers_
        BacLinkCalnevioOrganisms = bacLinkCalnevioOrganisms_
        BacLinkCalnevioSpecimenTypes = bacLinkCalnevioSpecimenTypes_
        BacLinkCriteria = bacLinkCriteria_
        BacLinkImportFileDrugs = bacLinkImportFileDrugs_

        ' Determine the default text encoding - this is based on the code page that is
        ' specified in the dictionary file's settings.
        If BacLinkConfig.DictionaryFileCodePage > 0 Then
            Me.TextFileEncoding = Encoding.GetEncoding(BacLinkConfig.DictionaryFileCodePage)
        Else
            Me.TextFileEncoding = Encoding.UTF8
        End If
    End Sub

    ''' <summary>
    ''' Runs whenever the selected UI language has changed.
    ''' </summary>
    ''' <remarks>May be empty but must be present to override the base method.</remarks>
    Protected Overrides Sub ApplyTranslations()
        Me.Text = TorroTec_Resources.Resources.CodeDictionary

        Me.DeleteButton.Text = TorroTec_Resources.Resources.Delete1
        Me.EditButton.Text = TorroTec_Resources.Resources.Edit1
        Me.EditTableButton.Text = TorroTec_Resources.Resources.EditTable1
        Me.ExitButton.Text = TorroTec_Resources.Resources.Exit1
        Me.SaveChangesButton.Text = TorroTec_Resources.Resources.Save1

    End Sub

    ''' <summary>
    ''' Returns a table name as a bracketed SQLite identifier.
    ''' </summary>
    Private Shared Function QuoteTableName(ByVal tableName As String) As String
        ' A closing bracket is doubled inside the brackets. Example: a]b becomes [a]]b]. Nothing
        ' becomes [].
        Return "[" & If(tableName, String.Empty).Replace("]", "]]") & "]"
    End Function

    Private Sub LoadForm(ByVal eventSender As System.Object,
                         ByVal eventArgs As System.EventArgs) _
    Handles MyBase.Load
        'Name of the dictionary
        Dim dictionaryName As String

        'Define an string variable containing the filename and indicate if the dictionary it exists
        If Not String.IsNullOrWhiteSpace(CodeDictionary.DictFileName) Then
            dictionaryName = CodeDictionary.DictFileName
        Else
            dictionaryName = String.Empty
        End If

        'Show the name in the title 
        Me.Text &= TextConstants.HyphenSpacer & dictionaryName

        Dim fieldLengths As New Dictionary(Of String, Integer)

        'Create a dictionary for most code dictionaries
        If CodeDictionary.DictFileFormat = DataFileFormats.dBASE AndAlso
            Not System.IO.File.Exists(CodeDictionary.DictFilePath & CodeDictionary.DictFileName) Then
            CodeDataTable = CreateEmptyGrid()
        Else
            Select Case CodeDictionary.DictFileFormat
                Case "TEXT-COMMA", "TEXT-TAB"
                    Dim delimiter As String
                    If CodeDictionary.DictFileFormat = "TEXT-COMMA" Then
                        delimiter = ","
                    Else
                        delimiter = vbTab
                    End If

                    ' Create an empty data table object
                    ' Open current dictionary file
                    Using sr As StreamReader = New StreamReader(CodeDictionary.DictFilePath & CodeDictionary.DictFileName,
                                                                Me.TextFileEncoding)

                        ' Boolean flag indicating whether or not current line is header
                        Dim IsHeader As Boolean = True

                        ' Array containing column names
                        Dim ColumnNames() As String = {}
                        Dim i As Integer = 0
                        Dim determineNumOfColumns As Boolean = False ' Used to know in which part of the file is the cursor reading
                        ' Read through lines in file
                        While Not sr.EndOfStream
                            ' Read current line
                            Dim Line As String = sr.ReadLine

                            ' Empty lines are ignored everywhere, so the header is the first
                            ' non-empty line.
                            If Not String.IsNullOrEmpty(Line) Then
                                ' If current line IsHeader ...
                                If IsHeader Then

                                    ' ... set IsHeader flag to False
                                    IsHeader = False

                                    ' ... get column names
                                    ParseDelimitedLine(Line, delimiter, True, 0, ColumnNames, 0)

                                    Dim UniqueColumnNames As New HashSet(Of String)
                                    ' ... add columns to datatable
                                    For i = 1 To ColumnNames.Count - 1

                                        'Store the original column name before being tested.
                                        Dim OriginalColumnName As String = ColumnNames(i)
                                        Dim UniqueColumnName As String = OriginalColumnName
                                        Dim Counter As Integer = 1
                                        'This UniqueColumnName will be unique name for each column in the dictionary 
                                        While UniqueColumnNames.Contains(UniqueColumnName)
                                            UniqueColumnName =
                                                String.Format("{0}{1}{2}",
                                                              OriginalColumnName,
                                                              DuplicateColumnNameIndicator,
                                                              Counter)
                                            Counter += 1
                                        End While
                                        'After the column is tested the unique name stored temporarily is added to the list of 
                                        'columns to avoid duplicates
                                        UniqueColumnNames.Add(UniqueColumnName)
                                        ColumnNames(i) = UniqueColumnName
                                        CodeDataTable.Columns.Add(UniqueColumnName, GetType(String))
                                    Next

                                Else
                                    ' Get length of expected columns
                                    Dim ColumnItems(-1) As String

                                    ' Parse delimited line
                                    ParseDelimitedLine(Line, delimiter, True, 0, ColumnItems, 0)
                                    ' A row with more fields than the header is rejected. A row
                                    ' with fewer fields is accepted, and its missing trailing
                                    ' cells stay DBNull. Example: with 3 header columns, a row
                                    ' with 4 fields is rejected.
                                    If UBound(ColumnNames) >= UBound(ColumnItems) Then
                                        ' Add row to datatable
                                        Dim dtrow As DataRow = CodeDataTable.NewRow()

                                        For idx As Integer = 1 To UBound(ColumnItems)
                                            dtrow(idx - 1) = ColumnItems(idx)
                                        Next
                                        CodeDataTable.Rows.Add(dtrow)
                                    Else

                                        ' The warning is shown only for the first rejected row. If
                                        ' the user chooses Yes, later rejected rows are skipped
                                        ' without a message.
                                        If Not determineNumOfColumns Then
                                            determineNumOfColumns = True
                                            If MessageBox.Show(Line & vbCr & vbCr & TorroTec_Resources.Resources.ThereIsAnErrorInTheDictionary &
                                                               vbCrLf & vbCrLf & TorroTec_Resources.Resources.DoYouWishToContinueReadingTheFiles,
                                                               TorroTec_Resources.Resources._Error,
                                                               MessageBoxButtons.YesNo) = DialogResult.No Then
                                                ' Setting this flag stops the close handler from
                                                ' offering to save a table that was only partly
                                                ' read.
                                                Me.SuppressSaveChanges = True
                                                Me.Close()
                                                Exit While
                                            End If
                                        End If
                                    End If
                                End If
                            End If
                        End While
                    End Using
                Case DataFileFormats.SQLite
                    Using dbConn As New SQLiteConnection(GetSQLiteConnectionString(CodeDictionary.DictFilePath & CodeDictionary.DictFileName, False))
                        dbConn.Open()

                        Using da As New SQLiteDataAdapter(String.Format("SELECT * FROM {0}",
                                                                        QuoteTableName(CodeDictionary.DictFieldName)),
                                                          dbConn)
                            da.Fill(CodeDataTable)
                        End Using

                    End Using
                Case DataFileFormats.dBASE
                    Using dbf As New Reader(CodeDictionary.DictFilePath & CodeDictionary.DictFileName,
                                            Me.dBaseEncoding, Nothing, False, False, Nothing)

                        ' Every field except the first is recorded with its dBASE width, keyed by
                        ' field name, so the matching grid column can be limited below.
                        For Each field As DataField In dbf.Fields.Skip(1)
                            fieldLengths.Add(field.dbName, field.dbLength)
                        Next

                        'Save the datatable to be displayed on the screen
                        'Use this datatable as the source of the table
                        CodeDataTable = dbf.GetDataTable(False)
                    End Using

            End Select
        End If

        ' The rows just loaded are marked Unchanged so that GetChanges in
        ' PreventUnintentionalClose reports only the user's edits. Without this, text rows added
        ' with Rows.Add would count as Added and every close would prompt.
        CodeDataTable.AcceptChanges()

        'The datatable previously created is used as the table source
        With TableDisplayGrid
            .DataSource = CodeDataTable

            For i As Integer = 0 To CodeDataTable.Columns.Count - 1
                With .Columns(i)
                    .HeaderText = DynamicTranslator.DataField(.Name)
                    .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleLeft
                    .HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
                    If fieldLengths.ContainsKey(.Name) Then
                        ' Limiting input to the field width keeps entered values within the dBASE
                        ' field size. This assumes the generated column is a text box column.
                        CType(TableDisplayGrid.Columns(i), DataGridViewTextBoxColumn).MaxInputLength = fieldLengths(.Name)
                    End If
                End With
            Next
        End With

        'Identify special dictionaries where editing of cells is not allowed but instead a
        'small dialog box is displayed.

        Dim isSpecialDictionary As Boolean = SpecialDictionaries.Contains(CodeDictionary.DictFieldName)

        ' In special dictionaries the grid is read-only, has no new-row line and allows only
        ' single selection. Rows are changed through the Edit dialog and can only be selected or
        ' deleted.
        EditButton.Visible = isSpecialDictionary

        TableDisplayGrid.ReadOnly = isSpecialDictionary
        TableDisplayGrid.AllowUserToAddRows = Not isSpecialDictionary
        TableDisplayGrid.MultiSelect = Not isSpecialDictionary

        'Adjust the size of the columns
        GridResized(Me.TableDisplayGrid, Nothing)
    End Sub

    Private Sub GridResized(s As Object, e As EventArgs) Handles TableDisplayGrid.Resize
        ' This handler is also called directly from LoadForm with the grid as sender.
        Dim dg = CType(s, DoubleBufferedDataGridView)

        ' A grid with no columns is left as it is.
        If dg.Columns.Count > 0 Then
            Dim totalWidth As Integer = dg.GetUsableGridWidth()
            If DataColumnNames Is DefaultColumnNames Then
                ' The description column gets two thirds of the width, rounded, and the code
                ' column gets the rest, so the total is always exact. Example: 500 gives 333 and
                ' 167.
                Dim widthDescription As Integer = Convert.ToInt32((totalWidth * 2) / 3)
                Dim widthcode As Integer = totalWidth - widthDescription
                dg.Columns("DESCRIPTION").Width = widthDescription
                dg.Columns("CODE").Width = widthcode

            Else
                ' All columns get equal widths, and the last one also takes the remainder of the
                ' integer division. Example: 589 pixels and 4 columns gives 147, 147, 147 and 148.
                Dim columnWidth As Integer = totalWidth \ dg.ColumnCount
                For i As Integer = 0 To dg.ColumnCount - 2
                    dg.Columns(i).Width = columnWidth
                Next
                dg.Columns(dg.ColumnCount - 1).Width = totalWidth - columnWidth * (dg.ColumnCount - 1)
            End If
        End If
    End Sub

    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click
        If TableDisplayGrid.SelectedCells.Count = 0 Then
            MessageBox.Show(TorroTec_Resources.Resources.NoRecordHasBeenSelected)
        Else
            If MessageBox.Show(TorroTec_Resources.Resources.DoYouWantToDeleteThisRow,
                              TorroTec_Resources.Resources.Delete,
                              MessageBoxButtons.YesNo) = DialogResult.Yes Then

                ' Only the row of the first selected cell is removed, even when several rows are
                ' selected. Its DataRow is deleted, which GetChanges then reports. Mono's
                ' Rows.Remove leaves a bound row in the table, and its cell in edit must be let go.
                Dim selectedRow As DataRowView = CType(TableDisplayGrid.SelectedCells(0).OwningRow.DataBoundItem, DataRowView)
                TableDisplayGrid.CurrentCell = Nothing
                selectedRow.Delete()
            End If
        End If
    End Sub

    Private Sub EditButton_Click(sender As Object, e As EventArgs) Handles EditButton.Click
        If TableDisplayGrid.SelectedCells.Count = 0 Then
            MessageBox.Show(TorroTec_Resources.Resources.NoRecordHasBeenSelected)

            Return

        End If


        Select Case CodeDictionary.DictFieldName

            'Perfom different actions for the different dictionary special fields
            Case CommonFields.Specimen.SpecimenType
                'Declare a list that stores pairs of code/descriptions for specimens
                Dim specimens As New List(Of Tuple(Of String, String))

                ' Element 0 of the specimen array is never offered. The Skip(1) lookup below has
                ' to skip the same element so that both use the same set.
                For i As Integer = 1 To BacLinkCalnevioSpecimenTypes.Count - 1
                    Dim item = New Tuple(Of String, String)(BacLinkCalnevioSpecimenTypes(i).SpecimenCode,
                                                           BacLinkCalnevioSpecimenTypes(i).SpecimenName)
                    specimens.Add(item)
                Next

                ' Each special dictionary must have the local code column named here, because
                ' looking up a cell by a column name that does not exist throws.
                Dim selectedLocalCodeValue As String = NullSafeString(TableDisplayGrid.SelectedCells(0).OwningRow.Cells("Local Specimen Code").Value)

                'Declare a new object of the form DefineCode
                Using defineCode = New BacLinkDefineGenericCode(New List(Of String) From {selectedLocalCodeValue},
                                                                specimens,
                                                                TorroTec_Resources.Resources.SpecimenType)

                    'Check if and what value the dialog form returns to the function
                    If FormHelper.ShowModalChild(Me, defineCode, False, FormStartPosition.CenterParent) = DialogResult.OK Then

                        Dim results As DataTable = defineCode.RetrieveResults

                        ' Only the first result row is used.
                        Dim selectedCode As String = NullSafeString(results.Rows(0)(BacLinkDefineGenericCode.ColumnNames.CodeColumnHeader))

                        Dim description As String = NullSafeString(results.Rows(0)(BacLinkDefineGenericCode.ColumnNames.DescriptionColumnHeader))

                        ' The code being looked up comes from the list offered to the picker, so a
                        ' matching entry is expected.
                        Dim selectedSpecimen = BacLinkCalnevioSpecimenTypes.Skip(1).First(Function(s) s.SpecimenCode = selectedCode)

                        Dim CALNEVIO_number As String = selectedSpecimen.SpecimenTypeNumber

                        'Change the values for the row that has been selected
                        With CType(TableDisplayGrid.SelectedCells(0).OwningRow.DataBoundItem, DataRowView)
                            .Row("CALNEVIO Specimen Code") = selectedCode
                            .Row("CALNEVIO Specimen Number") = CALNEVIO_number
                            .Row("Specimen Name") = description
                        End With
                    End If
                End Using


            Case CommonFields.Microbiology.Organism
                Dim selectedLocalCode = NullSafeString(TableDisplayGrid.SelectedCells(0).OwningRow.Cells("Local Organism Code").Value)

                Using defineCode = New BacLinkDefineOrganismCode(New List(Of String) From {selectedLocalCode},
                                                                 Me.BacLinkConfig,
                                                                 Me.BacLinkFieldNumbers,
                                                                 Me.BacLinkCalnevioOrganisms,
                                                                 Me.BacLinkFields,
                                                                 Me.BacLinkCriteria,
                                                                 Me.BacLinkImportFileDrugs)

                    'Check if and what value the dialog form returns to the function
                    If FormHelper.ShowModalChild(Me, defineCode, False, FormStartPosition.CenterParent) = DialogResult.OK Then

                        Dim results As DataTable = Nothing
                        Dim dictinfo As DictionaryInfoEntry = Nothing

                        Call defineCode.RetrieveResults(results, dictinfo, Me.BacLinkFields)

                        Dim selectedCode As String = NullSafeString(results.Rows(0)(BacLinkDefineOrganismCode.ColumnNames.OrgCodeColumnHeader))

                        Dim description As String = NullSafeString(results.Rows(0)(BacLinkDefineOrganismCode.ColumnNames.OrgNameColumnHeader))

                        Dim flags As String = dictinfo.DictCalnevioOrganismFlags

                        'Change the values for the row that has been selected
                        With CType(TableDisplayGrid.SelectedCells(0).OwningRow.DataBoundItem, DataRowView)
                            .Row("CALNEVIO Organism Code") = selectedCode
                            'Query to see if a file uses CALNEVIO 5 format
                            If CodeDataTable.Columns.Contains("Organism Name") Then
                                .Row("Organism Name") = description
                            ElseIf CodeDataTable.Columns.Contains("Local organism name") Then
                                .Row("Local organism name") = description
                            End If
                            .Row("CALNEVIO Organism Flag") = flags
                        End With
                    End If
                End Using
            Case CommonFields.Location.Ward

                ' Declare a new object of the form DefineCode
                Dim selectedLocalCode = NullSafeString(TableDisplayGrid.SelectedCells(0).OwningRow.Cells("Local Location Code").Value)

                Using defineCode = New BacLinkDefineLocationCode(Me.BacLinkConfig, New List(Of String) From {selectedLocalCode})

                    'Check if and what value the dialog form returns to the function
                    If FormHelper.ShowModalChild(Me, defineCode, False, FormStartPosition.CenterParent) = DialogResult.OK Then
                        Dim results As DataTable = Nothing
                        Dim dictinfo As DictionaryInfoEntry = Nothing
                        Call defineCode.RetrieveResults(results, dictinfo)

                        Dim description As String = NullSafeString(results.Rows(0)(BacLinkDefineLocationCode.ColumnNames.Description))

                        Dim selectedCode As String = NullSafeString(results.Rows(0)(BacLinkDefineLocationCode.ColumnNames.CALNEVIO_Code))

                        Dim CALNEVIO_instCode As String = dictinfo.DictCalnevioInstitutionCode

                        Dim CALNEVIO_deptCode As String = dictinfo.DictCalnevioDepartmentCode

                        Dim CALNEVIO_type As String = dictinfo.DictCalnevioLocationType

                        'Change the values for the row that has been selected
                        With CType(TableDisplayGrid.SelectedCells(0).OwningRow.DataBoundItem, DataRowView)
                            .Row("Local Location Name") = description
                            .Row("CALNEVIO Location Code") = selectedCode
                            .Row("CALNEVIO Institution Code") = CALNEVIO_instCode
                            .Row("CALNEVIO Department Code") = CALNEVIO_deptCode
                            .Row("CALNEVIO Location type") = CALNEVIO_type
                        End With
                    End If
                End Using
            Case "ANTIBIOTIC"
                ' Declare a new object of the form DefineCode
                Dim selectedLocalCode = NullSafeString(TableDisplayGrid.SelectedCells(0).OwningRow.Cells("Local Antibiotic Code").Value)

                Using defineCode = New BacLinkDefineAntibiotic(Me.BacLinkConfig, Me.BacLinkFields, Me.BacLinkAntibioticsTable, New List(Of String) From {selectedLocalCode})
                    'Check if and what value the dialog form returns to the function
                    If FormHelper.ShowModalChild(Me, defineCode, False, FormStartPosition.CenterParent) = DialogResult.OK Then

                        Dim newCounter As Integer

                        Dim results As DataTable = defineCode.RetrieveResults(newCounter)

                        Dim selectedCode As String = NullSafeString(results.Rows(0)(BacLinkDefineAntibiotic.ColumnNames.AbxCodeColumnHeader))

                        Dim description As String = NullSafeString(results.Rows(0)(BacLinkDefineAntibiotic.ColumnNames.AbxNameColumnHeader))

                        'Cut the name string at the point where it finds a "(" since grid is not big enough to show the entire name
                        If description.Contains("(") Then
                            ' The cut also removes the character just before the "(". Example:
                            ' "Amikacin (AMK)" becomes "Amikacin".
                            description = description.Substring(0, description.IndexOf("(") - 1)
                        End If

                        'Change the values for the row that has been selected
                        With CType(TableDisplayGrid.SelectedCells(0).OwningRow.DataBoundItem, DataRowView)
                            .Row("CALNEVIO5 Antibiotic Code") = selectedCode
                            .Row("Antibiotic Name") = description
                        End With
                    End If
                End Using

        End Select
    End Sub

    Private Sub SaveChangesButton_Click(ByVal sender As System.Object,
                                        ByVal e As System.EventArgs) _
    Handles SaveChangesButton.Click
        SaveFileFromGrid()
    End Sub

    Private Sub PreventUnintentionalClose(s As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Result As DialogResult

        ' When loading was cancelled, the dialog closes without offering to save.
        If Not SuppressSaveChanges Then

            ' Check whether data grid has changes and check if user has responded
            If CodeDataTable.GetChanges IsNot Nothing Then

                Result = MessageBox.Show(TorroTec_Resources.Resources.DoYouWantToSaveTheChanges,
                                         TorroTec_Resources.Resources.SaveChanges,
                                         MessageBoxButtons.YesNoCancel)

                Select Case Result
                    Case Windows.Forms.DialogResult.Yes
                        ' The dialog closes after the save.
                        SaveFileFromGrid()

                    Case Windows.Forms.DialogResult.No

                    Case Windows.Forms.DialogResult.Cancel
                        ' Cancelling keeps the dialog open with its edits.
                        e.Cancel = True

                End Select

            End If

        End If

    End Sub

    Private Function CreateEmptyGrid() As DataTable
        Dim dt As New DataTable
        For Each CN As String In DataColumnNames
            dt.Columns.Add(CN, GetType(String))
        Next
        Return dt
    End Function

    Private Sub SaveFileFromGrid()
        ' Mono adds the grid's new row to the table once the current cell enters it, and commits it
        ' when the cell leaves it, even with nothing typed in it; such a blank row is dropped here.
        ' The current cell leaves the grid first, so that the grid adds no new row meanwhile.
        TableDisplayGrid.CurrentCell = Nothing
        For Each blankRow In CodeDataTable.Select().Where(Function(r) r.RowState = DataRowState.Added AndAlso r.ItemArray.All(Function(v) Convert.ToString(v) = String.Empty)).ToList()
            CodeDataTable.Rows.Remove(blankRow)
        Next
        ' This commits the grid edits: rows removed in the grid are dropped for good and every row
        ' becomes Unchanged. The writers below then see only the current rows, GetChanges returns
        ' Nothing, and closing after a save does not prompt again.
        CodeDataTable.AcceptChanges()

        Select Case CodeDictionary.DictFileFormat
            Case "TEXT-COMMA", "TEXT-TAB"
                ' Choice is text file
                ' Get dictionary file delimiter
                Dim delimiter As String = String.Empty
                If CodeDictionary.DictFileFormat = "TEXT-TAB" Then
                    delimiter = vbTab
                Else
                    delimiter = ","
                End If

                ' The file is overwritten, not appended to, using the encoding it was read with.
                Using sw As StreamWriter = New StreamWriter(CodeDictionary.DictFilePath & CodeDictionary.DictFileName,
                                                            False,
                                                            Me.TextFileEncoding)
                    ' -------------------
                    ' Write column names
                    ' -------------------
                    ' Declare a List of Strings
                    Dim columnNames As New List(Of String)

                    For Each column As DataColumn In CodeDataTable.Columns
                        Dim columnName As String = column.ColumnName
                        If columnName.Contains(DuplicateColumnNameIndicator) Then
                            ' This strips the duplicate marker and its counter. Example:
                            ' CODE_DUPLICATE_2 is written back as CODE.
                            columnName = columnName.Substring(0, columnName.IndexOf(DuplicateColumnNameIndicator))
                        End If
                        columnNames.Add(Quote(columnName, delimiter))
                    Next

                    ' Write column names to stream
                    sw.WriteLine(String.Join(delimiter, columnNames))

                    ' ---------------------------------------
                    ' Get rows from grid writing to stream
                    ' ---------------------------------------
                    For Each row As DataRow In CodeDataTable.Rows
                        Dim rowItems As New List(Of String)

                        For Each column As DataColumn In CodeDataTable.Columns
                            rowItems.Add(Quote(NullSafeString(row(column.ColumnName)), delimiter))

                        Next
                        Dim rowRepresentation As String = String.Join(delimiter, rowItems)
                        sw.WriteLine(rowRepresentation)
                    Next

                End Using

            Case DataFileFormats.SQLite
                For Each datarow As DataRow In CodeDataTable.Rows
                    ' AcceptChanges in SaveFileFromGrid has just left every row Unchanged, and the
                    ' adapter inserts only Added rows. Marking them all Added means that, after
                    ' the DELETE below, the whole table is written back from the grid. SetAdded is
                    ' only allowed on Unchanged rows, so AcceptChanges has to run first.
                    datarow.SetAdded()
                Next

                Using dbConn As New SQLiteConnection(
                        GetSQLiteConnectionString(
                        CodeDictionary.DictFilePath & CodeDictionary.DictFileName, False))
                    dbConn.Open()

                    ' The delete and the inserts share one transaction. If the insert fails before
                    ' Commit, disposing the transaction rolls it back and the old rows stay in
                    ' place.
                    Using tx As SQLiteTransaction = dbConn.BeginTransaction
                        Using cmd As New SQLiteCommand(
                                String.Format("DELETE FROM {0}",
                                              QuoteTableName(CodeDictionary.DictFieldName)),
                                dbConn)
                            cmd.ExecuteNonQuery()

                        End Using

                        Using da As New SQLiteDataAdapter(
                                String.Format("SELECT * FROM {0}",
                                              QuoteTableName(CodeDictionary.DictFieldName)),
                                dbConn)
                            ' After each insert the row goes back to Unchanged, so the table again
                            ' reports no pending changes.
                            da.AcceptChangesDuringUpdate = True
                            Using cmdBuilder As New SQLiteCommandBuilder(da)
                                ' The insert command is built from the SELECT * schema, so the
                                ' DataTable columns have to match the table's columns by name.
                                da.InsertCommand = cmdBuilder.GetInsertCommand()
                                da.Update(CodeDataTable)
                            End Using
                        End Using

                        tx.Commit()
                    End Using

                    ' The vacuum runs after the transaction has been committed and disposed,
                    ' because SQLite cannot vacuum inside an open transaction.
                    VacuumDatabase(dbConn)

                End Using
            Case DataFileFormats.dBASE
                Const deleteExistingFile As Boolean = True
                ' The new file reuses the field structure of the current file, so field names,
                ' types and widths stay the same.
                Dim existingFieldStructures As List(Of KeyValuePair(Of String, DataManipulation.dBASE_Field)) = ConvertDataFieldRepresentation(dBASE_Library.GetSchema(CodeDictionary.DictFilePath & CodeDictionary.DictFileName, 0, 0))
                'create the temp file for the filtered exported dbfile
                Dim tempDBF As String = GetTempFileName(TempFilePath, "DBF")

                'Some users have reported that the original dictionary file contains records
                'that are not deleted by the method DictionarySegmentGenerator.GenerateDictionarySegments
                'which are then added to the file newly generated.
                'A writer object is initialized with an empty file to avoid this problem.
                'Each row in the code dictionary's datatable is added to the file as a record
                'After this is done the original file is deleted and replaced by the file newly generated
                Using wrtDBF As New Writer(tempDBF, existingFieldStructures, Me.dBaseEncoding)
                    ' One dictionary is reused for every row and cleared after each write. Without
                    ' the Clear, the next row's Add would throw on a duplicate key.
                    Dim record As New Dictionary(Of String, Object)
                    For Each DR As DataRow In CodeDataTable.Rows
                        For i As Integer = 0 To CodeDataTable.Columns.Count - 1
                            record.Add(CodeDataTable.Columns(i).ColumnName, DR(i))
                        Next
                        wrtDBF.UpdateOrAppendRecord(deleteExistingFile, record)
                        record.Clear()
                    Next
                End Using


                'Delete the original file and replace it with the new one 
                Dim fileSizeSufficient As Boolean = False
                If IO.File.Exists(tempDBF) Then
                    fileSizeSufficient = dBASE_Library.IsValid_dBASE(tempDBF, New DataField() {}, False) = dBASE_Library.dBASE_FileStatus.Valid
                End If
                ' The original file is replaced only when the temporary file exists and passes
                ' validation. Otherwise the original is left untouched and no success is shown.
                If fileSizeSufficient Then
                    ' The old file is deleted first because File.Move fails if the target already
                    ' exists.
                    IO.File.Delete(Me.CodeDictionary.DictFilePath & Me.CodeDictionary.DictFileName)
                    IO.File.Move(tempDBF, Me.CodeDictionary.DictFilePath & Me.CodeDictionary.DictFileName)
                Else
                    MessageBox.Show(TorroTec_Resources.Resources.ThisIsNotaValidDbaseFile)
                    Return
                End If
        End Select

        'Show a message to indicate the process was successful
        MessageBox.Show(TorroTec_Resources.Resources.ChangesSavedSuccessfully)
    End Sub
    Private Sub EditTableButton_Click(sender As Object, e As EventArgs) Handles EditTableButton.Click
        ' This cannot be undone: the button stays disabled for the rest of the dialog. It makes
        ' cells editable, but it does not bring back the new-row line for special dictionaries.
        Me.EditTableButton.Enabled = False
        TableDisplayGrid.ReadOnly = False
    End Sub

End Class 'CodeDictionaryEditor

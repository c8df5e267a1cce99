Imports TorroTec.Type_BacLinkConfiguration
Public Class BacLinkDefineLocationCode
    Inherits FormTemplate

    ''' <summary>
    ''' BacLinkConfig must be set before PopulateInstitutionOptions, which reads the laboratory code
    ''' and name from it. The grid must be bound before the resize call at the end, or no columns
    ''' get widths.
    ''' </summary>
    Public Sub New(ByVal bacLinkConfig_ As Type_BacLinkConfiguration,
                   ByVal localCodes As List(Of String))
        InitializeComponent()

        ' Confifure class level variables.
        BacLinkConfig = bacLinkConfig_

        ' Configure controls.
        InstitutionCodeLabel.Text = String.Empty
        ' The code labels are blanked here and stay blank until a selection event fills them.
        DepartmentCodeLabel.Text = String.Empty
        LocationTypeCodeLabel.Text = String.Empty

        ' Initialize DataGrid
        InitializeDataGrid(localCodes)

        ' Populate dropdown options.
        PopulateInstitutionOptions()
        PopulateDepartmentOptions()
        PopulateLocationTypeOptions()

        ' Resize the datagrid columns in response to being added to the form control.
        LocationDataGrid_Resized(LocationDataGrid, New EventArgs)
    End Sub

    ''' <summary>
    ''' This runs in place of the designer texts, so the title and labels come from the resources
    ''' rather than the designer.
    ''' </summary>
    Protected Overrides Sub ApplyTranslations()
        ' Labels
        Me.Text = TorroTec_Resources.Resources.Location
        LocationTypeLabel.Text = TorroTec_Resources.Resources.LocationType1
        DepartmentLabel.Text = TorroTec_Resources.Resources.Department1
        InstitutionLabel.Text = TorroTec_Resources.Resources.Institution1
    End Sub

    ''' <summary>
    ''' Institution starts on index 1, the configured laboratory, while department and location type
    ''' start on the blank option at index 0. Setting SelectedIndex here raises
    ''' SelectedIndexChanged, which fills the three code labels.
    ''' </summary>
    Private Sub LoadForm(ByVal s As Object, ByVal e As EventArgs) Handles Me.Load
        ' Initialize combo box to first non-null entry.
        InstitutionComboBox.SelectedIndex = 1
        DepartmentComboBox.SelectedIndex = 0
        LocationTypeComboBox.SelectedIndex = 0
    End Sub

    ' Define properties
    Private Property LocationDataTable() As DataTable

    Private Property BacLinkConfig() As Type_BacLinkConfiguration
    '''<remarks>
    ''' The return value is passed across interfaces as a reference to ensure that when the interface uses the calling dialog's data structure it
    ''' can persist after the dialog is closed. This is also necessary functionally to pass back the modifies copy of the parameter. 
    ''' </remarks>
    Public Sub RetrieveResults(ByRef localCodesDataTable As DataTable, ByRef entryTemplate As DictionaryInfoEntry)
        ' Assign the values from the control.
        Dim results As New DictionaryInfoEntry
        ' No selection and the blank option both give an empty code. The code is read from Item1
        ' of the selected tuple, not from SelectedValue.
        If Me.InstitutionComboBox.SelectedItem IsNot Nothing Then
            Dim selectedTuple As Tuple(Of String, String) = Me.InstitutionComboBox.SelectedItem
            results.DictCalnevioInstitutionCode = selectedTuple.Item1
        Else
            results.DictCalnevioInstitutionCode = String.Empty
        End If
        If Me.DepartmentComboBox.SelectedItem IsNot Nothing Then
            Dim selectedTuple As Tuple(Of String, String) = Me.DepartmentComboBox.SelectedItem
            results.DictCalnevioDepartmentCode = selectedTuple.Item1
        Else
            results.DictCalnevioDepartmentCode = String.Empty
        End If
        If Me.LocationTypeComboBox.SelectedItem IsNot Nothing Then
            Dim selectedTuple As Tuple(Of String, String) = Me.LocationTypeComboBox.SelectedItem
            results.DictCalnevioLocationType = selectedTuple.Item1
        Else
            results.DictCalnevioLocationType = String.Empty
        End If
        ' The caller sees these through ByRef. The table handed back is the same instance bound to
        ' the grid, so edits the user made in the grid are included.
        entryTemplate = results

        ' Retrieve any modifications to the table.
        localCodesDataTable = LocationDataTable
    End Sub

    ''' <summary>
    ''' Perform a search of the combobox as the user enters text.
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="e"></param>
    ''' <remarks>The search term entered by the user must target one of the fields in the dropdown, but not necessarily the code, or the description.
    ''' The display value is of the form: code(description) in order to provide an extensible means of base logic.</remarks>
    Private Sub InstitutionSearchTextBox_TextChanged(s As Object, e As EventArgs) Handles InstitutionSearchTextBox.TextChanged
        ' If there is no displayed text then there is nothing to search for.
        Dim thisTextBox As TextBox = CType(s, TextBox)
        ' This runs on every keystroke, so the selection follows the text as it is typed.
        Dim searchString As String = thisTextBox.Text

        SearchComboBox(Me.InstitutionComboBox, searchString)
    End Sub
    Private Sub DepartmentSearchTextBox_TextChanged(s As Object, e As EventArgs) Handles DepartmentSearchTextBox.TextChanged
        ' If there is no displayed text then there is nothing to search for.
        Dim thisTextBox As TextBox = CType(s, TextBox)
        Dim searchString As String = thisTextBox.Text

        SearchComboBox(Me.DepartmentComboBox, searchString)
    End Sub
    Private Sub LocationTypeSearchTextBox_TextChanged(s As Object, e As EventArgs) Handles LocationTypeSearchTextBox.TextChanged
        ' If there is no displayed text then there is nothing to search for.
        Dim thisTextBox As TextBox = CType(s, TextBox)
        Dim searchString As String = thisTextBox.Text

        SearchComboBox(Me.LocationTypeComboBox, searchString)
    End Sub
    ''' <summary>
    ''' Each search term must be a prefix of at least one space-separated word in the code or the
    ''' description. The comparison uses the current culture and ignores case and accents. Blank
    ''' input, or input with no match, leaves the current selection unchanged.
    ''' </summary>
    Private Sub SearchComboBox(ByVal dropDown As ComboBox, ByVal searchString As String)
        ' Only spaces separate terms. Repeated terms are dropped, because each one only needs to
        ' match some word once.
        If Not String.IsNullOrWhiteSpace(searchString) Then
            ' Convert the user entry into a formatted array.
            Dim searchTerms As List(Of String) = searchString.Split(" ").Where(Function(s) Not String.IsNullOrWhiteSpace(s)).Distinct().ToList()

            ' Cycle through each entry in the drop-down, searching for any matches with the input text.
            For itemIndex As Integer = 0 To dropDown.Items.Count - 1 Step 1
                ' Retrieve the current row.
                Dim thisTuple As Tuple(Of String, String) = dropDown.Items(itemIndex)

                ' Convert the displayed item to individual components.
                Dim rowComponentsList As List(Of String) = String.Join(" ", {thisTuple.Item1, thisTuple.Item2}).Split(" ").Distinct().ToList

                ' For this one to be a match, every word has to be matched by at least any one row component.
                If searchTerms.All(Function(searchTerm) rowComponentsList.Any(Function(rowComponent) Not searchTerm.Length > rowComponent.Length AndAlso String.Compare(rowComponent.Substring(0, searchTerm.Length), searchTerm, System.Globalization.CultureInfo.CurrentCulture, System.Globalization.CompareOptions.IgnoreCase Or System.Globalization.CompareOptions.IgnoreNonSpace) = 0)) Then
                    ' When there is a match, set the selected index to that value and exit.
                    dropDown.SelectedIndex = itemIndex
                    ' The first match in list order wins. For example, typing "in" in the location
                    ' type box picks the first entry whose code or description has a word starting
                    ' with "in", so reordering a list changes which entry is chosen.
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Selecting all text on entry makes the next keystroke replace the old term, which starts a
    ''' fresh search.
    ''' </summary>
    Private Sub AutoHighlightOnEntry(s As Object, e As EventArgs) Handles InstitutionSearchTextBox.Enter, DepartmentSearchTextBox.Enter, LocationTypeSearchTextBox.Enter
        ' Highlight the displayed name when focus is entered onto the control.
        Dim thisTextBox As TextBox = CType(s, TextBox)
        thisTextBox.SelectAll()
    End Sub

    ' Perform actions on changes in the drop-downs.
    Private Sub InstitutionComboBox_SelectedIndexChanged(s As Object, e As EventArgs) Handles InstitutionComboBox.SelectedIndexChanged
        ' Synchronize the label with the drop-down selection.
        Dim thisComboBox As ComboBox = CType(s, ComboBox)
        ' The blank option sets the label to an empty string. A Nothing selection leaves the
        ' previous code showing.
        If thisComboBox.SelectedItem IsNot Nothing Then
            Dim selectedTuple As Tuple(Of String, String) = thisComboBox.SelectedItem
            Me.InstitutionCodeLabel.Text = selectedTuple.Item1
        End If
    End Sub
    Private Sub DepartmentComboBox_SelectedIndexChanged(s As Object, e As EventArgs) Handles DepartmentComboBox.SelectedIndexChanged
        ' Synchronize the label with the drop-down selection.
        Dim thisComboBox As ComboBox = CType(s, ComboBox)
        If thisComboBox.SelectedItem IsNot Nothing Then
            Dim selectedTuple As Tuple(Of String, String) = thisComboBox.SelectedItem
            Me.DepartmentCodeLabel.Text = selectedTuple.Item1
        End If
    End Sub
    Private Sub LocationTypeComboBox_SelectedIndexChanged(s As Object, e As EventArgs) Handles LocationTypeComboBox.SelectedIndexChanged
        ' Synchronize the label with the drop-down selection.
        Dim thisComboBox As ComboBox = CType(s, ComboBox)
        If thisComboBox.SelectedItem IsNot Nothing Then
            Dim selectedTuple As Tuple(Of String, String) = thisComboBox.SelectedItem
            Me.LocationTypeCodeLabel.Text = selectedTuple.Item1
        End If
    End Sub

    ' Constants - Column Names
    Public Class ColumnNames
        ''' <summary>
        ''' These names are shared by the table definition, the grid column lookups and the resize
        ''' handler. Renaming one here changes all three together.
        ''' </summary>
        Public Shared ReadOnly Property LocalCode As String = "LocalCode"
        Public Shared ReadOnly Property CALNEVIO_Code As String = "CALNEVIO_Code"
        Public Shared ReadOnly Property Description As String = "Description"
    End Class

    ''' <summary>
    ''' The usable width is split into thirds, and Description takes the remainder. For example, 500
    ''' pixels gives 166, 166 and 168.
    ''' </summary>
    Private Sub LocationDataGrid_Resized(s As Object, e As EventArgs) Handles LocationDataGrid.Resize
        ' Make sure that there is a column to resize.
        Dim thisDataGrid As DoubleBufferedDataGridView = CType(s, DoubleBufferedDataGridView)
        ' Resize can fire before the table is bound and the columns exist. That is why the
        ' constructor calls this again after binding.
        If thisDataGrid.ColumnCount > 0 Then
            Dim usableWidth As Integer = thisDataGrid.GetUsableGridWidth()
            Dim standardColumnWidth As Integer = usableWidth \ 3

            ' Exact the straightforward columns.
            thisDataGrid.Columns(ColumnNames.LocalCode).Width = standardColumnWidth
            thisDataGrid.Columns(ColumnNames.CALNEVIO_Code).Width = standardColumnWidth

            'Make the fill column as large as possible.
            thisDataGrid.Columns(ColumnNames.Description).Width = usableWidth - 2 * standardColumnWidth
        End If
    End Sub

    Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        ' Index 0 is always the blank option, because each Populate method adds it first. The
        ' entry is refused only when all three lists are blank, so any single choice is enough.
        ' SearchComboBox never selects the blank option, because its only component is an empty
        ' string, which no search term can prefix.
        If InstitutionComboBox.SelectedIndex = 0 AndAlso
                DepartmentComboBox.SelectedIndex = 0 AndAlso
                LocationTypeComboBox.SelectedIndex = 0 Then
            ' Don't allow the user to submit empty/meaningless entries.
            MessageBox.Show(TorroTec_Resources.Resources.InvalidEntry)

        Else
            ' Accept results.
            Me.DialogResult = DialogResult.OK
            ' Setting DialogResult before closing makes ShowDialog return OK. The caller
            ' presumably checks this before calling RetrieveResults.
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' The designer also gives this button DialogResult Cancel and makes it the form's
    ''' CancelButton, so Escape closes the dialog the same way.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Dismiss the form without changes.
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#Region "Load DataGrid Values"

    ' Initialize and Load control
    Private Sub InitializeDataGrid(ByVal localCodes As List(Of String))
        ' Initialize table.
        LocationDataTable = GenerateLocationDataTable(localCodes)

        ' Bind the table to the grid.
        LocationDataGrid.DataSource = LocationDataTable

        ' Set column headers.
        With LocationDataGrid
            ' The columns only exist once DataSource is set, because the grid generates them from
            ' the table. They are looked up by the ColumnNames values, which must match the names
            ' given in GenerateLocationDataTable.
            .Columns(ColumnNames.LocalCode).HeaderText = TorroTec_Resources.Resources.LocalCode
            .Columns(ColumnNames.CALNEVIO_Code).HeaderText = TorroTec_Resources.NonTranslatedResources.CALNEVIO
            .Columns(ColumnNames.Description).HeaderText = TorroTec_Resources.Resources.Description
        End With
    End Sub

    ''' <summary>
    ''' LocalCode is the primary key, so a duplicate in localCodes makes Rows.Add throw. The CALNEVIO
    ''' code and description start as copies of the local code for the user to edit in the grid. An
    ''' empty list gives an empty table.
    ''' </summary>
    Private Shared Function GenerateLocationDataTable(ByVal localCodes As List(Of String)) As DataTable
        Dim resultsTable As New DataTable

        ' Define the table structure.
        With resultsTable.Columns
            .Add(ColumnNames.LocalCode, GetType(String))
            .Add(ColumnNames.CALNEVIO_Code, GetType(String))
            .Add(ColumnNames.Description, GetType(String))
        End With

        ' Set the column the primary key column.
        resultsTable.Columns(ColumnNames.LocalCode).ReadOnly = True
        resultsTable.PrimaryKey = {resultsTable.Columns(ColumnNames.LocalCode)}

        ' Populate the table with the list of local codes.
        For Each localEnzyme As String In localCodes
            Dim newRow As DataRow = resultsTable.NewRow()
            newRow(ColumnNames.LocalCode) = localEnzyme
            newRow(ColumnNames.CALNEVIO_Code) = localEnzyme
            newRow(ColumnNames.Description) = localEnzyme
            resultsTable.Rows.Add(newRow)
        Next

        Return resultsTable
    End Function
#End Region

#Region "Populate drop-down Options"
    Private Sub PopulateInstitutionOptions()
        ' Define a blank choice to ensure none of the entries in the drop down are passed for any reason.
        Dim blankOption As Tuple(Of String, String) = New Tuple(Of String, String)(String.Empty, String.Empty)
        ' The order is relied on elsewhere: index 0 is blank, and index 1 is the configured
        ' laboratory that LoadForm selects.
        InstitutionComboBox.Items.AddRange({blankOption, _
                                            FormatOption(BacLinkConfig.LaboratoryCode, BacLinkConfig.LaboratoryName), _
                                            FormatOption("oth", TorroTec_Resources.Resources.Other)})

        ' Configure drop-down options.
        InstitutionComboBox.DisplayMember = "Item2"
        InstitutionComboBox.ValueMember = "Item1"
    End Sub
    Private Sub PopulateDepartmentOptions()
        ' Define a blank choice to ensure none of the entries in the drop down are passed for any reason.
        Dim blankOption As Tuple(Of String, String) = New Tuple(Of String, String)(String.Empty, String.Empty)
        ' The blank option must stay first, because OkButton_Click treats index 0 as no choice.
        DepartmentComboBox.Items.AddRange({blankOption, _
                                           FormatOption("med", TorroTec_Resources.Resources.Medicine), _
                                           FormatOption("sur", TorroTec_Resources.Resources.Surgery), _
                                           FormatOption("icu", TorroTec_Resources.Resources.IntensiveCareUnit), _
                                           FormatOption("int", TorroTec_Resources.Resources.IntermediateCareUnit), _
                                           FormatOption("obg", TorroTec_Resources.Resources.Obstetrics_Gynecology), _
                                           FormatOption("ped", TorroTec_Resources.Resources.Pediatric), _
                                           FormatOption("neo", TorroTec_Resources.Resources.Neonatology), _
                                           FormatOption("inf", TorroTec_Resources.Resources.InfectiousDiseases), _
                                           FormatOption("hao", TorroTec_Resources.Resources.Hematology_Oncology), _
                                           FormatOption("psy", TorroTec_Resources.Resources.Psychiatry), _
                                           FormatOption("eme", TorroTec_Resources.Resources.Emergency), _
                                           FormatOption("out", TorroTec_Resources.Resources.Outpatient), _
                                           FormatOption("lab", TorroTec_Resources.Resources.Laboratory), _
                                           FormatOption("cli", TorroTec_Resources.Resources.OtherClinic), _
                                           FormatOption("hos", TorroTec_Resources.Resources.OtherHospital), _
                                           FormatOption("com", TorroTec_Resources.Resources.Community), _
                                           FormatOption("mix", TorroTec_Resources.Resources.Mixed), _
                                           FormatOption("oth", TorroTec_Resources.Resources.Other), _
                                           FormatOption("unk", TorroTec_Resources.Resources.Unknown)})

        ' Configure drop-down options.
        DepartmentComboBox.DisplayMember = "Item2"
        DepartmentComboBox.ValueMember = "Item1"
    End Sub
    Private Sub PopulateLocationTypeOptions()
        ' Define a blank choice to ensure none of the entries in the drop down are passed for any reason.
        Dim blankOption As Tuple(Of String, String) = New Tuple(Of String, String)(String.Empty, String.Empty)
        ' The blank option must stay first, because OkButton_Click treats index 0 as no choice.
        ' Entry order also decides which item a search selects first.
        LocationTypeComboBox.Items.AddRange({blankOption, _
                                             FormatOption("out", TorroTec_Resources.Resources.Outpatient), _
                                             FormatOption("in", TorroTec_Resources.Resources.Inpatient), _
                                             FormatOption("inx", TorroTec_Resources.Resources.InpatientNonICU), _
                                             FormatOption("icu", TorroTec_Resources.Resources.IntensiveCareUnit), _
                                             FormatOption("eme", TorroTec_Resources.Resources.Emergency), _
                                             FormatOption("nur", TorroTec_Resources.Resources.NursingHome), _
                                             FormatOption("com", TorroTec_Resources.Resources.Community), _
                                             FormatOption("lab", TorroTec_Resources.Resources.Laboratory), _
                                             FormatOption("hos", TorroTec_Resources.Resources.OtherHospital), _
                                             FormatOption("cli", TorroTec_Resources.Resources.OtherClinic), _
                                             FormatOption("mix", TorroTec_Resources.Resources.Mixed), _
                                             FormatOption("unk", TorroTec_Resources.Resources.Unknown), _
                                             FormatOption("oth", TorroTec_Resources.Resources.Other), _
                                             FormatOption("sla", TorroTec_Resources.Resources.Slaughterhouse), _
                                             FormatOption("vet", TorroTec_Resources.Resources.VeterinaryClinic), _
                                             FormatOption("far", TorroTec_Resources.Resources.Farm), _
                                             FormatOption("fie", TorroTec_Resources.Resources.Field), _
                                             FormatOption("sto", TorroTec_Resources.Resources.Store_Market), _
                                             FormatOption("zoo", TorroTec_Resources.Resources.Zoo), _
                                             FormatOption("res", TorroTec_Resources.Resources.Restaurant)})

        ' Configure drop-down options.
        LocationTypeComboBox.DisplayMember = "Item2"
        LocationTypeComboBox.ValueMember = "Item1"
    End Sub
    ''' <summary>
    ''' The tuple holds the code as Item1 and the display text as Item2, matching the ValueMember
    ''' and DisplayMember set on each list.
    ''' </summary>
    Private Shared Function FormatOption(ByVal code As String, ByVal description As String) As Tuple(Of String, String)
        Return New Tuple(Of String, String)(code, description)
    End Function
#End Region

End Class

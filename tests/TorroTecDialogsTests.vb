Imports System.Data.SQLite
Imports System.Windows.Forms
Imports TorroTec
Imports TorroTec.DataManipulation

''' <summary>
''' 004's dialogs opened as a host opens them (ShowDialog), on small files made here. Each step runs
''' on the next dialog that opens and uses its own controls and buttons; message boxes are answered Yes.
''' </summary>
Public Class TorroTecDialogsTests
    Inherits TempFolderTests

    ' Folders end with a backslash, as the code joins them.
    Public Sub New()
        MyBase.New("\")
    End Sub

    <Fact>
    Public Sub CodePickersReturnTheCodeChosen()
        ' The local code BLOOD is offered two codes to pick from, Blood and Urine.
        Using generic As New BacLinkDefineGenericCode(New List(Of String) From {"BLOOD"}, {Tuple.Create("bl", "Blood"), Tuple.Create("ur", "Urine")}.ToList(), "Specimen")
            ' The search made from the local code shows Blood; a new search hides it and picks the one match.
            ' A search that matches nothing maps no code (Mono keeps the current last row shown), and OK
            ' refuses that and keeps the picker open.
            Show(generic,
                Sub(d)
                    ' The label must be at least as tall as its text in the dialog's font, so the
                    ' text is not cut off.
                    Assert.True(Ctl(Of Label)(d, "SearchLabel").Height >= TextRenderer.MeasureText("Search", d.Font).Height)
                    ' "uri" matches only Urine, which the OK at the end of the step returns.
                    Fill(d, "SearchTextBox", "uri")
                    Fill(d, "SearchTextBox", "zzz")
                    ' "zzz" matches nothing, so OK refuses; Visible shows the dialog is still
                    ' open.
                    Click(d, "OkButton")
                    Assert.True(d.Visible)
                    Fill(d, "SearchTextBox", "uri")
                    Click(d, "OkButton")
                End Sub)
            ' The picked code comes back in the Code column of the first row.
            Assert.Equal("ur", generic.RetrieveResults().Rows(0)("Code"))
        End Using
        ' The antibiotic dialog gets one drug with its code, name, guideline and potency.
        Dim drugs As New DataTable
        drugs.Columns.AddRange({"WHON5_CODE", "ANTIBIOTIC", "GUIDELINES", "POTENCY"}.Select(Function(c) New DataColumn(c)).ToArray())
        drugs.Rows.Add("AMP", "Ampicillin", "CLSI", "10")
        ' The first entry is left empty. The second one's export field, X_2, is the user-defined
        ' code already taken.
        Dim fields = {New Type_ImportExportFields, New Type_ImportExportFields With {.ExportField = New DataField With {.dbName = "X_2"}}}
        ' The file holds several methods per line, but only MIC columns, so MIC is the method.
        Dim config = Configuration()
        config.ImportFile.MultipleMethodsPerLine = True
        ' Setting index 1 is why RetrieveResults reports method 1 below.
        config.ImportFile.MethodTested(1) = True
        Using antibiotic As New BacLinkDefineAntibiotic(config, fields, drugs, New List(Of String) From {"LOCAL"})
            ' X_2 is taken, so UserDefinedAntibiotics offers X_3; X_0 is refused and keeps it open
            ' for X_3 to be typed back.
            Assert.Equal(DialogResult.OK, Show(antibiotic,
                Sub(d)
                    ' Opens the user-defined antibiotic dialog, which the second step answers; the
                    ' OK that follows then closes the main dialog.
                    Click(d, "UserDefinedAntibioticButton")
                    Click(d, "OkButton")
                End Sub,
                Sub(u)
                    ' A refused code cancels the closing. The second try is posted with
                    ' BeginInvoke so it runs only after the cancelled closing has finished.
                    AddHandler u.FormClosing, Sub(o, e)
                                                  If e.Cancel Then u.BeginInvoke(Sub()
                                                                                     Fill(u, "txtAntibioticCode", "X_3")
                                                                                     Click(u, "cmdOK")
                                                                                 End Sub)
                                              End Sub
                    ' X_0 lies below the allowed range, so the message box is shown and answered.
                    Fill(u, "txtAntibioticCode", "X_0")
                    Click(u, "cmdOK")
                End Sub))
            ' Only the one refusal message was shown while the dialog was open.
            Assert.Equal({TorroTec_Resources.Resources.YouMustEnterACodeBetweenX_1AndX99}, Messages)
            Dim method As Integer
            ' The code typed on the second try is the one returned.
            Assert.Equal("X_3", antibiotic.RetrieveResults(method).Rows(0)("AbxCode"))
            Assert.Equal(1, method)
        End Using
        Using location As New BacLinkDefineLocationCode(Configuration(), New List(Of String) From {"W1"})
            Show(location,
                Sub(d)
                    ' "surg" picks the department whose code is sur.
                    Fill(d, "DepartmentSearchTextBox", "surg")
                    Click(d, "OkButton")
                End Sub)
            Dim codes As DataTable = Nothing, entry As DictionaryInfoEntry
            location.RetrieveResults(codes, entry)
            ' The institution code comes from the configuration's laboratory code, and no location
            ' type is set.
            Assert.Equal({"LAB", "sur", ""}, {entry.DictCalnevioInstitutionCode, entry.DictCalnevioDepartmentCode, entry.DictCalnevioLocationType})
        End Using
    End Sub

    <Fact>
    Public Sub OrganismPickerSavesTheFlagFieldItAddsToTheConfigurationFile()
        ' The first entry is left empty. Two organisms share the genus STA, so the search must
        ' tell them apart.
        Dim organisms = {New Type_Organism, New Type_Organism With {.CalnevioOrganismCode = "sau", .CalnevioOrganismName = "Staphylococcus aureus", .CalnevioOrganismStatus = "C", .CalnevioOrganismGenus = "STA"},
                         New Type_Organism With {.CalnevioOrganismCode = "sep", .CalnevioOrganismName = "Staphylococcus epidermidis", .CalnevioOrganismStatus = "C", .CalnevioOrganismGenus = "STA"}}
        Dim fields = {New Type_ImportExportFields, New Type_ImportExportFields With {.ExportField = New DataField With {.dbName = "ORGANISM", .dbType = "TEXT", .dbLength = 6}}}
        Using organism As New BacLinkDefineOrganismCode(New List(Of String) From {"STAPH AUREUS"}, Configuration(), New Type_StandardFields, organisms, fields, {New Criteria}, {New Type_ImportAntibioticFields})
            Show(organism,
                Sub(d)
                    ' Both words must match, so "sta aur" leaves only Staphylococcus aureus.
                    Fill(d, "SearchTextBox", "sta aur")
                    ' Index 1 of the MRSA box sets the flag MRSA(+) and adds an MRSA field.
                    Ctl(Of ComboBox)(d, "MrsaComboBox").SelectedIndex = 1
                    Click(d, "OkButton")
                End Sub)
            Dim codes As DataTable = Nothing, entry As DictionaryInfoEntry, newFields As Type_ImportExportFields() = Nothing
            organism.RetrieveResults(codes, entry, newFields)
            Assert.Equal({"sau", "MRSA(+)", "MRSA"}, {CStr(codes.Rows(0)("OrgCode")), entry.DictCalnevioOrganismFlags, newFields(1).ExportField.dbName})
        End Using
        ' The new field is also written to LAB.cfg, the file the configuration names in the test
        ' folder.
        Assert.Contains("MRSA (MRSA,Text,1,Display,Export) = None", File.ReadAllLines(Folder & "LAB.cfg"))
    End Sub

    <Fact>
    Public Sub CodeDictionaryEditorSavesTextSQLiteAndDBaseDictionaries()
        ' A comma-delimited dictionary with a header line and two codes.
        File.WriteAllText(Folder & "codes.txt", "LOCAL,DESCRIPTION" & vbCrLf & "a,Alpha" & vbCrLf & "b,Beta" & vbCrLf)
        EditDictionary("TEXT-COMMA", "codes.txt", "CODES",
            Sub(d)
                Dim grid = Ctl(Of DataGridView)(d, "TableDisplayGrid")
                ' Bravo typed into b's cell and Enter, into the new row; then Exit takes the focus (its
                ' question is cancelled) before the save.
                grid.Focus()
                ' Row 1, cell 1 is b's description.
                grid.CurrentCell = grid.Rows(1).Cells(1)
                grid.BeginEdit(True)
                grid.EditingControl.Text = "Bravo"
                ' ProcessDialogKey is non-public, so Enter is delivered by reflection. It commits
                ' the typed text as the grid does for a real key.
                GetType(DoubleBufferedDataGridView).GetMethod("ProcessDialogKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(grid, {Keys.Enter})
                Ctl(Of Button)(d, "ExitButton").Focus()
            End Sub)
        ' Exit after the save asks nothing.
        Assert.Equal({TorroTec_Resources.Resources.ChangesSavedSuccessfully}, Messages)
        ' Only b's description changed, and the header line is kept.
        Assert.Equal({"LOCAL,DESCRIPTION", "a,Alpha", "b,Bravo"}, File.ReadAllLines(Folder & "codes.txt"))

        ' The specimen dictionary is special: its row is mapped through the code picker.
        Query("dict.sqlite", "CREATE TABLE SPEC_TYPE ([Local Specimen Code], [CALNEVIO Specimen Code], [CALNEVIO Specimen Number], [Specimen Name]); INSERT INTO SPEC_TYPE VALUES ('URINE', NULL, NULL, NULL)")
        ' The Edit button opens the specimen code picker on the first row, and the next step picks
        ' Urine there.
        EditDictionary(DataFileFormats.SQLite, "dict.sqlite", CommonFields.Specimen.SpecimenType, Sub(d) Click(d, "EditButton"),
            Sub(picker)
                Fill(picker, "SearchTextBox", "uri")
                Click(picker, "OkButton")
            End Sub)
        ' The picker fills the code, number and name from the specimen list that EditDictionary
        ' passes in.
        Assert.Equal({"URINE|ur|7|Urine"}, Query("dict.sqlite", "SELECT * FROM SPEC_TYPE"))

        ' CODE is 6 wide and DESCRIPTION 20 wide, with two records.
        Dbf("dict.dbf", "CODE:6,DESCRIPTION:20", {"a", "Alpha"}, {"b", "Beta"})
        ' EditDictionary selects the first row, so Delete removes a and leaves b.
        EditDictionary(DataFileFormats.dBASE, "dict.dbf", "CODES", Sub(d) Click(d, "DeleteButton"))
        Assert.Equal({"b|Beta"}, DbfRows("dict.dbf"))
    End Sub

    <Fact>
    Public Sub DatabaseVisualizerFiltersByColumnAndReplacesInTheRowsShown()
        ' LAB.sqlite gets four isolates: three from L1 and one from L2.
        dBASE_Library.ConvertToSQLite(Isolates(), Folder & "LAB.sqlite", False, Text.Encoding.UTF8)
        Using viewer As New DatabaseVisualizer(Folder & "LAB.sqlite")
            ' busy starts as True, so the first wait lasts until the initial load has finished.
            Dim busy = True
            AddHandler viewer.BackgroundOperationStarted, Sub() busy = True
            AddHandler viewer.BackgroundOperationCompleted, Sub(r) busy = False
            viewer.Show()
            Dim rowCount = Function()
                               DialogAnswers.WaitFor(Function() Not busy)
                               ' Waits for the background work to end, then takes the fourth
                               ' space-separated word of the page label as the row count.
                               Return Ctl(Of Label)(viewer, "PageNumberLabel").Text.Split(" "c)(3)
                           End Function
            Assert.Equal("4", rowCount())
            Dim grid = Ctl(Of DataGridView)(viewer, "VisualizerDataGrid")
            ' Only these columns are shown, in this display order.
            Assert.Equal({"Row number", "LABORATORY", "PATIENT_ID", "ORGANISM", "SPEC_DATE"}, grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.HeaderText))
            Dim filter = Sub(column As String, [step] As Action(Of Form))
                             Using New DialogAnswers([step])
                                 ' A left click on the column header (row -1) calls the non-public
                                 ' handler that opens the filter dialog. The step answers that
                                 ' dialog, and leaving Using throws anything the step raised.
                                 CallHandler(viewer, "ColumnClick", grid, New DataGridViewCellMouseEventArgs(grid.Columns(column).Index, -1, 0, 0, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
                             End Using
                         End Sub
            filter("LABORATORY",
                Sub(d)
                    CType(Ctl(Of DataGridView)(d, "FilterOptionsDataGrid").DataSource, DataTable).Rows(2)(0) = False ' L2
                    Click(d, "OkButton")
                End Sub)
            ' Unchecking L2 leaves the three L1 rows.
            Assert.Equal("3", rowCount())
            ' Reopened, the filter shows the values it keeps.
            filter("LABORATORY",
                Sub(d)
                    Assert.Equal({False, True, False}, CType(Ctl(Of DataGridView)(d, "FilterOptionsDataGrid").DataSource, DataTable).Rows.Cast(Of DataRow).Select(Function(r) CBool(r(0))))
                    Click(d, "OkButton")
                End Sub)
            ' Accepting the reopened filter changes nothing.
            Assert.Equal("3", rowCount())
            filter("SPEC_DATE",
                Sub(d)
                    Ctl(Of CheckBox)(d, "StartDateCheckbox").Checked = True
                    Ctl(Of DateTimePicker)(d, "StartDatePicker").Value = #3/1/2024#
                    Click(d, "OkButton")
                End Sub)
            ' Of the three L1 rows, the two dated from the start date on remain.
            Assert.Equal("2", rowCount())
            filter("PATIENT_ID",
                Sub(d)
                    Fill(d, "ManualSearchTextBox", "3")
                    ' Enter adds "3" as a search term through the box's key handler, so only P3
                    ' remains.
                    CallHandler(d, "SearchTermAdded", Ctl(Of TextBox)(d, "ManualSearchTextBox"), New KeyEventArgs(Keys.Enter))
                    Assert.False(Ctl(Of DataGridView)(d, "ManualEntriesDataGrid").IsCurrentCellInEditMode) ' the next key goes to the search box
                    Click(d, "OkButton")
                End Sub)
            Assert.Equal("1", rowCount())
            ' Declared before it is assigned, so the step can read its own Messages list.
            Dim answers As DialogAnswers = Nothing
            answers = New DialogAnswers(
                Sub(d)
                    ' The second tab holds the replace controls.
                    Ctl(Of TabControl)(d, "MainTabContainer").SelectedIndex = 1
                    Fill(d, "ReplaceSearchTextBox", "eco")
                    Fill(d, "ReplaceReplaceWithTextBox", "esc")
                    ' The search is limited to ORGANISM.
                    Ctl(Of ComboBox)(d, "ReplaceSearchInComboBox").SelectedValue = "ORGANISM"
                    Click(d, "ReplaceAllButton") ' finds the matches
                    DialogAnswers.WaitFor(Function() Ctl(Of DataGridView)(d, "ResultsDataGrid").RowCount > 0)
                    ' Text changed without a key, as a paste does, makes the next click search again.
                    Fill(d, "ReplaceSearchTextBox", "ECO")
                    Click(d, "ReplaceAllButton")
                    DialogAnswers.WaitFor(Function() Not busy AndAlso Ctl(Of DataGridView)(d, "ResultsDataGrid").RowCount > 0)
                    Assert.Empty(answers.Messages)
                    ' The third click replaces in the one row still shown.
                    Click(d, "ReplaceAllButton")
                    DialogAnswers.WaitFor(Function() Not busy)
                    Click(d, "Cancel_Button")
                End Sub)
            Using answers
                ' The click opens the find-and-replace dialog modally, so the step runs while this
                ' call waits.
                Click(viewer, "FindAndReplaceButton")
            End Using
            Click(viewer, "ResetTableButton")
            ' Reset clears the filters and shows all four rows again.
            Assert.Equal("4", rowCount())
        End Using
        ' Only P3's row, the only one shown during the replacement, changed from eco to esc.
        Assert.Equal({"eco", "sau", "esc", "eco"}, Query("LAB.sqlite", "SELECT ORGANISM FROM Isolates ORDER BY ROW_IDX"))
    End Sub

    <Fact>
    Public Sub DatabaseVisualizerTurnsThePageWhereItsLinkIsDrawn()
        ' Sixty records make two pages.
        Dbf("LAB.dbf", "PATIENT_ID:10", Enumerable.Range(1, 60).Select(Function(i) New Object() {"P" & i}).ToArray())
        dBASE_Library.ConvertToSQLite(Folder & "LAB.dbf", Folder & "LAB.sqlite", False, Text.Encoding.UTF8)
        Using viewer As New DatabaseVisualizer(Folder & "LAB.sqlite")
            viewer.Show()
            Dim page = Ctl(Of Label)(viewer, "PageNumberLabel"), link = Ctl(Of LinkLabel)(viewer, "NextPageLinkLabel")
            ' Waits for the first page and for the link to be enabled.
            DialogAnswers.WaitFor(Function() page.Text.EndsWith("1 / 2") AndAlso link.Enabled)
            ' A click in the middle of the link, where its text is drawn.
            For Each handler In {"OnMouseDown", "OnMouseUp"}
                ' The protected mouse handlers are invoked by reflection with the point at the
                ' link's centre, so the link's own hit test decides.
                GetType(LinkLabel).GetMethod(handler, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New MouseEventArgs(MouseButtons.Left, 1, link.Width \ 2, link.Height \ 2, 0)})
            Next
            ' The label then shows the second of two pages.
            DialogAnswers.WaitFor(Function() page.Text.EndsWith("2 / 2"))
        End Using
    End Sub

    <Fact>
    Public Sub FolderAndFileNameDialogsReturnThePlaceChosen()
        Using folderDialog As New SelectFolderDialog(Folder)
            Show(folderDialog,
                Sub(d)
                    ' The new-folder dialog opened here is answered by the second step. The OK
                    ' that follows accepts the folder that step selected.
                    Click(d, "CreateANewFolderButton")
                    Click(d, "OkButton")
                End Sub,
                Sub(n)
                    Fill(n, "NewDirectoryTextBox", "sub")
                    Click(n, "OkButton")
                End Sub)
            ' The path is returned in full, with a trailing backslash.
            Assert.Equal(New DirectoryInfo(Folder & "sub").FullName & "\", folderDialog.SelectedPath)
        End Using
        ' GetFileName shows its SaveFileDialog on a thread of its own.
        Dim filePath = Folder, fileName = "out", fileFormat = ""
        Using New DialogAnswers(DialogAnswers.ChooseFile("new.dbf", 2)) ' dBASE
            ' While the task waits on the dialog, WaitFor keeps handling window messages on this
            ' thread.
            Dim chosen = Threading.Tasks.Task.Run(Function() NewCALNEVIOFileDialog.GetFileName(filePath, fileName, "DATA", fileFormat))
            DialogAnswers.WaitFor(Function() chosen.IsCompleted)
            Assert.True(chosen.Result)
        End Using
        ' The file name is returned without the folder, and type index 2 gives the dBASE format.
        Assert.Equal({Folder, "new.dbf", DataFileFormats.dBASE}, {filePath, fileName, fileFormat})
    End Sub

    <Fact>
    Public Sub UpgradeFilesToSQLiteConvertsTheFileChosenInFileSelectionAndBacksItUp()
        ' Makes LAB.dbf, the file the selection window finds.
        Isolates()
        ' The dialog is placed at the screen's top-left corner, and the selection window opened
        ' from it must still have no negative position.
        Using upgrade As New UpgradeFilesToSQLite(Folder, "Lab", "LAB", New Dictionary(Of String, Boolean), Folder, New List(Of Tuple(Of String, String)), Text.Encoding.UTF8) With {.StartPosition = FormStartPosition.Manual, .Location = Drawing.Point.Empty}
            Show(upgrade,
                Sub(d)
                    Click(d, "BeginConversionButton") ' refused: no file chosen yet
                    Assert.Equal({TorroTec_Resources.Resources.SelectDataFiles}, Messages)
                    ' Opens the file selection, which the second step answers.
                    Click(d, "DataFilesButton")
                    ' This choice is why LAB.dbf is afterwards found only in Backup.
                    Ctl(Of RadioButton)(d, "MoveTheOriginalFilesToBackupFoldersRadioButton").Checked = True
                    Click(d, "BeginConversionButton")
                    ' The conversion runs in the background, and the button is enabled again when
                    ' it is done.
                    DialogAnswers.WaitFor(Function() Ctl(Of Button)(d, "BeginConversionButton").Enabled)
                    Click(d, "Cancel_Button")
                End Sub,
                Sub(selection)
                    Assert.True(selection.Left >= 0 AndAlso selection.Top >= 0) ' on the screen
                    ' A typed path may use "/"; a folder that does not exist is refused.
                    Fill(selection, "CurrentPathTextBox", Folder & "nothere/x*")
                    CallHandler(selection, "SearchKeyPressed", Ctl(Of TextBox)(selection, "CurrentPathTextBox"), New KeyEventArgs(Keys.Enter))
                    Assert.Equal(TorroTec_Resources.Resources.TheFolderWasNotFound, Messages.Last())
                    ' The file list shows the start folder's files that match the lab's filter.
                    Ctl(Of ListView)(selection, "FileListView").Items(0).Selected = True
                    ' The selected file is added to the list, and OK returns it to the upgrade
                    ' dialog.
                    Click(selection, "AddSelectionButton")
                    Click(selection, "OkButton")
                End Sub)
        End Using
        ' The four PATIENT_ID values show that every record was converted.
        Assert.Equal({"P1", "P2", "P3", "P4"}, Query("LAB.sqlite", "SELECT PATIENT_ID FROM Isolates"))
        Assert.False(File.Exists(Folder & "LAB.dbf"))
        Assert.True(File.Exists(Folder & "Backup\LAB.dbf"))
    End Sub

    <Fact>
    Public Sub ModifyFileStructureSavesACopyWithFieldsMovedRenamedResizedAndDeleted()
        Isolates()
        Dim fieldList As New DataTable
        fieldList.Columns.AddRange({New DataColumn("FIELD_NAME"), New DataColumn("FIELD_DESC")})
        Using modify As New ModifyFileStructure(New FileName("LAB.dbf", Folder, Folder, "LAB.dbf"), fieldList, "Lab", "LAB", Text.Encoding.UTF8)
            Show(modify,
                Sub(d)
                    Dim grid = Ctl(Of DataGridView)(d, "FieldDataGrid")
                    ' The four fields load in the background, so the step waits for them.
                    DialogAnswers.WaitFor(Function() grid.RowCount = 4)
                    ' Turns on editing of the field grid.
                    Click(d, "EditTableButton")
                    Dim fields = CType(grid.DataSource, DataTable), length = grid.Columns("FieldLength").Index
                    ' A length is typed into its cell: over 200 is refused and the cell is not left.
                    For Each typed In {"300", "1"}
                        grid.CurrentCell = grid.Rows(0).Cells(length)
                        grid.BeginEdit(True)
                        grid.EditingControl.Text = typed
                        grid.CurrentCell = grid.Rows(1).Cells(length)
                    Next
                    Assert.Equal({TorroTec_Resources.Resources.TheMaximumLengthIs200Characters}, Messages)
                    ' PATIENT_ID is marked for deletion.
                    fields.Rows(1)("DeleteField") = True
                    ' A name typed with blanks around and within it is saved trimmed, with underscores.
                    grid.CurrentCell = grid.Rows(2).Cells(grid.Columns("FieldName").Index)
                    grid.BeginEdit(True)
                    grid.EditingControl.Text = " ORG CODE "
                    ' Leaving the cell commits the typed name. The current row is then SPEC_DATE,
                    ' which Move Up puts above ORG_CODE.
                    grid.CurrentCell = grid.Rows(3).Cells(1)
                    Click(d, "MoveUpButton")
                    ' Save As opens the file dialog that the last step answers with NEW.dbf and
                    ' type index 1.
                    Click(d, "SaveAsButton")
                    Click(d, "Cancel_Button")
                End Sub,
                DialogAnswers.ChooseFile(Path.GetFullPath(Folder & "NEW.dbf"), 1))
        End Using
        ' Each row is LABORATORY cut to one character, then the date as month and day, then the
        ' organism.
        Assert.Equal({"L|01-05|eco", "L|02-10|sau", "L|03-15|eco", "L|04-20|eco"}, DbfRows("NEW.dbf", "MM-dd"))
        Assert.Equal({"LABORATORY", "SPEC_DATE", "ORG_CODE"}, dBASE_Library.GetSchema(Folder & "NEW.dbf", 0, 0).Skip(1).Select(Function(f) f.dbName))
    End Sub

    <Fact>
    Public Sub ConfigurationFileUpgradeRewritesTheFileAsUtf8AndKeepsTheOriginal()
        ' Written in code page 1252, with a non-ASCII letter on the second line.
        File.WriteAllText(Folder & "LAB.cfg", "BACLINK VERSION = B" & vbCrLf & "LABORATORY NAME = Hôpital" & vbCrLf, Text.Encoding.GetEncoding(1252))
        Dim sample As String = Nothing
        Using upgrade As New ConfigurationFileUpgrade(Folder & "LAB.cfg", Text.Encoding.GetEncoding(850), Text.Encoding.GetEncoding(1252))
            Assert.Equal(DialogResult.OK, Show(upgrade,
                Sub(d)
                    sample = Ctl(Of TextBox)(d, "SampleText").Text
                    Click(d, "UpgradeButton")
                End Sub))
        End Using
        ' The dialog opens on the Windows code page and shows the lines that need it.
        Assert.Equal("LABORATORY NAME = Hôpital", sample)
        ' The encoding line is inserted as the second line, and the text read back as UTF-8
        ' matches what was written.
        Assert.Equal({"BACLINK VERSION = B", ConfigurationHelper.UTF8EncodingLine, "LABORATORY NAME = Hôpital"}, File.ReadAllLines(Folder & "LAB.cfg", Text.Encoding.UTF8))
        ' The original is kept as the only file in Backup.
        Assert.Single(Directory.GetFiles(Folder & "Backup"))
    End Sub

    <Fact>
    Public Sub ProfileSelectionTakesTheDrugsChosenInEditIndividualProfile()
        ' The profile file lists four antibiotics under its [Antibiotics] section.
        File.WriteAllText(Folder & "LABXYZ.ABC", "[Antibiotics]" & vbCrLf & "AMP,Ampicillin,a,b" & vbCrLf & "GEN,Gentamicin,a,b" & vbCrLf & "OXA,Oxacillin,a,b" & vbCrLf & "TCY,Tetracycline,a,b" & vbCrLf & vbCrLf)
        Dim profiles As New DataTable
        profiles.Columns.AddRange({New DataColumn("Lab"), New DataColumn("Profile"), New DataColumn("Drug code"), New DataColumn("% Int", GetType(Double)), New DataColumn("Tested", GetType(Long)),
                                   New DataColumn("% Tested", GetType(Double)), New DataColumn("Max Num Tested", GetType(Long))})
        ' The second value is each drug's % Tested.
        For Each drug In {({"AMP", 95}), ({"GEN", 80}), ({"OXA", 75}), ({"TCY", 40})}
            profiles.Rows.Add("ABC", "Staphylococcus aureus", drug(0), 0, 10, drug(1), 10)
        Next
        Using selection As New ProfileSelectionForm(profiles, Folder)
            Dim selected = Function() CStr(selection.RetrieveGroupings().Rows(0)("Selected Abx"))
            Assert.Equal("AMP,GEN,OXA", selected()) ' three drugs tested on at least 70%
            Assert.Equal(DialogResult.OK, Show(selection,
                Sub(d)
                    Dim grid = Ctl(Of DataGridView)(d, "SummaryDataGrid")
                    ' The handler for the Edit column opens the individual profile, which the
                    ' second step answers.
                    CallHandler(selection, "OpenEditForm", grid, New DataGridViewCellEventArgs(grid.Columns("Edit").Index, 0))
                    Click(d, "ContinueButton")
                End Sub,
                Sub(edit)
                    Dim drugs = CType(Ctl(Of DataGridView)(edit, "ProfileDataGrid").DataSource, DataTable)
                    ' GEN at row 1 is dropped, and TCY at row 3 is added.
                    drugs.Rows(1)("Included") = False
                    drugs.Rows(3)("Included") = True
                    Click(edit, "OkButton")
                End Sub))
            ' The choice made in the edit form replaces the one made by the threshold.
            Assert.Equal("AMP,OXA,TCY", selected())
        End Using
    End Sub

    <Fact>
    Public Sub DHIS2DialogFillsTheOptionsAndErrorDialogAnswersYes()
        Dim options As New DHIS2.Options
        DHIS2.Options.Initailize(options)
        Using dialog As New DHIS2AdditionalInputDialog(options, 1, Folder)
            Show(dialog,
                Sub(d)
                    Fill(d, "ParentOrgUnitUIDTextBox", "Abcdefghij1")
                    Fill(d, "OutputFile1TextBox", "data")
                    Fill(d, "MetadataOutputFileTextBox", "data.csv") ' refused: the same file as the data file
                    Click(d, "OkButton")
                    ' The data file is already named data.csv, so the same name for the metadata
                    ' file is refused.
                    Assert.Equal({TorroTec_Resources.Resources.DataFile}, Messages)
                    Fill(d, "MetadataOutputFileTextBox", "meta")
                    Click(d, "OkButton")
                End Sub)
            dialog.RetrieveFormOptions(options)
        End Using
        ' "data" and "meta" come back as full paths under the folder, with .csv and .xml added.
        Assert.Equal({"Abcdefghij1", Path.GetFullPath(Folder & "data.csv"), Path.GetFullPath(Folder & "meta.xml")}, {options.ParentOrgUnitID, options.OutputFileName1, options.MetadataFileName})
        Using dialog As New ErrorDialog("Error text", "log.txt", "LAB.cfg", True)
            ' Yes closes the error dialog with OK.
            Assert.Equal(DialogResult.OK, Show(dialog, Sub(d) Click(d, "YesButton")))
        End Using
    End Sub

#Region "Files and dialogs"
    Private Function Configuration() As Type_BacLinkConfiguration
        ' The settings point at LAB.cfg in the test folder, and Initialize fills in the rest.
        Dim config As New Type_BacLinkConfiguration With {.LaboratoryCode = "LAB", .LaboratoryName = "Lab one", .ConfigurationFilePath = Folder, .ConfigurationFileName = "LAB.cfg"}
        config.Initialize()
        Return config
    End Function

    ' Opens the editor on a dictionary in the folder, runs the change on the first row, saves and closes.
    Private Sub EditDictionary(format As String, file As String, table As String, change As Action(Of Form), ParamArray more As Action(Of Form)())
        ' The table name goes into DictFieldName.
        Dim info As New DictionaryInfo With {.DictFileFormat = format, .DictFilePath = Folder, .DictFileName = file, .DictFieldName = table}
        ' The first specimen is left empty. Urine's number 7 is what the specimen test expects to
        ' be saved.
        Dim specimens = {New Type_Specimen, New Type_Specimen With {.SpecimenCode = "ur", .SpecimenName = "Urine", .SpecimenTypeNumber = "7"}, New Type_Specimen With {.SpecimenCode = "bl", .SpecimenName = "Blood"}}
        Using editor As New CodeDictionaryEditor(info, New Dictionary(Of String, Boolean), Folder, {"CODE", "DESCRIPTION"}, Text.Encoding.UTF8, bacLinkCalnevioSpecimenTypes_:=specimens)
            Dim edit As Action(Of Form) =
                Sub(d)
                    ' Selecting the first row lets Edit and Delete act on it.
                    Ctl(Of DataGridView)(d, "TableDisplayGrid").Rows(0).Cells(0).Selected = True
                    change(d)
                    Click(d, "SaveChangesButton")
                    Click(d, "ExitButton")
                End Sub
            ' The edit step answers the editor, and the extra steps answer the dialogs it opens,
            ' in order.
            Show(editor, {edit}.Concat(more).ToArray())
        End Using
    End Sub

    Private Function Isolates() As String
        Return Dbf("LAB.dbf", "LABORATORY:3,PATIENT_ID:10,ORGANISM:6,SPEC_DATE:0", {"L1", "P1", "eco", #1/5/2024#}, {"L2", "P2", "sau", #2/10/2024#},
                   {"L1", "P3", "eco", #3/15/2024#}, {"L1", "P4", "eco", #4/20/2024#})
    End Function

    ' Writes a dBASE file with text fields of the widths given, or a date field for width 0.
    Private Function Dbf(file As String, fields As String, ParamArray records As Object()()) As String
        ' Each "name:width" pair becomes a text field of that width, or an 8-byte date field when
        ' the width is 0.
        Dim schema = fields.Split(","c).Select(Function(f) f.Split(":"c)).Select(Function(f) New KeyValuePair(Of String, dBASE_Field)(f(0),
            If(f(1) = "0", New dBASE_Field(GetType(Date), 8, 0, 0), New dBASE_Field(GetType(String), CInt(f(1)), 0, 0)))).ToList()
        Using writer As New dBASE_Library.Writer(Folder & file, schema, Text.Encoding.UTF8)
            For Each record In records
                writer.UpdateOrAppendRecord(True, schema.Select(Function(f, i) Tuple.Create(f.Key, record(i))).ToDictionary(Function(v) v.Item1, Function(v) v.Item2))
            Next
        End Using
        Return Folder & file
    End Function

    Private Function DbfRows(file As String, Optional dateFormat As String = "") As List(Of String)
        Using reader As New dBASE_Library.Reader(Folder & file, Text.Encoding.UTF8)
            ' Dates are formatted with dateFormat, where an empty format gives the default text,
            ' and the values are joined with "|".
            Return reader.GetDataTable().Select().Select(Function(r) String.Join("|", r.ItemArray.Select(Function(v) If(TypeOf v Is Date, CDate(v).ToString(dateFormat), v)))).ToList()
        End Using
    End Function

    Private Function Query(file As String, sql As String) As List(Of String)
        Using connection As New SQLiteConnection(SQLite_Database.GetSQLiteConnectionString(Folder & file)), command As New SQLiteCommand(sql, connection)
            connection.Open()
            Using reader = command.ExecuteReader()
                Dim rows As New List(Of String)
                While reader.Read()
                    ' DBNull joins as an empty string, so a NULL shows as nothing between the
                    ' bars.
                    rows.Add(String.Join("|", Enumerable.Range(0, reader.FieldCount).Select(Function(i) reader(i))))
                End While
                Return rows
            End Using
        End Using
    End Function

    ' The texts of the message boxes answered while the last dialog shown was open.
    Private Shared Messages As List(Of String)

    Private Shared Function Show(dialog As Form, ParamArray steps As Action(Of Form)()) As DialogResult
        Using answers As New DialogAnswers(steps)
            ' Messages points at this dialog's list before ShowDialog, so it keeps the texts
            ' answered while the dialog was open.
            Messages = answers.Messages
            ' ShowDialog blocks until the steps close the dialog, and the timer runs on this
            ' thread's message loop meanwhile. Leaving Using throws any failure.
            Return dialog.ShowDialog()
        End Using
    End Function

    Private Shared Sub CallHandler(form As Form, name As String, ParamArray arguments As Object())
        ' Finds a non-public instance method by name and calls it with the arguments given.
        form.GetType().GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form, arguments)
    End Sub

    Private Shared Function Ctl(Of T As Control)(form As Control, name As String) As T
        ' Searches all nested controls; when nothing matches, indexing the empty result throws.
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    Private Shared Sub Fill(form As Control, name As String, text As String)
        Ctl(Of TextBox)(form, name).Text = text
    End Sub

    Private Shared Sub Click(form As Control, name As String)
        ' PerformClick runs the button's Click as a user's click would.
        Ctl(Of Button)(form, name).PerformClick()
    End Sub

#End Region
End Class

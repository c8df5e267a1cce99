' A dialog that assigns one antibiotic code and name from a reference list to every local code it
' is given, and lets the caller read back the test method chosen. The constructor fills two
' DataTables and binds each to a grid: one row per local code, and one row per supplied antibiotic
' plus four special-case rows. On load, the test-method radio buttons are enabled or preset from
' the import settings, and the search box is seeded from the first local code, which filters the
' antibiotics grid by word prefixes. Choosing a single antibiotic row, or defining a user
' antibiotic, writes its code and name into all local-code rows, and a timer briefly highlights
' those columns. OK checks that a code and, where needed, a method were chosen before the caller
' uses RetrieveResults.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization

Public Class BacLinkDefineAntibiotic

   ''' <summary>
   ''' Column names shared by both DataTables and both grids; the bound grids generate columns with
   ''' these same names, so cells are looked up by them throughout.
   ''' </summary>
   Public Class ColumnNames
      Public Shared ReadOnly Property LocalCodeColumnHeader As String = "LocalCode"
      Public Shared ReadOnly Property AbxCodeColumnHeader As String = "AbxCode"
      Public Shared ReadOnly Property AbxNameColumnHeader As String = "AbxName"
   End Class

   ''' <summary>
   ''' Codes for the four extra rows appended after the catalog antibiotics; unlike catalog codes
   ''' they carry no potency suffix.
   ''' </summary>
   Public Class SpecialCases
      Public Shared ReadOnly Property BetaLactamase As String = "BETA"
      Public Shared ReadOnly Property ESBL As String = "ESBL"
      Public Shared ReadOnly Property InducibleClindamycinResistance As String = "INDUC_CLI"
      Public Shared ReadOnly Property Carbapenemase As String = "CARBAPENEM"
   End Class

   ''' <summary>
   ''' Fields are assigned before the grids are filled because LoadAntibioticsGrid reads
   ''' BacLinkAntibioticsTable; both grids are populated here so LoadForm can size columns and read
   ''' the first local code.
   ''' </summary>
   Public Sub New(bacLinkConfig_ As Type_BacLinkConfiguration, bacLinkFields_ As Type_ImportExportFields(), bacLinkAntibioticsTable_ As DataTable, localCodes As List(Of String))

      ' This call is required by the designer.
      InitializeComponent()

      ' Add any initialization after the InitializeComponent() call.
      BacLinkConfig = bacLinkConfig_
      BacLinkFields = bacLinkFields_
      BacLinkAntibioticsTable = bacLinkAntibioticsTable_

      LoadLocalCodesGrid(localCodes)
      LoadAntibioticsGrid()
   End Sub

   Private Sub LoadForm(s As Object, e As EventArgs) Handles MyBase.Load

      Dim importFile = BacLinkConfig.ImportFile

      Dim definedTestMethods = 0

      ' Indices 0, 1 and 2 stand for disk, MIC and Etest, the same order used by the radio buttons
      ' and by RetrieveResults.
      For i As Integer = 0 To 2
         If importFile.MethodTested(i) Then
            definedTestMethods += 1
         End If
      Next

      'Did they import this file as one which includes result sequence with differing test methods together in one row, and is at least one column for multiple methods defined
      If importFile.VariableSequence = False AndAlso importFile.MultipleMethodsPerLine AndAlso definedTestMethods > 1 Then
         ' The user chooses only for a fixed-sequence file with several methods per line and at
         ' least two method columns, and only the methods present are offered.
         DiskRadioButton.Enabled = importFile.MethodTested(0)
         MicRadioButton.Enabled = importFile.MethodTested(1)
         ETestRadioButton.Enabled = importFile.MethodTested(2)
      Else
         'The method will be predetermined by the dataset
         DiskRadioButton.Enabled = False
         MicRadioButton.Enabled = False
         ETestRadioButton.Enabled = False
         ' A file with several methods per line but only one method column uses that method.
         If importFile.VariableSequence = False AndAlso importFile.MultipleMethodsPerLine AndAlso definedTestMethods = 1 Then
            ' With exactly one method defined, exactly one button becomes checked, so OK passes
            ' without a choice; in every other case none is checked and RetrieveResults reports
            ' -1.
            DiskRadioButton.Checked = importFile.MethodTested(0)
            MicRadioButton.Checked = importFile.MethodTested(1)
            ETestRadioButton.Checked = importFile.MethodTested(2)
         End If
      End If

      ' Column widths are set explicitly once the grids have their columns and the form has its
      ' size.
      LocalCodesGrid_Resize(LocalCodesDataGrid, New EventArgs)
      AntibioticsDataGrid_Resize(AntibioticsDataGrid, New EventArgs)

      ' Assumes at least one local code: row 0 must exist. Commas, dots and slashes become spaces
      ' so they act as separators, e.g. "AB/CD" is searched as the two terms "AB" and "CD".
      Dim initialSearchText = DatabaseHelper.NullSafeString(LocalCodesDataGrid.Rows(0).Cells(ColumnNames.LocalCodeColumnHeader).Value).Replace(",", " ").Replace(".", " ").Replace("/", " ")

      ' Setting the text runs the search filter, which may select a single match; Initialized is
      ' still False, so that selection is not copied into the local codes.
      SearchTextBox.Text = CodeLookup.DetermineInitialSearchString(initialSearchText, AntibioticsTable, ColumnNames.AbxCodeColumnHeader, ColumnNames.AbxNameColumnHeader)

      ' Any automatic selection is removed so the user has to pick a row explicitly.
      For Each row As DataGridViewRow In AntibioticsDataGrid.SelectedRows
         row.Selected = False
      Next

      ' RowSelected enables the timer, so the highlight is cleared after one 100 ms tick.
      AddHandler BackgroundColorTimer.Tick, Sub() ResetMatchedCodeStyle()

      ' From here on, selection changes in the antibiotics grid are written into the local-code
      ' rows.
      Initialized = True
   End Sub

   Protected Overrides Sub ApplyTranslations()

      Me.Text = TorroTec_Resources.Resources.Antibiotic
      Me.OkButton.Text = TorroTec_Resources.Resources.OK1
      Me.Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1
      Me.SearchLabel.Text = TorroTec_Resources.Resources.Search
      Me.DiskRadioButton.Text = TorroTec_Resources.Resources.Disk1
      Me.MicRadioButton.Text = TorroTec_Resources.Resources.MIC1
      Me.ETestRadioButton.Text = TorroTec_Resources.Resources.Etest1
      Me.DiskPotencyMessageLabel.Text = TorroTec_Resources.Resources.TheDiskPotencyIsOnlyImportantIfYourFileIncludesDiskDiffusionData
      Me.AbxInstructionsLabel.Text = TorroTec_Resources.Resources.SelectTheCALNEVIOCodeWhichIsMostSimilarToYourCode
      Me.TestMethodLabel.Text = TorroTec_Resources.Resources.TestMethod
      Me.UserDefinedAntibioticButton.Text = TorroTec_Resources.Resources.UserDefinedAntibiotic
   End Sub

   ''' <summary>
   ''' One row per local code, keyed on LocalCode; the code and name columns start empty and are
   ''' filled by a selection.
   ''' </summary>
   Private Property LocalCodesTable As New DataTable
   Private Property AntibioticsTable As New DataTable
   ''' <summary>
   ''' Its Enabled state also serves as the flag that a highlight is currently shown.
   ''' </summary>
   Private WithEvents BackgroundColorTimer As New Timer With {
      .Interval = 100
   }

   Private ReadOnly Property AlertColor As Color = SystemColors.Highlight
   Private ReadOnly Property ResetColor As Color = SystemColors.Window

   ''' <summary>
   ''' Locked only around the search filter while it changes rows and selection.
   ''' </summary>
   Private ReadOnly SyncObject As New Object

   ''' <summary>
   ''' True while the search filter clears the selection and hides rows, so the SelectionChanged
   ''' events this raises do not wipe the chosen code.
   ''' </summary>
   Private Property BlockRowUpdates As Boolean = False

   ''' <summary>
   ''' Stays False until LoadForm finishes, which keeps start-up selection changes out of the local
   ''' codes.
   ''' </summary>
   Private Property Initialized As Boolean = False

   Private Property BacLinkConfig As Type_BacLinkConfiguration
   Private Property BacLinkFields As Type_ImportExportFields()
   Private Property BacLinkAntibioticsTable As DataTable

   Private Sub OkButton_Click(sender As System.Object, e As System.EventArgs) Handles OkButton.Click
      ' Checking row 0 is enough because every selection writes the same code to all rows.
      If String.IsNullOrEmpty(DatabaseHelper.NullSafeString(LocalCodesTable.Rows(0)(ColumnNames.AbxCodeColumnHeader))) Then
         MessageBox.Show(TorroTec_Resources.Resources.YouHaveNotYetSelectedACode, TorroTec_Resources.Resources.InvalidEntry, MessageBoxButtons.OK)
      Else
         With BacLinkConfig.ImportFile
            'Does it include more than one test method per line
            If .VariableSequence = False AndAlso .MultipleMethodsPerLine Then
               'Did they select a value?
               If Not DiskRadioButton.Checked AndAlso Not MicRadioButton.Checked AndAlso Not ETestRadioButton.Checked Then
                  MessageBox.Show(TorroTec_Resources.Resources.YouHaveNotYetSelectedAnAntibioticTestMethod, TorroTec_Resources.Resources.InvalidEntry, MessageBoxButtons.OK)
                  Exit Sub
               End If
            End If
         End With

         ' OkButton has no result of its own, so OK is set here only after validation passes.
         Me.DialogResult = System.Windows.Forms.DialogResult.OK
         Me.Close()
      End If
   End Sub

   Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
      Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
      Me.Close()
   End Sub

   ''' <summary>
   ''' Splits the usable width into 3/6 for the local code and 1/6 for the code, with the remainder
   ''' going to the name so rounding pixels are not lost; e.g. 605 gives 100 per sixth, then 300,
   ''' 100 and 205. A width is written only when it differs.
   ''' </summary>
   Private Sub LocalCodesGrid_Resize(s As Object, e As EventArgs) Handles LocalCodesDataGrid.Resize
      Dim grid = CType(s, DoubleBufferedDataGridView)

      If grid.Columns.Count > 0 Then
         Dim usableWidth = grid.GetUsableGridWidth()

         Dim oneSixth = usableWidth \ 6
         Dim localCodeColumnWidth = oneSixth * 3
         Dim abxCodeColumnWidth = oneSixth
         Dim abxNameColumWidth = usableWidth - localCodeColumnWidth - abxCodeColumnWidth

         If Not grid.Columns(ColumnNames.LocalCodeColumnHeader).Width = localCodeColumnWidth Then
            grid.Columns(ColumnNames.LocalCodeColumnHeader).Width = localCodeColumnWidth
         End If

         If Not grid.Columns(ColumnNames.AbxCodeColumnHeader).Width = abxCodeColumnWidth Then
            grid.Columns(ColumnNames.AbxCodeColumnHeader).Width = abxCodeColumnWidth
         End If

         If Not grid.Columns(ColumnNames.AbxNameColumnHeader).Width = abxNameColumWidth Then
            grid.Columns(ColumnNames.AbxNameColumnHeader).Width = abxNameColumWidth
         End If
      End If
   End Sub

   ''' <summary>
   ''' Copies the selected antibiotic into every local-code row. Anything other than exactly one
   ''' selected row writes empty strings, so clearing the selection also clears the mapping.
   ''' </summary>
   Private Sub AntibioticsDataGrid_RowSelected(s As Object, e As EventArgs) Handles AntibioticsDataGrid.SelectionChanged
      If Initialized AndAlso Not BlockRowUpdates Then
         Dim grid = CType(s, DoubleBufferedDataGridView)

         Dim abxCode As String
         Dim abxName As String

         'Allow only single select
         If grid.SelectedRows.Count = 1 Then
            Dim selectedRow = grid.SelectedRows(0)

            abxCode = DatabaseHelper.NullSafeString(selectedRow.Cells(ColumnNames.AbxCodeColumnHeader).Value)
            abxName = DatabaseHelper.NullSafeString(selectedRow.Cells(ColumnNames.AbxNameColumnHeader).Value)
         Else
            abxCode = String.Empty
            abxName = String.Empty
         End If

         ' A highlight starts only if none is running and a real code was chosen.
         If Not BackgroundColorTimer.Enabled AndAlso Not String.IsNullOrEmpty(abxCode) Then
            BackgroundColorTimer.Enabled = True

            Dim buffStyle As DataGridViewCellStyle
            buffStyle = LocalCodesDataGrid.Columns(ColumnNames.AbxCodeColumnHeader).DefaultCellStyle
            With buffStyle
               .BackColor = AlertColor
               .SelectionBackColor = AlertColor
               ' The previous font is disposed only after the style holds the new bold font built
               ' from the form's font.
               Dim oldFont As Font = .Font
               .Font = New Font(Font, FontStyle.Bold)
               If oldFont IsNot Nothing Then oldFont.Dispose()
            End With
            buffStyle = Nothing

            buffStyle = LocalCodesDataGrid.Columns(ColumnNames.AbxNameColumnHeader).DefaultCellStyle
            With buffStyle
               .BackColor = AlertColor
               .SelectionBackColor = AlertColor
               Dim oldFont As Font = .Font
               .Font = New Font(Font, FontStyle.Bold)
               If oldFont IsNot Nothing Then oldFont.Dispose()
            End With
            buffStyle = Nothing
         End If

         For Each gridRow As DataGridViewRow In LocalCodesDataGrid.Rows
            gridRow.Cells(ColumnNames.AbxCodeColumnHeader).Value = abxCode
            gridRow.Cells(ColumnNames.AbxNameColumnHeader).Value = abxName
         Next

         ' Commits the edits so the rows are unchanged in the table that RetrieveResults copies.
         LocalCodesTable.AcceptChanges()
      End If
   End Sub

   ''' <summary>
   ''' Gives the code a quarter of the usable width and the name the rest; e.g. 401 gives 100 and
   ''' 301.
   ''' </summary>
   Private Sub AntibioticsDataGrid_Resize(s As Object, e As EventArgs) Handles AntibioticsDataGrid.Resize
      Dim grid = CType(s, DoubleBufferedDataGridView)

      If grid.Columns.Count > 0 Then
         Dim usableWidth = grid.GetUsableGridWidth()

         Dim abxCodeColumnWidth = usableWidth \ 4
         Dim abxNameColumWidth = usableWidth - abxCodeColumnWidth

         If Not grid.Columns(ColumnNames.AbxCodeColumnHeader).Width = abxCodeColumnWidth Then
            grid.Columns(ColumnNames.AbxCodeColumnHeader).Width = abxCodeColumnWidth
         End If

         If Not grid.Columns(ColumnNames.AbxNameColumnHeader).Width = abxNameColumWidth Then
            grid.Columns(ColumnNames.AbxNameColumnHeader).Width = abxNameColumWidth
         End If
      End If
   End Sub

   Private Sub SearchTextBox_TextChanged(s As Object, e As EventArgs) Handles SearchTextBox.TextChanged
      Dim searchTextBox = CType(s, TextBox)

      ' Terms are split on spaces, with blanks removed and duplicates dropped.
      Dim searchTerms = searchTextBox.Text.Split({" "c}).Where(Function(str) Not String.IsNullOrWhiteSpace(str)).Distinct().ToList()

      Dim visibleRowCount = 0
      Dim firstVisibleIndex = -1

      ' Blocks RowSelected while the selection is cleared and rows are hidden, so the existing
      ' mapping survives a new search.
      SyncLock SyncObject
         BlockRowUpdates = True

         'Clear any selections
         AntibioticsDataGrid.ClearSelection()
         ' The current cell is cleared because a DataGridView row holding the current cell cannot
         ' be hidden.
         AntibioticsDataGrid.CurrentCell = Nothing

         For Each dataRow As DataGridViewRow In AntibioticsDataGrid.Rows
            ' Each row becomes a distinct list of space-separated words from its code and name.
            Dim rowComponents = String.Join(" ", {DatabaseHelper.NullSafeString(dataRow.Cells(ColumnNames.AbxCodeColumnHeader).Value), DatabaseHelper.NullSafeString(dataRow.Cells(ColumnNames.AbxNameColumnHeader).Value)}).Split({" "c}).Distinct().ToList()

            ' A row matches when every term is a case- and accent-insensitive prefix of some word
            ' in that row; e.g. terms "ab cd" match a row whose words include "Abc" and "Cde". An
            ' empty search matches every row. The length test keeps Substring in range.
            Dim matches As Boolean = (searchTerms.Count = 0) OrElse searchTerms.All(Function(searchTerm) rowComponents.Any(Function(rowComponent) searchTerm.Length <= rowComponent.Length AndAlso String.Compare(rowComponent.Substring(0, searchTerm.Length), searchTerm, CultureInfo.CurrentCulture, CompareOptions.IgnoreCase Or CompareOptions.IgnoreNonSpace) = 0))
            AntibioticsDataGrid.SetRowVisible(dataRow, matches)

            ' The matches are counted from the search itself: Mono cannot hide the current row
            ' when it is the last one (SetRowVisible).
            If firstVisibleIndex = -1 AndAlso matches Then
               firstVisibleIndex = dataRow.Index
            End If

            If matches Then
               visibleRowCount += 1
            End If
         Next

         ' Scrolls to the first match; skipped when nothing matches.
         If Not firstVisibleIndex = -1 Then
            AntibioticsDataGrid.FirstDisplayedScrollingRowIndex = firstVisibleIndex
         End If

         BlockRowUpdates = False
      End SyncLock

      ' Selecting after the block is lifted lets RowSelected copy a single match into the local
      ' codes once the form is initialized.
      If visibleRowCount = 1 Then
         ' The first matching row is the single match.
         AntibioticsDataGrid.Rows(firstVisibleIndex).Selected = True
      End If

      ' Column widths are recomputed after the set of visible rows changes.
      AntibioticsDataGrid_Resize(AntibioticsDataGrid, New EventArgs)
   End Sub

   ''' <summary>
   ''' Proposes the first free code: X_2 to X_9, then X10 upward, so every proposal has three
   ''' characters. If X_2 and X_3 are already taken, X_4 is offered. The first field is skipped when
   ''' checking for codes in use.
   ''' </summary>
   Private Sub UserDefinedAntibiotic_Click(s As Object, e As EventArgs) Handles UserDefinedAntibioticButton.Click

      Using userDefinedAbxForm As New UserDefinedAntibiotics()

         Dim i = 1
         Dim code As String

         Do
            i += 1

            If i < 10 Then
               code = $"X_{i}"
            Else
               code = $"X{i}"
            End If

         Loop While BacLinkFields.Skip(1).Any(Function(f) f.ExportField.dbName = code)

         ' i reaches 100 only after X_2 through X99 are all in use, and the proposal is then left
         ' empty.
         If i > 99 Then
            'We can't assign a value - the user will need to change existing definitions
            code = String.Empty
         End If

         ' The proposed code is passed as both the code and the name.
         userDefinedAbxForm.InitializeForm(code, code, String.Empty, 0)
         Dim formResults = FormHelper.ShowModalChild(Me, userDefinedAbxForm, False, FormStartPosition.CenterParent)

         If formResults = Windows.Forms.DialogResult.OK Then

            Dim userDefinedAbxCode As String = String.Empty
            Dim userDefinedAbxName As String = String.Empty
            Dim userDefinedAbxPotency As String = String.Empty
            Dim unused As Integer = -1

            ' Values are used only when the form reports success.
            If userDefinedAbxForm.RetrieveFormOptions(userDefinedAbxCode, userDefinedAbxName, userDefinedAbxPotency, unused) Then

               'Set the local code and name to the same value
               userDefinedAbxCode += Misc.MakeShortPotency(userDefinedAbxPotency)
               userDefinedAbxName = userDefinedAbxCode

               ' Writes directly rather than through RowSelected, so no highlight is shown.
               For Each gridRow As DataGridViewRow In LocalCodesDataGrid.Rows
                  gridRow.Cells(ColumnNames.AbxCodeColumnHeader).Value = userDefinedAbxCode
                  gridRow.Cells(ColumnNames.AbxNameColumnHeader).Value = userDefinedAbxName
               Next

               LocalCodesTable.AcceptChanges()

            End If
         End If

      End Using
   End Sub

   ''' <summary>
   ''' Reports the method as 0, 1 or 2, matching the MethodTested indices, or -1 when no button is
   ''' checked. A copy is returned so the caller's table stays separate from the grid's bound table.
   ''' </summary>
   Public Function RetrieveResults(ByRef selectedTestMethod As Integer) As DataTable
      If DiskRadioButton.Checked Then
         selectedTestMethod = 0
      ElseIf MicRadioButton.Checked Then
         selectedTestMethod = 1
      ElseIf ETestRadioButton.Checked Then
         selectedTestMethod = 2
      Else
         selectedTestMethod = -1
      End If
      Return LocalCodesTable.Copy()
   End Function

#Region "Load Data"

   ''' <summary>
   ''' The primary key makes a duplicate local code raise a ConstraintException when its row is
   ''' added.
   ''' </summary>
   Private Sub LoadLocalCodesGrid(localAbxCodes As List(Of String))

      With LocalCodesTable.Columns
         .Add(ColumnNames.LocalCodeColumnHeader, GetType(String))
         .Add(ColumnNames.AbxCodeColumnHeader, GetType(String))
         .Add(ColumnNames.AbxNameColumnHeader, GetType(String))
      End With

      LocalCodesTable.PrimaryKey = {LocalCodesTable.Columns(ColumnNames.LocalCodeColumnHeader)}

      For Each localCode In localAbxCodes
         Dim row = LocalCodesTable.NewRow()

         row(ColumnNames.LocalCodeColumnHeader) = localCode

         LocalCodesTable.Rows.Add(row)
      Next

      ' Binding generates the grid columns from the table's columns, which the header settings
      ' below rely on.
      LocalCodesDataGrid.DataSource = LocalCodesTable

      LocalCodesDataGrid.Columns(ColumnNames.LocalCodeColumnHeader).HeaderText = TorroTec_Resources.Resources.LocalCode
      ' The '&' characters are removed from the shared resource text before it is used as a
      ' header.
      LocalCodesDataGrid.Columns(ColumnNames.AbxCodeColumnHeader).HeaderText = TorroTec_Resources.Resources.CALNEVIOCode1.Replace("&", "")
      LocalCodesDataGrid.Columns(ColumnNames.AbxNameColumnHeader).HeaderText = TorroTec_Resources.Resources.Name
   End Sub

   ''' <summary>
   ''' Each catalog code is WHON5_CODE followed by the short potency, and its name combines the
   ''' translated name, guidelines and potency. The special rows are appended afterwards, but the
   ''' name sort places them alphabetically among the catalog rows.
   ''' </summary>
   Private Sub LoadAntibioticsGrid()
      With AntibioticsTable.Columns
         .Add(ColumnNames.AbxCodeColumnHeader, GetType(String))
         .Add(ColumnNames.AbxNameColumnHeader, GetType(String))
      End With

      For Each row As DataRow In BacLinkAntibioticsTable.Rows
         Dim calnevio5Code = DatabaseHelper.NullSafeString(row("WHON5_CODE"))
         Dim abxName = DatabaseHelper.NullSafeString(row("ANTIBIOTIC"))
         Dim translatedName = DynamicTranslator.Antibiotic(abxName)
         Dim breakpoints = DatabaseHelper.NullSafeString(row("GUIDELINES"))
         Dim potency = DatabaseHelper.NullSafeString(row("POTENCY"))

         Dim antibioticRow As DataRow = AntibioticsTable.NewRow()

         With antibioticRow
            .Item(ColumnNames.AbxCodeColumnHeader) = $"{calnevio5Code}{Misc.MakeShortPotency(potency)}"
            .Item(ColumnNames.AbxNameColumnHeader) = CodeLookup.MakeFullAntibioticName(translatedName, breakpoints, potency)
         End With

         AntibioticsTable.Rows.Add(antibioticRow)
      Next

      Dim betaLactamaseRow As DataRow = AntibioticsTable.NewRow()

      With betaLactamaseRow
         .Item(ColumnNames.AbxCodeColumnHeader) = SpecialCases.BetaLactamase
         .Item(ColumnNames.AbxNameColumnHeader) = DynamicTranslator.DataField("Beta-lactamase")
      End With
      AntibioticsTable.Rows.Add(betaLactamaseRow)

      Dim esblRow As DataRow = AntibioticsTable.NewRow()

      With esblRow
         .Item(ColumnNames.AbxCodeColumnHeader) = SpecialCases.ESBL
         .Item(ColumnNames.AbxNameColumnHeader) = DynamicTranslator.DataField("ESBL")
      End With
      AntibioticsTable.Rows.Add(esblRow)

      Dim inducibleClindamycinResistanceRow As DataRow = AntibioticsTable.NewRow()

      With inducibleClindamycinResistanceRow
         .Item(ColumnNames.AbxCodeColumnHeader) = SpecialCases.InducibleClindamycinResistance
         .Item(ColumnNames.AbxNameColumnHeader) = DynamicTranslator.DataField("Inducible clindamycin resistance")
      End With
      AntibioticsTable.Rows.Add(inducibleClindamycinResistanceRow)

      Dim carbapenemaseRow = AntibioticsTable.NewRow()

      With carbapenemaseRow
         .Item(ColumnNames.AbxCodeColumnHeader) = SpecialCases.Carbapenemase
         .Item(ColumnNames.AbxNameColumnHeader) = TorroTec_Resources.Resources.Carbapenemase
      End With
      AntibioticsTable.Rows.Add(carbapenemaseRow)

      AntibioticsDataGrid.DataSource = AntibioticsTable

      With AntibioticsDataGrid
         .Columns(ColumnNames.AbxCodeColumnHeader).HeaderText = TorroTec_Resources.Resources.CALNEVIOCode1.Replace("&", "")
         .Columns(ColumnNames.AbxNameColumnHeader).HeaderText = TorroTec_Resources.Resources.Name

         ' Sorts the grid's display by name; the table's own row order is unchanged.
         .Sort(.Columns(ColumnNames.AbxNameColumnHeader), ListSortDirection.Ascending)
      End With
   End Sub

   ''' <summary>
   ''' Stops the timer first so each highlight lasts one tick, then restores the window colour and a
   ''' regular font on both columns, disposing each replaced font.
   ''' </summary>
   Private Sub ResetMatchedCodeStyle()
      Try
         BackgroundColorTimer.Stop()

         For Each style In {LocalCodesDataGrid.Columns(ColumnNames.AbxCodeColumnHeader).DefaultCellStyle, LocalCodesDataGrid.Columns(ColumnNames.AbxNameColumnHeader).DefaultCellStyle}
            With style
               .BackColor = ResetColor
               .SelectionBackColor = ResetColor
               Dim oldFont As Font = .Font
               .Font = New Font(Font, FontStyle.Regular)
               If oldFont IsNot Nothing Then oldFont.Dispose()
            End With
         Next
      Catch ex As NullReferenceException

      End Try
   End Sub

#End Region
End Class

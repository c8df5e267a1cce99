' A dialog that maps one or more local organism codes to a single organism picked from a
' searchable list, with optional positive or negative resistance flags. The constructor fills the
' local codes table and the organism grid from the supplied organism array, skipping its first
' entry. The Load handler then tags each flag box, seeds the search box from the first local code
' and wires the highlight timer. Selecting one organism row copies its code and name into every
' local code row, briefly highlights them, and enables only the flag boxes relevant to that
' organism. After OK, the caller reads the table, an organism entry template and the possibly
' extended field array through RetrieveResults.
Option Strict On
Option Explicit On
Option Infer Off

Imports TorroTec.TorroTec_Resources



Public Class BacLinkDefineOrganismCode
  Inherits FormTemplate

  ''' <summary>
  ''' Stays False until OnLoadSetup finishes, so selection changes raised while the grids bind and
  ''' search during setup never write an organism into the local codes table.
  ''' </summary>
  Private Property Initialized As Boolean = False

  ''' <summary>
  ''' Column names shared by both DataTables and both grids; the grids find their data-bound columns
  ''' by these names, so a change here affects every lookup.
  ''' </summary>
  Public Class ColumnNames
    Public Shared ReadOnly Property LocalCodeColumnHeader As String = "LocalCode"
    Public Shared ReadOnly Property OrgCodeColumnHeader As String = "OrgCode"
    Public Shared ReadOnly Property OrgNameColumnHeader As String = "OrgName"
  End Class

  Private BacLinkConfig As Type_BacLinkConfiguration
  Private FieldNumbers As Type_StandardFields
  ''' <summary>
  ''' Every use reads this array through Skip(1), so its first element never appears in the grid,
  ''' the search or the flag logic.
  ''' </summary>
  Private CalnevioOrganisms As Type_Organism()
  Private BacLinkFields() As Type_ImportExportFields
  Private BacLinkCriteria() As Criteria
  Private ImportFileDrugs() As Type_ImportAntibioticFields
  Private Property ValidEntriesFile As String

  ''' <summary>
  ''' One row per local code, keyed on the local code; the organism code and name columns stay empty
  ''' until a row is picked in the organism grid.
  ''' </summary>
  Private Property LocalCodesTable As New DataTable
  ''' <summary>
  ''' Replaced by a new table on every search, so the grid is always bound to the latest instance.
  ''' </summary>
  Private Property OrganismsDataTable As DataTable


  Public Sub New(
                  ByVal localOrganismCodes As List(Of String),
                  ByVal bacLinkConfig_ As Type_BacLinkConfiguration,
                  ByVal fieldNumbers_ As Type_StandardFields,
                  ByVal calnevioOrganisms_ As Type_Organism(),
                  ByVal baclinkFields_() As Type_ImportExportFields,
                  ByVal bacLinkCriteria_() As Criteria,
                  ByVal importFileDrugs_() As Type_ImportAntibioticFields)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    BacLinkConfig = bacLinkConfig_
    FieldNumbers = fieldNumbers_
    CalnevioOrganisms = calnevioOrganisms_
    BacLinkFields = baclinkFields_
    BacLinkCriteria = bacLinkCriteria_
    ImportFileDrugs = importFileDrugs_

    ' Must run before Load, because OnLoadSetup reads the first local code row to seed the search.
    LoadLocalCodesGrid(localOrganismCodes)
    LoadOrganismGrid(CalnevioOrganisms.Skip(1))

    ' Each flag box gets blank, positive and negative entries; index 0 means no flag is set.
    SetupComboBox(MrsaComboBox)
    SetupComboBox(VreComboBox)
    SetupComboBox(BetaLactamaseComboBox)
    SetupComboBox(EsblComboBox)
    SetupComboBox(IcrComboBox)
    SetupComboBox(CarbapenemaseComboBox)
    SetupComboBox(BlnarComboBox)
    SetupComboBox(AmpCComboBox)


  End Sub

  Protected Overrides Sub ApplyTranslations()

    Text = Resources.Organism

    OkButton.Text = Resources.OK1
    Cancel_Button.Text = Resources.Cancel1

    SearchLabel.Text = Resources.Search

    MrsaLabel.Text = Resources.MRSA
    VreLabel.Text = Resources.VRE
    BetaLactamaseLabel.Text = Resources.BetaLactamase
    EsblLabel.Text = Resources.ESBL
    IcrLabel.Text = Resources.InducibleClindamycinResistance
    CarbapenemaseLabel.Text = Resources.Carbapenemase
    BlnarHInfluenzaeLabel.Text = Resources.BLNARHInfluenzae
    AmpCLabel.Text = Resources.AmpCProduction

  End Sub

  Private Sub OnLoadSetup(s As Object, e As EventArgs) Handles MyBase.Load

    ' Item1 is the translated label, used as the field description when FlagChanged adds a field;
    ' Item2 is the field name, used to pick the field number and as the flag prefix in
    ' RetrieveResults.
    MrsaComboBox.Tag = New Tuple(Of String, String)(Resources.MRSA, CommonFields.Microbiology.MRSA)
    VreComboBox.Tag = New Tuple(Of String, String)(Resources.VRE, CommonFields.Microbiology.VRE)
    BetaLactamaseComboBox.Tag = New Tuple(Of String, String)(Resources.BetaLactamase, CommonFields.Microbiology.BetaLactamase)
    EsblComboBox.Tag = New Tuple(Of String, String)(Resources.ESBL, CommonFields.Microbiology.ESBL)
    IcrComboBox.Tag = New Tuple(Of String, String)(Resources.InducibleClindamycinResistance, CommonFields.Microbiology.InducibleClindamycinResistance)
    CarbapenemaseComboBox.Tag = New Tuple(Of String, String)(Resources.Carbapenemase, CommonFields.Microbiology.Carbapenemase)
    BlnarComboBox.Tag = New Tuple(Of String, String)(Resources.BLNARHInfluenzae, CommonFields.Microbiology.BLNAR)
    AmpCComboBox.Tag = New Tuple(Of String, String)(Resources.AmpCProduction, CommonFields.Microbiology.AmpC)

    ' Built here rather than in the constructor, so EnableAssociatedOrganismFlags can only run
    ' after this point.
    AllSubOptions = New List(Of ComboBox) From {
      MrsaComboBox, VreComboBox, BetaLactamaseComboBox,
      EsblComboBox, IcrComboBox, CarbapenemaseComboBox,
      BlnarComboBox, AmpCComboBox
      }

    ' Calling the resize handlers directly sizes the columns once the grids hold their data-bound
    ' columns.
    LocalCodesDataGrid_Resize(LocalCodesDataGrid, New EventArgs)
    OrganismsDataGrid_Resize(OrganismsDataGrid, New EventArgs)

    ' Commas, full stops and slashes become spaces so each part is searched separately, e.g.
    ' "S.aureus" becomes the two terms "S" and "aureus". Needs at least one local code row.
    Dim initialSearchString As String = NullSafeString(LocalCodesDataGrid.Rows(0).Cells(ColumnNames.LocalCodeColumnHeader).Value).Replace(",", " ").Replace(".", " ").Replace("/", " ")

    ' Setting Text raises TextChanged, which refilters the grid and may select a single match;
    ' Initialized is still False, so that selection is not copied to the local codes.
    SearchTextBox.Text = CodeLookup.DetermineInitialSearchString(
      initialSearchString, OrganismsDataTable, ColumnNames.OrgCodeColumnHeader, ColumnNames.OrgNameColumnHeader)

    ' Clears the row the grid selects on binding, so no organism is chosen by default.
    For Each row As DataGridViewRow In OrganismsDataGrid.SelectedRows
      row.Selected = False
    Next

    ' Each tick restores the normal style and stops the timer, so a highlight lasts about one
    ' interval.
    AddHandler BackgroundColorTimer.Tick, Sub() ResetMatchedCodeStyle()

    Initialized = True

    ' An empty code matches no organism, so every flag box starts disabled and blank.
    EnableAssociatedOrganismFlags(String.Empty)

  End Sub


  ''' <summary>
  ''' Started by an organism selection, stopped by its first tick.
  ''' </summary>
  Private WithEvents BackgroundColorTimer As New Timer With {.Interval = 100}
  Private ReadOnly Property AlertColor As Color = SystemColors.Highlight
  Private ReadOnly Property ResetColor As Color = SystemColors.Window
  ''' <summary>
  ''' Created lazily on first use and disposed in ReleaseStyleFonts.
  ''' </summary>
  Private HighlightFont As Font
  Private NormalFont As Font

  Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click

    ' Only the first row is checked, since a selection writes the same organism to every row.
    If String.IsNullOrEmpty(NullSafeString(LocalCodesTable.Rows(0)(ColumnNames.OrgCodeColumnHeader))) Then

      MessageBox.Show(Resources.YouHaveNotYetSelectedACode, Resources.InvalidEntry, MessageBoxButtons.OK)

    Else

      DialogResult = Windows.Forms.DialogResult.OK
      Close()

    End If

  End Sub

  Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
    DialogResult = Windows.Forms.DialogResult.Cancel
    Close()
  End Sub

  ''' <summary>
  ''' The organism code gets a sixth, the name two sixths and the local code the rest, including the
  ''' remainder of the division: usable width 605 gives spacer 100, so 100, 200 and 305.
  ''' </summary>
  Private Sub LocalCodesDataGrid_Resize(s As Object, e As EventArgs) Handles LocalCodesDataGrid.Resize

    Dim dgv As DoubleBufferedDataGridView = DirectCast(s, DoubleBufferedDataGridView)
    If dgv.Columns.Count > 0 Then

      Dim usableWidth As Integer = dgv.GetUsableGridWidth
      Dim spacerWidth As Integer = usableWidth \ 6
      Dim wCode As Integer = spacerWidth
      Dim wName As Integer = 2 * spacerWidth
      Dim wNote As Integer = usableWidth - wCode - wName

      If Not dgv.Columns(ColumnNames.LocalCodeColumnHeader).Width = wNote Then _
        dgv.Columns(ColumnNames.LocalCodeColumnHeader).Width = wNote
      If Not dgv.Columns(ColumnNames.OrgCodeColumnHeader).Width = wCode Then _
        dgv.Columns(ColumnNames.OrgCodeColumnHeader).Width = wCode
      If Not dgv.Columns(ColumnNames.OrgNameColumnHeader).Width = wName Then _
        dgv.Columns(ColumnNames.OrgNameColumnHeader).Width = wName

    End If

  End Sub

  ''' <summary>
  ''' The code gets a sixth and the name the rest: usable width 600 gives 100 and 500.
  ''' </summary>
  Private Sub OrganismsDataGrid_Resize(s As Object, e As EventArgs) Handles OrganismsDataGrid.Resize

    Dim dgv As DoubleBufferedDataGridView = DirectCast(s, DoubleBufferedDataGridView)
    If dgv.Columns.Count > 0 Then

      Dim usableWidth As Integer = dgv.GetUsableGridWidth
      Dim spacerWidth As Integer = usableWidth \ 6
      Dim wCode As Integer = spacerWidth
      Dim wName As Integer = usableWidth - wCode

      If Not dgv.Columns(ColumnNames.OrgCodeColumnHeader).Width = wCode Then _
        dgv.Columns(ColumnNames.OrgCodeColumnHeader).Width = wCode
      If Not dgv.Columns(ColumnNames.OrgNameColumnHeader).Width = wName Then _
        dgv.Columns(ColumnNames.OrgNameColumnHeader).Width = wName

    End If

  End Sub

  Private Sub OrganismsDataGrid_RowSelected(s As Object, e As EventArgs) Handles OrganismsDataGrid.SelectionChanged

    ' BlockRowUpdates is True while a search rebinds the grid, so selection changes raised by
    ' rebinding do not overwrite the chosen organism.
    If Not Initialized OrElse BlockRowUpdates Then Exit Sub

    Dim relevantDataGrid As DoubleBufferedDataGridView = DirectCast(s, DoubleBufferedDataGridView)

    Dim orgCode As String, orgName As String
    ' Anything other than exactly one selected row clears the mapping with an empty code and name.
    If relevantDataGrid.SelectedRows.Count = 1 Then

      With relevantDataGrid.SelectedRows(0)

        orgCode = NullSafeString(.Cells(ColumnNames.OrgCodeColumnHeader).Value)
        orgName = NullSafeString(.Cells(ColumnNames.OrgNameColumnHeader).Value)

      End With

    Else

      orgCode = String.Empty
      orgName = String.Empty

    End If

    ' The highlight starts only for a non-empty code and only when the timer is not already
    ' running, so quick successive selections do not restart it.
    If Not BackgroundColorTimer.Enabled AndAlso Not String.IsNullOrEmpty(orgCode) Then


      BackgroundColorTimer.Enabled = True
      If HighlightFont Is Nothing Then HighlightFont = New Font(Me.Font, FontStyle.Bold)

      With LocalCodesDataGrid.Columns(ColumnNames.OrgCodeColumnHeader).DefaultCellStyle
        .BackColor = AlertColor
        .SelectionBackColor = AlertColor
        .Font = HighlightFont
      End With

      With LocalCodesDataGrid.Columns(ColumnNames.OrgNameColumnHeader).DefaultCellStyle
        .BackColor = AlertColor
        .SelectionBackColor = AlertColor
        .Font = HighlightFont
      End With

    End If

    ' Every local code row receives the same organism; AcceptChanges then marks all rows as
    ' unchanged.
    For Each row As DataGridViewRow In LocalCodesDataGrid.Rows
      row.Cells(ColumnNames.OrgCodeColumnHeader).Value = orgCode
      row.Cells(ColumnNames.OrgNameColumnHeader).Value = orgName
    Next
    LocalCodesTable.AcceptChanges()

    ' Refreshes which flags apply; an empty code disables them all.
    EnableAssociatedOrganismFlags(orgCode)

  End Sub

  Private Sub SearchTextBox_TextChanged(s As Object, e As EventArgs) Handles SearchTextBox.TextChanged

    ' The lock and BlockRowUpdates together keep the SelectionChanged handler out while the grid
    ' is rebound.
    SyncLock SyncObject

      BlockRowUpdates = True

      Dim tb As TextBox = DirectCast(s, TextBox)

      ' Splits on spaces, drops blanks and removes duplicates: "e  coli e" gives "e" and "coli".
      Dim searchArguments As List(Of String) = tb.Text.Split(" "c).Where(Function(str) Not String.IsNullOrWhiteSpace(str)).Distinct.ToList

      Dim filteredData As IEnumerable(Of Type_Organism)
      If searchArguments.Count > 0 Then

        ' An organism matches only when every term is a case- and accent-insensitive prefix of
        ' some word of its code and name, after brackets are removed and hyphens and slashes
        ' become spaces. Code "eco" with name "Escherichia coli" gives words eco, Escherichia and
        ' coli, so "esch co" matches but "coli x" does not.
        filteredData = CalnevioOrganisms.Skip(1).Where(
          Function(o)

            Dim organismComponents As List(Of String) = String.Join(" ", {o.CalnevioOrganismCode, o.CalnevioOrganismName}).Replace("(", String.Empty).Replace(")", String.Empty).Replace("-", " ").Replace("/", " ").Split(" "c).ToList

            Return searchArguments.All(
              Function(searchTerm)

                Return organismComponents.Any(
                  Function(listComponent)
                    ' A term longer than the word cannot be its prefix, and Substring would throw
                    ' on it.
                    If searchTerm.Length <= listComponent.Length Then

                      Dim partialValue As String = listComponent.Substring(0, searchTerm.Length)
                      Return String.Compare(partialValue, searchTerm, Globalization.CultureInfo.CurrentCulture, Globalization.CompareOptions.IgnoreCase Or Globalization.CompareOptions.IgnoreNonSpace) = 0

                    Else
                      Return False
                    End If

                  End Function)

              End Function)
          End Function)

      Else

        ' With no terms the full list is shown.
        filteredData = CalnevioOrganisms.Skip(1)

      End If

      LoadOrganismGrid(filteredData)

      BlockRowUpdates = False

    End SyncLock

    ' A single remaining match is selected automatically; this runs after BlockRowUpdates is
    ' cleared, so once initialized the selection is copied to the local codes.
    If OrganismsDataTable.Rows.Count = 1 Then

      OrganismsDataGrid.ClearSelection()
      OrganismsDataGrid.Rows(OrganismsDataGrid.Rows.GetFirstRow(DataGridViewElementStates.Visible)).Selected = True

    End If

    ' Rebinding recreates the columns, so their widths are applied again.
    OrganismsDataGrid_Resize(OrganismsDataGrid, New EventArgs)

  End Sub

  Private Sub FlagChanged(s As Object, e As EventArgs) Handles EsblComboBox.SelectedIndexChanged, BetaLactamaseComboBox.SelectedIndexChanged,
                                                              VreComboBox.SelectedIndexChanged, MrsaComboBox.SelectedIndexChanged, BlnarComboBox.SelectedIndexChanged,
                                                              CarbapenemaseComboBox.SelectedIndexChanged, IcrComboBox.SelectedIndexChanged, AmpCComboBox.SelectedIndexChanged

    Dim cb As ComboBox = DirectCast(s, ComboBox)
    ' Index 0 (blank) or -1 (nothing selected) never adds a field.
    If cb.SelectedIndex < 1 Then Exit Sub

    Dim flagComposition As Tuple(Of String, String) = DirectCast(cb.Tag, Tuple(Of String, String))

    ' A field number of zero means the configuration has no field for that flag, so one is
    ' appended, saved, and its number stored; a non-zero number leaves the configuration as it is.
    Select Case flagComposition.Item2

      Case CommonFields.Microbiology.MRSA
        If FieldNumbers.MRSA = 0 Then FieldNumbers.MRSA = AddFieldToConfiguration(flagComposition.Item1, flagComposition.Item2)

      Case CommonFields.Microbiology.VRE
        If FieldNumbers.VRE = 0 Then FieldNumbers.VRE = AddFieldToConfiguration(flagComposition.Item1, flagComposition.Item2)

      Case CommonFields.Microbiology.BetaLactamase
        If FieldNumbers.BetaLactamase = 0 Then FieldNumbers.BetaLactamase = AddFieldToConfiguration(flagComposition.Item1, flagComposition.Item2)

      Case CommonFields.Microbiology.ESBL
        If FieldNumbers.ESBL = 0 Then FieldNumbers.ESBL = AddFieldToConfiguration(flagComposition.Item1, flagComposition.Item2)

      Case CommonFields.Microbiology.InducibleClindamycinResistance
        If FieldNumbers.InducibleClindamycin = 0 Then FieldNumbers.InducibleClindamycin = AddFieldToConfiguration(flagComposition.Item1, flagComposition.Item2)

      Case CommonFields.Microbiology.Carbapenemase
        If FieldNumbers.Carbapenemase = 0 Then FieldNumbers.Carbapenemase = AddFieldToConfiguration(flagComposition.Item1, flagComposition.Item2)

      Case CommonFields.Microbiology.BLNAR
        If FieldNumbers.BLNAR = 0 Then FieldNumbers.BLNAR = AddFieldToConfiguration(flagComposition.Item1, flagComposition.Item2)

      Case CommonFields.Microbiology.AmpC
        If FieldNumbers.AmpC = 0 Then FieldNumbers.AmpC = AddFieldToConfiguration(flagComposition.Item1, flagComposition.Item2)

    End Select

  End Sub

  ''' <summary>
  ''' Read after the dialog closes with OK. The flag code joins, for each enabled box not on blank,
  ''' the field name from its Tag followed by "(+)" or "(-)", separated by commas.
  ''' </summary>
  Public Sub RetrieveResults(ByRef localCodesDataTable_ As DataTable, ByRef orgEntryTemplate As DictionaryInfoEntry, ByRef bacLinkFields_() As Type_ImportExportFields)

    localCodesDataTable_ = LocalCodesTable.Copy

    Dim delimiter As String = ","
    Dim flagCode As String = String.Join(delimiter, AllSubOptions.Where(Function(o) o.Enabled AndAlso o.SelectedIndex > 0).Select(Function(o) $"{DirectCast(o.Tag, Tuple(Of String, String)).Item2}{DirectCast(o.SelectedItem, Tuple(Of String, String)).Item2}"))

    ' Reads row 0, since a selection writes the same organism to every local code row.
    orgEntryTemplate.DictCalnevioCode = NullSafeString(LocalCodesTable.Rows(0)(ColumnNames.OrgCodeColumnHeader))
    orgEntryTemplate.DictFullText = NullSafeString(LocalCodesTable.Rows(0)(ColumnNames.OrgNameColumnHeader))
    orgEntryTemplate.DictCalnevioOrganismType = String.Empty
    orgEntryTemplate.DictCalnevioOrganismFlags = flagCode

    ' AddFieldToConfiguration resizes with ReDim Preserve, which allocates a new array, so the
    ' caller only sees added fields through this ByRef assignment.
    bacLinkFields_ = BacLinkFields

  End Sub

  Private Sub LoadLocalCodesGrid(localOrganismCodes As List(Of String))

    With LocalCodesTable.Columns
      .Add(ColumnNames.LocalCodeColumnHeader, GetType(String))
      .Add(ColumnNames.OrgCodeColumnHeader, GetType(String))
      .Add(ColumnNames.OrgNameColumnHeader, GetType(String))
    End With

    ' With the local code as primary key, a duplicate local code in the input makes Rows.Add
    ' throw.
    LocalCodesTable.PrimaryKey = {LocalCodesTable.Columns(ColumnNames.LocalCodeColumnHeader)}

    For Each localOrganismCode As String In localOrganismCodes

      Dim newRow As DataRow = LocalCodesTable.NewRow
      newRow.Item(ColumnNames.LocalCodeColumnHeader) = localOrganismCode
      LocalCodesTable.Rows.Add(newRow)

    Next

    LocalCodesDataGrid.DataSource = LocalCodesTable

    LocalCodesDataGrid.Columns(ColumnNames.LocalCodeColumnHeader).HeaderText = Resources.LocalOrganismCode
    ' The ampersand is removed because in WinForms text it marks an access key and would otherwise
    ' appear in the header.
    LocalCodesDataGrid.Columns(ColumnNames.OrgCodeColumnHeader).HeaderText = Resources.CALNEVIOCode1.Replace("&", String.Empty)
    LocalCodesDataGrid.Columns(ColumnNames.OrgNameColumnHeader).HeaderText = Resources.Name

  End Sub

  Private Sub LoadOrganismGrid(organisms As IEnumerable(Of Type_Organism))

    OrganismsDataTable = New DataTable
    With OrganismsDataTable.Columns
      .Add(ColumnNames.OrgCodeColumnHeader, GetType(String))
      .Add(ColumnNames.OrgNameColumnHeader, GetType(String))
    End With

    ' Rows are sorted by organism name, whatever the order of the input.
    For Each org As Type_Organism In organisms.OrderBy(Function(o) o.CalnevioOrganismName)

      Dim newRow As DataRow = OrganismsDataTable.NewRow
      newRow.Item(ColumnNames.OrgCodeColumnHeader) = org.CalnevioOrganismCode
      newRow.Item(ColumnNames.OrgNameColumnHeader) = org.CalnevioOrganismName
      OrganismsDataTable.Rows.Add(newRow)

    Next

    OrganismsDataGrid.DataSource = OrganismsDataTable

    With OrganismsDataGrid
      .Columns(ColumnNames.OrgCodeColumnHeader).HeaderText = Resources.CALNEVIOCode1.Replace("&", String.Empty)
      .Columns(ColumnNames.OrgNameColumnHeader).HeaderText = Resources.Name
    End With


  End Sub

  Private Sub SetupComboBox(c As ComboBox)

    With c

      ' Item1 is shown in the list; Item2 is the suffix RetrieveResults appends to the field name.
      Dim noChange As New Tuple(Of String, String)(String.Empty, String.Empty)
      Dim positive As New Tuple(Of String, String)(Resources.Positive, "(+)")
      Dim negative As New Tuple(Of String, String)(Resources.Negative, "(-)")

      .Items.AddRange({noChange, positive, negative})
      .DisplayMember = "Item1"
      .ValueMember = "Item2"

    End With

  End Sub

  Private Sub EnableAssociatedOrganismFlags(orgCode As String)

    Dim allSubOptionsList As List(Of ComboBox) = AllSubOptions.ToList
    ' Only organisms with status "C" whose code matches case-insensitively count; if none match,
    ' every box is disabled. The list starts as all boxes, and each box removed from it ends up
    ' enabled.
    Dim allowedSubOptions As List(Of Type_Organism) = CalnevioOrganisms.Skip(1).Where(
      Function(o) o.CalnevioOrganismStatus.ToUpperInvariant = "C" AndAlso
                  o.CalnevioOrganismCode.ToLowerInvariant = orgCode.ToLowerInvariant).ToList

    If allowedSubOptions.Count > 0 Then

      Dim relevantOrg As Type_Organism = allowedSubOptions.First

      ' These codes are compared case-sensitively, unlike the match above; a listed code enables
      ' only the BLNAR box and skips the genus and group checks.
      Select Case relevantOrg.CalnevioOrganismCode

        Case "hin", "hxt", "hxb", "hib"

          allSubOptionsList.Remove(BlnarComboBox)

        Case Else

          Select Case relevantOrg.CalnevioOrganismGenus

            Case "STR"

              allSubOptionsList.Remove(IcrComboBox)

            Case "STA"

              allSubOptionsList.Remove(MrsaComboBox)
              allSubOptionsList.Remove(BetaLactamaseComboBox)
              allSubOptionsList.Remove(IcrComboBox)

            Case "ENT"

              allSubOptionsList.Remove(VreComboBox)

            Case "HAE", "MO-", "NEI", "BAC"

              allSubOptionsList.Remove(BetaLactamaseComboBox)

            Case Else

              ' The group is checked only when the genus matched none of the cases above.
              If relevantOrg.CalnevioOrganismGroup = "EBC" _
              OrElse relevantOrg.CalnevioOrganismGroup = "NFR" Then

                allSubOptionsList.Remove(EsblComboBox)
                allSubOptionsList.Remove(CarbapenemaseComboBox)
                allSubOptionsList.Remove(AmpCComboBox)

              End If

          End Select

      End Select

    End If

    ' Boxes still in the list are disabled and reset to blank; the boxes removed from it are
    ' enabled.
    allSubOptionsList.ForEach(Sub(disabledOption) DisableComboBox(disabledOption))
    For Each cb As ComboBox In AllSubOptions.Except(allSubOptionsList)
      If Not cb.Enabled Then cb.Enabled = True
    Next

  End Sub

  ''' <summary>
  ''' Assigned in OnLoadSetup and Nothing before the form loads.
  ''' </summary>
  Private AllSubOptions As List(Of ComboBox)

  Private ReadOnly SyncObject As New Object
  Private BlockRowUpdates As Boolean = False

  ''' <summary>
  ''' Only an enabled box is reset; setting index 0 raises FlagChanged, which exits at once for
  ''' index below 1.
  ''' </summary>
  Private Shared Sub DisableComboBox(cb As ComboBox)

    If cb.Enabled Then
      cb.Enabled = False
      If cb.SelectedIndex <> 0 Then cb.SelectedIndex = 0
    End If

  End Sub


  ''' <summary>
  ''' Stops the timer first, so the reset runs once for each highlight.
  ''' </summary>
  Private Sub ResetMatchedCodeStyle()

    Try
      BackgroundColorTimer.Stop()
      If NormalFont Is Nothing Then NormalFont = New Font(Font, FontStyle.Regular)

      For Each styleEntry As DataGridViewCellStyle In {
            LocalCodesDataGrid.Columns(ColumnNames.OrgCodeColumnHeader).DefaultCellStyle,
            LocalCodesDataGrid.Columns(ColumnNames.OrgNameColumnHeader).DefaultCellStyle}

        With styleEntry
          .BackColor = ResetColor
          .SelectionBackColor = ResetColor
          .Font = NormalFont
        End With

      Next

    Catch ex As NullReferenceException

    End Try

  End Sub

  ''' <summary>
  ''' Releases the lazily created fonts together with the form.
  ''' </summary>
  Private Sub ReleaseStyleFonts(s As Object, e As EventArgs) Handles MyBase.Disposed
    If HighlightFont IsNot Nothing Then HighlightFont.Dispose()
    If NormalFont IsNot Nothing Then NormalFont.Dispose()
  End Sub

  ''' <summary>
  ''' Inserts the new field just before the last element: the last entry moves up one slot and the
  ''' new field fills its old slot. With ten fields (UBound 9), index is 10, the entry at 9 moves to
  ''' 10, the new field goes to 9, and 9 is returned. The configuration is saved after each
  ''' addition.
  ''' </summary>
  Private Function AddFieldToConfiguration(ByVal fieldDescription As String, ByVal columnName As String) As Integer

    Dim index As Integer = UBound(BacLinkFields) + 1

    ReDim Preserve BacLinkFields(index)

    BacLinkFields(index) = BacLinkFields(index - 1)
    ' Cleared so the new field does not keep values from the entry that moved.
    BacLinkFields(index - 1) = Nothing

    With BacLinkFields(index - 1)

      With .ImportField
        .IncludeInDisplay = True
        .IncludeInExport = True
        .CalnevioDescription = fieldDescription
      End With

      With .ExportField
        .dbLength = 1
        .dbName = columnName
        .dbType = "TEXT"
        .Description = fieldDescription
      End With
    End With

    BacLinkConfigurationLibrary.SaveConfigurationFile(
          BacLinkConfig,
          BacLinkFields,
          BacLinkCriteria,
          ImportFileDrugs,
          ValidEntriesFile)

    Return UBound(BacLinkFields) - 1

  End Function

End Class

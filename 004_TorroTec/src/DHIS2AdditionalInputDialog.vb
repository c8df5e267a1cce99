Imports System.IO

Public Class DHIS2AdditionalInputDialog
  Inherits FormTemplate

  Private ReadOnly Property DefaultOutputPath As String

  Private Const csvExtension As String = "csv"

  Private Const xmlExtension As String = "xml"

  ' Input and output and metadata file names
  '
  Sub New(initialOptions As DHIS2.Options,
          numberOfOutputDataFiles As Integer,
          defaultOutputPath_ As String,
          Optional fileNameOneLabel As String = "",
          Optional fileNameTwoLabel As String = "",
          Optional fileNameThreeLabel As String = "",
          Optional fallbackParentOrganisationalUnitUID As String = "",
          Optional fallbackParentOrgUnitLevel As Integer = -1)

    ' This call is required by the designer.
    InitializeComponent()

    ' Set any labels that have been passed in, otherwise they take on the default values
    ' 
    If Not String.IsNullOrEmpty(fileNameOneLabel) Then OutputFile1Label.Text = fileNameOneLabel
    If Not String.IsNullOrEmpty(fileNameTwoLabel) Then OutputFile2Label.Text = fileNameTwoLabel
    If Not String.IsNullOrEmpty(fileNameThreeLabel) Then OutputFile3Label.Text = fileNameThreeLabel

    ' Either the initial options have the information we need or we use the fallback values passed in,
    ' or we simply let the user specify it
    If Not String.IsNullOrWhiteSpace(initialOptions.ParentOrgUnitID) Then
      ParentOrgUnitUIDTextBox.Text = initialOptions.ParentOrgUnitID
      ' NumericUpDown throws if the value is outside 1 to 10.
      ParentLevelNumericUpDown.Value = initialOptions.ParentOrgUnitLevel
    ElseIf Not String.IsNullOrWhiteSpace(fallbackParentOrganisationalUnitUID) Then
      ParentOrgUnitUIDTextBox.Text = fallbackParentOrganisationalUnitUID
      ' A fallback UID needs a fallback level from 1 to 10; the default of -1 would throw here.
      ParentLevelNumericUpDown.Value = fallbackParentOrgUnitLevel
    End If

    OutputFile1TextBox.Text = initialOptions.OutputFileName1
    OutputFile2TextBox.Text = initialOptions.OutputFileName2
    OutputFile3TextBox.Text = initialOptions.OutputFileName3
    MetadataOutputFileTextBox.Text = initialOptions.MetadataFileName

    ' Set up the UI to match the appropriate number of output data files
    ' disable anything that's not common to all DHIS2 datasets
    ' so different datasets have different numbers of output data files
    Select Case numberOfOutputDataFiles
      Case 1
        OutputDataFile2Panel.Enabled = False
        OutputDataFile3Panel.Enabled = False
      Case 2
        OutputDataFile3Panel.Enabled = False
      Case 3
        ' nothing to do
      Case Else
        ' Only 1 to 3 data files are supported.
        Throw New ArgumentException(TorroTec_Resources.Resources.InvalidEntry)
    End Select

    ' Default paths
    ' 
    _DefaultOutputPath = defaultOutputPath_

    ' This way the user can push either browse button and get a file dialog
    ' Figure the rest out from the type of the textbox
    OutputFile1BrowseButton.Tag = OutputFile1TextBox
    ' GetNewFileName reads the target text box back from Tag.
    OutputFile2BrowseButton.Tag = OutputFile2TextBox
    OutputFile3BrowseButton.Tag = OutputFile3TextBox
    MetadataBrowseButton.Tag = MetadataOutputFileTextBox

  End Sub

  Protected Overrides Sub ApplyTranslations()
    Text = TorroTec_Resources.NonTranslatedResources.DHIS2
    OkButton.Text = TorroTec_Resources.Resources.OK1
    Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1
  End Sub

  Private Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
    Dim OccupiedNames = New HashSet(Of String)(StringComparer.InvariantCultureIgnoreCase)
    Dim expectedCount As Integer

    ' Check for all valid UIDs
    If Not DHIS2.Library.ValidUidRegex.IsMatch(ParentOrgUnitUIDTextBox.Text) Then
      MessageBox.Show(TorroTec_Resources.Resources.InvalidEntry)

    ElseIf (String.IsNullOrEmpty(OutputFile1TextBox.Text) OrElse
            (OutputDataFile2Panel.Enabled AndAlso
             String.IsNullOrEmpty(OutputFile2TextBox.Text)) OrElse
            (OutputDataFile3Panel.Enabled AndAlso
             String.IsNullOrEmpty(OutputFile3TextBox.Text))) OrElse
            String.IsNullOrEmpty(MetadataOutputFileTextBox.Text) Then
      MessageBox.Show(TorroTec_Resources.Resources.DataFile)

    Else
      ' One for the first data file and one for the metadata file; each enabled panel adds one
      ' more.
      expectedCount = 2
      ' Push a set and check for duplicates
      '
      OccupiedNames.Add(FixMissingPathOrExtension(OutputFile1TextBox.Text, csvExtension))
      OccupiedNames.Add(FixMissingPathOrExtension(MetadataOutputFileTextBox.Text, xmlExtension))

      ' Disabled panels take no part in the check, whatever text they still hold.
      If OutputDataFile2Panel.Enabled Then
        expectedCount += 1
        OccupiedNames.Add(FixMissingPathOrExtension(OutputFile2TextBox.Text, csvExtension))
      End If

      If OutputDataFile3Panel.Enabled Then
        expectedCount += 1
        OccupiedNames.Add(FixMissingPathOrExtension(OutputFile3TextBox.Text, csvExtension))
      End If

      ' The set ignores case and surrounding spaces, so "Lab.csv" and " lab.csv" count once. The
      ' count is then 2 where 3 was expected, and the entries are rejected.
      If expectedCount <> OccupiedNames.Count Then
        ' Duplicate names share the message used for missing names.
        MessageBox.Show(TorroTec_Resources.Resources.DataFile)
      Else
        ' Set before Close so the caller's ShowDialog returns OK.
        DialogResult = DialogResult.OK
        Close()
      End If
    End If

  End Sub

  ''' <summary>
  ''' ByRef so the assignments reach the caller's variable even if Options is a value type.
  ''' </summary>
  Public Sub RetrieveFormOptions(ByRef options As DHIS2.Options)
    options.ParentOrgUnitID = ParentOrgUnitUIDTextBox.Text
    options.ParentOrgUnitLevel = CInt(ParentLevelNumericUpDown.Value)

    options.OutputFileName1 = FixMissingPathOrExtension(OutputFile1TextBox.Text, csvExtension)
    ' Disabled panels are completed too; a blank entry comes back blank.
    options.OutputFileName2 = FixMissingPathOrExtension(OutputFile2TextBox.Text, csvExtension)
    options.OutputFileName3 = FixMissingPathOrExtension(OutputFile3TextBox.Text, csvExtension)

    ' There's only one, but it's an XML file
    options.MetadataFileName = FixMissingPathOrExtension(MetadataOutputFileTextBox.Text, xmlExtension)

  End Sub

  Private Sub GetNewFileName(s As Object, e As EventArgs) Handles MetadataBrowseButton.Click, OutputFile1BrowseButton.Click, OutputFile2BrowseButton.Click, OutputFile3BrowseButton.Click
    Dim button As Button
    Dim buttonTextBox As TextBox
    Dim extension As String

    ' If it's not the XML it's a CSV (all the output data files)
    button = CType(s, Button)
    buttonTextBox = CType(button.Tag, TextBox)
    ' A reference comparison picks XML only for the metadata box; every other box gets CSV.
    If buttonTextBox Is MetadataOutputFileTextBox Then
      extension = xmlExtension
    Else
      extension = csvExtension
    End If

    Using saveFileDialog As New SaveFileDialog
      ' For example "CSV (*.csv)|*.csv".
      saveFileDialog.Filter = String.Format("{0} (*.{1})|*.{1}", extension.ToUpperInvariant(), extension.ToLowerInvariant())
      saveFileDialog.AddExtension = True

      Dim fullFilePath As String = buttonTextBox.Text.Trim()
      ' Only a rooted path can seed the start folder; relative names start in the default folder.
      If Not String.IsNullOrWhiteSpace(fullFilePath) AndAlso Path.IsPathRooted(fullFilePath) Then
        saveFileDialog.InitialDirectory = Path.GetDirectoryName(fullFilePath)
      Else
        saveFileDialog.InitialDirectory = DefaultOutputPath
      End If

      If Not String.IsNullOrWhiteSpace(fullFilePath) Then
        saveFileDialog.FileName = fullFilePath
      End If

      If saveFileDialog.ShowDialog() = DialogResult.OK Then
        buttonTextBox.Text = saveFileDialog.FileName

        ' Safety, if the user cleared the filter or didn't show it, make sure it ends with the right extension
        '
        If Not buttonTextBox.Text.EndsWith("." & extension, StringComparison.InvariantCultureIgnoreCase) Then
          buttonTextBox.Text &= "." & extension
        End If
      End If
    End Using
  End Sub

  ' Text might be a full path, a partially specified path, a directory-only path, or a filename.  Fix it up
  ' Then default directory and default extension are CSV or XML as appropriate
  ' 
  Private Function FixMissingPathOrExtension(ByVal fullFilePath As String, defaultExtension As String) As String
    fullFilePath = fullFilePath.Trim()
    If Not String.IsNullOrWhiteSpace(fullFilePath) Then
      If Not Path.IsPathRooted(fullFilePath) Then
        ' Plain concatenation rather than Path.Combine, so DefaultOutputPath must end with a
        ' directory separator. For example "C:\out\" & "lab" gives "C:\out\lab", which becomes
        ' "C:\out\lab.csv" below.
        fullFilePath = Path.GetFullPath(DefaultOutputPath & fullFilePath)
      End If
      ' Any existing extension is kept, so "lab.v2" gets no ".csv" added.
      If Not Path.HasExtension(fullFilePath) Then
        fullFilePath &= String.Format(".{0}", defaultExtension)
      End If
    End If
    Return fullFilePath
  End Function

End Class

' Dialog for choosing data files: a folder tree and a favorites tree choose the folder whose files
' fill a file list, the file-type combo box filters that list, and files moved from it into the
' selected-files list are format-checked before they are accepted. Folder trees are filled lazily:
' each folder node starts with one placeholder child, which BeforeExpand or a typed-path search
' replaces with the real subfolders. CurrentDirectory and the one-shot TempSearchPattern carry
' state between the typed-path search, the tree selection handler and the file-type filter. The
' caller builds the form, shows it, then reads back the chosen files, last folder, favorites and
' separate-analysis flag through RetrieveFormOptions.
Imports TorroTec.DataManipulation
Imports TorroTec.TorroTec_Resources
Imports System.IO

Public Class FileSelection
    Inherits FormTemplate

    ''' <summary>
    ''' Text of the single placeholder child given to every unscanned folder node; FolderExpanded
    ''' and SearchTreeForDirectory treat a node whose only child has this text as not yet listed.
    ''' </summary>
    Private Const DirNotScanned As String = "}$Not-Scanned${"
    ''' <summary>
    ''' Characters rejected in a typed path by SearchKeyPressed; fetched once and shared by all
    ''' instances.
    ''' </summary>
    Private Shared ReadOnly _InvalidChars() As Char = Path.GetInvalidPathChars()
    Private Shared ReadOnly Property InvalidChars() As Char()
        Get
            Return FileSelection._InvalidChars
        End Get
    End Property

#Region " Properties "
    ''' <summary>
    ''' Stays False while the constructor fills the controls, so FileTypeChanged does not reload the
    ''' file list during setup.
    ''' </summary>
    Private Property FormInitialized As Boolean = False
    ''' <summary>
    ''' Folder whose files the file list shows; typed names without a backslash and file-type
    ''' changes are resolved against it. Nothing until the first successful navigation.
    ''' </summary>
    Private Property CurrentDirectory As DirectoryInfo
    ''' <summary>
    ''' Keyed by full file path; RetrieveFormOptions checks membership and FileHelper.RemoveTempFile
    ''' receives it when a dBASE file is rejected.
    ''' </summary>
    Private Property TempFileRef As Dictionary(Of String, Boolean)
    Private Property TempDirectory As String
    ''' <summary>
    ''' One-shot file pattern set by a typed partial path and consumed, then cleared, by the next
    ''' FolderClicked in place of the combo box filter.
    ''' </summary>
    Private Property TempSearchPattern As String
    ''' <summary>
    ''' Set for the EARSNet format; AddIndividualFile then accepts files without any format check.
    ''' </summary>
    Private Property TessyOrEarss As Boolean = False
    ''' <summary>
    ''' Passed to dBASE_Library.IsValid_dBASE when a dBASE file is validated.
    ''' </summary>
    Private ReadOnly Property RequireOrganismField As Boolean

    ''' <summary>
    ''' Values are used directly as image indices into the form's image list, so their order must
    ''' match the order of images there.
    ''' </summary>
    Private Enum IconIndexes
        Folder
        File
        HardDrive
        Desktop
        Document
        UpArrow
        DownArrow
        Favorite
    End Enum

#End Region

#Region " Constructor "
    ''' <summary>
    ''' Builds the file-type filters first, because selecting a folder reads the combo box's
    ''' selected filter; then fills both trees, navigates to startDirectory and preloads
    ''' initialFileSelections, skipping index 0.
    ''' </summary>
    Public Sub New(ByVal initialFileSelections() As FileName, ByVal fileFormat As String, ByVal startDirectory As String,
                   ByVal labName As String, ByVal labCode As String, ByVal tempFileRef_ As Dictionary(Of String, Boolean), ByVal tempDir_ As String,
                   ByVal separateFileUser As Boolean, ByVal showAnalyzeFilesSeparatelyCheckbox As Boolean, ByVal requireOrganismField_ As Boolean,
                   ByVal dataFileFavoriteLocations As List(Of Tuple(Of String, String)))

        InitializeComponent()
        ' Written through the backing field because the property is ReadOnly.
        _RequireOrganismField = requireOrganismField_
        ' A missing favorites list is treated as empty so InitializeFavoritesTreeView can loop
        ' over it.
        If (dataFileFavoriteLocations Is Nothing) Then dataFileFavoriteLocations = New List(Of Tuple(Of String, String))
        TempFileRef = tempFileRef_
        TempDirectory = tempDir_

        ' We want to add the All Files filter here, but we don't know what order to put it in
        ' in the combobox until after we add the first specific database filter.
        Dim allFilesFilter As New Tuple(Of String, String)(Resources.AllFiles & " (*.*)", "*.*")

        ' Each item is a Tuple of (label shown, GetFiles pattern); the handlers read Item2 from
        ' SelectedItem directly.
        FileTypeComboBox.DisplayMember = "Item1"
        FileTypeComboBox.ValueMember = "Item2"

        ' Empty or CALNEVIO gives database filters; EARSNet gives a CSV filter and switches off
        ' format checking.
        Select Case fileFormat
            Case String.Empty, DataFileFormats.CALNEVIO
                '  Add All Files filter to combobox based on validity of lab-specific database filters.
                Dim labSpecificFilter1 As Tuple(Of String, String)
                Dim labSpecificFilter2 As Tuple(Of String, String)
                Dim labSpecificFilter3 As Tuple(Of String, String)
                ' With labName "Lab" and labCode "ABC" the three extra filters are "Lab (*ABC*)"
                ' with pattern *ABC*, "ABC (*ABC*.sqlite)" with *ABC*.sqlite, and "ABC (*.ABC)"
                ' with *.ABC; they go before the generic filters, so the first one becomes the
                ' default.
                If Not String.IsNullOrEmpty(labName) AndAlso Not String.IsNullOrEmpty(labCode) Then
                    labSpecificFilter1 = New Tuple(Of String, String)(labName & String.Format(" (*{0}*)", labCode),
                                                                      String.Format("*{0}*", labCode))
                    FileTypeComboBox.Items.Add(labSpecificFilter1)

                    labSpecificFilter2 = New Tuple(Of String, String)(labCode & String.Format(" (*{0}*.sqlite)", labCode),
                                                                      String.Format("*{0}*.sqlite", labCode))
                    FileTypeComboBox.Items.Add(labSpecificFilter2)

                    labSpecificFilter3 = New Tuple(Of String, String)(labCode & String.Format(" (*.{0})", labCode),
                                                                      String.Format("*.{0}", labCode))
                    FileTypeComboBox.Items.Add(labSpecificFilter3)
                End If

                Dim sqliteFilter As New Tuple(Of String, String)(NonTranslatedResources.SQLite & " (*.sqlite)",
                                                                 "*.sqlite")

                Dim dBaseFilter As New Tuple(Of String, String)(Resources.dBASEFiles & " (*.dbf)", "*.dbf")
                Dim accessFilter As New Tuple(Of String, String)(NonTranslatedResources.Access & " (*.accdb)",
                                                                 "*.accdb")

                ' All Files goes last in both cases, so index 0 is always a specific filter.
                FileTypeComboBox.Items.AddRange(New Object() {sqliteFilter, dBaseFilter, accessFilter, allFilesFilter})
            Case DataFileFormats.EARSNet
                Dim textFilter As New Tuple(Of String, String)(Resources.TextFiles & " (*.csv)", "*.csv")
                FileTypeComboBox.Items.AddRange(New Object() {textFilter, allFilesFilter})
                ' Lets AddIndividualFile skip the Access, SQLite and dBASE checks for this format.
                TessyOrEarss = True
        End Select
        ' This raises SelectedIndexChanged, but FileTypeChanged ignores it until FormInitialized
        ' is set, because CurrentDirectory is still Nothing here. fileFormat must be empty, CALNEVIO
        ' or EARSNet; any other value leaves the combo box empty and this assignment throws.
        FileTypeComboBox.SelectedIndex = 0

        ' Trees are built before HandleUserSearch because navigation selects a node in
        ' FolderBrowserTreeView, which must already hold the drive nodes.
        InitializeFavoritesTreeView(dataFileFavoriteLocations)
        InitializeFileSystemTreeView()
        ' A folder here selects its tree node, which loads its files through FolderClicked; a file
        ' here is also added to the selection.
        HandleUserSearch(startDirectory)
        ' Index 0 is skipped because RetrieveFormOptions reserves the first element for the
        ' caller; an empty array runs no passes.
        For i = 1 To initialFileSelections.Count - 1
            Dim dataFile As FileName = initialFileSelections(i)
            Try
                ' DisplayPath is expected to end with a backslash, as RetrieveFormOptions builds
                ' it, so plain concatenation yields the full path.
                Dim dataFileInfo As New FileInfo(dataFile.DisplayPath & dataFile.DisplayName)
                If dataFileInfo.Exists Then
                    ' These items carry only the name column, so AddIndividualFile does not try to
                    ' strip date and size from them.
                    Dim newFile As New ListViewItem(dataFileInfo.Name, IconIndexes.File) With {
                        .Tag = dataFileInfo.FullName,
                        .Name = dataFileInfo.FullName
                    }
                    AddIndividualFile(newFile)
                End If
            Catch ex As Exception
                ' just skip invalid filenames
            End Try
        Next

        AnalyzeFilesSeparatelyCheckbox.Visible = showAnalyzeFilesSeparatelyCheckbox
        AnalyzeFilesSeparatelyCheckbox.Checked = separateFileUser
        FileListView.SmallImageList = ImageListControl
        ' FileListView_ColumnClicked casts ListViewItemSorter to this type, so it must be set
        ' before any column click.
        FileListView.ListViewItemSorter = New FileSelectionListViewSorter
        ' From here on, changing the file type reloads the list for CurrentDirectory.
        FormInitialized = True
    End Sub

#End Region

#Region " Private Methods "

    ''' <summary>
    ''' Sets the form's visible texts from the Resources strings.
    ''' </summary>
    Protected Overrides Sub ApplyTranslations()
        Me.Text = Resources.SelectDataFiles
        Me.FileNameLabel.Text = Resources.Filename2
        Me.ClearListButton.Text = Resources.ClearList
        Me.AddFolderToFavoritesToolStripMenuItem.Text = Resources.AddFolderToFavorites
        Me.RenameFavoriteToolStripMenuItem.Text = Resources.Rename1
        Me.RemoveFavoriteToolStripMenuItem.Text = Resources.RemoveFolderFromFavorites
        Me.NameColumn.Text = Resources.Name
        Me.LastModified.Text = Resources.LastModified
        Me.SizeColumn.Text = Resources.Size
        Me.SelectedFilesColumn.Text = Resources.DataFiles

        Me.AnalyzeFilesSeparatelyCheckbox.Text = Resources.SeparateAnalysisForEachFile

        Me.OkButton.Text = Resources.OK1
        Me.Cancel_Button.Text = Resources.Cancel1
    End Sub

    ''' <summary>
    ''' Sets tooltips and turns on node and item tooltips, which show the full paths assigned when
    ''' nodes and items are built; focus starts in the path box so the user can type a path at once.
    ''' </summary>
    Public Sub LoadForm(ByVal s As Object, ByVal e As EventArgs) Handles MyBase.Load
        FormTooltip.RemoveAll()
        FormTooltip.SetToolTip(CurrentPathTextBox, Resources.Search)
        FormTooltip.SetToolTip(AddSelectionButton, Resources.Include)
        FormTooltip.SetToolTip(RemoveSelectionButton, Resources.Exclude)
        FavoritesTreeView.ShowNodeToolTips = True
        FolderBrowserTreeView.ShowNodeToolTips = True
        FileListView.ShowItemToolTips = True
        SelectedFilesListView.ShowItemToolTips = True
        ActiveControl = CurrentPathTextBox
    End Sub

    ''' <summary>
    ''' Results go out through the ByRef parameters; call this after the dialog closes, while the
    ''' list views and trees still hold the user's choices.
    ''' </summary>
    Public Sub RetrieveFormOptions(ByRef g_AnalysisFiles_() As FileName, ByRef sessionLastPathSelected As String,
                                   ByRef separateFileUser As Boolean, ByRef dataFileFavoriteLocations As List(Of Tuple(Of String, String)))
        ' Element 0 is an empty FileName, mirroring the constructor skipping index 0 of
        ' initialFileSelections.
        Dim selectedFiles As New List(Of FileName) From {
            New FileName  ' first element filled in by caller
        }

        ' Each selected item's Tag is a full path; it is split into file name and directory, the
        ' directory given a trailing backslash, e.g. C:\Data\a.dbf becomes "a.dbf" and "C:\Data\".
        For Each file As ListViewItem In SelectedFilesListView.Items
            Dim oldFile As String = file.Tag.ToString
            Dim fileInfo As FileInfo = New FileInfo(oldFile)
            Dim newFile As New FileName(fileInfo.Name, fileInfo.DirectoryName & "\", "", "")
            ' For paths listed in TempFileRef, FilePath and FileName are taken from a FileInfo of
            ' that path; otherwise they copy the display path and name.
            If TempFileRef.ContainsKey(fileInfo.FullName) Then
                Dim origFileInfo As New FileInfo(fileInfo.FullName)
                newFile.FilePath = origFileInfo.DirectoryName & "\"
                newFile.FileName = origFileInfo.Name
            Else
                newFile.FilePath = newFile.DisplayPath
                newFile.FileName = newFile.DisplayName
            End If
            selectedFiles.Add(newFile)
        Next
        g_AnalysisFiles_ = selectedFiles.ToArray
        separateFileUser = AnalyzeFilesSeparatelyCheckbox.Checked

        'Send back pathway for most recently opened file directory
        If FolderBrowserTreeView.SelectedNode IsNot Nothing Then
            ' Only a selection in the folder tree reports a folder back; focusing the favorites
            ' tree clears this selection (RemoveOpposingSelection), so browsing from a favorite
            ' leaves sessionLastPathSelected unchanged.
            Dim newDir As DirectoryInfo = CType(FolderBrowserTreeView.SelectedNode.Tag, DirectoryInfo)
            If newDir.Exists Then
                sessionLastPathSelected = newDir.FullName
                ' Normalised to end with a backslash, e.g. C:\Data becomes C:\Data\, while a drive
                ' root such as C:\ is left as is.
                If Not sessionLastPathSelected.EndsWith("\") Then sessionLastPathSelected &= "\"
            End If
        End If

        'Pass back updated favorites
        dataFileFavoriteLocations = New List(Of Tuple(Of String, String))
        ' Only top-level favorites are returned, as (label, full path) in tree order, the same
        ' shape the constructor reads, so renamed labels persist.
        For Each node As TreeNode In FavoritesTreeView.Nodes
            Dim nodeDir As DirectoryInfo = CType(node.Tag, DirectoryInfo)
            dataFileFavoriteLocations.Add(New Tuple(Of String, String)(node.Text, nodeDir.FullName))
        Next
    End Sub

    ''' <summary>
    ''' Double-clicking in the file list adds every selected item, not only the clicked one.
    ''' </summary>
    Private Sub FileSelected(ByVal s As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles FileListView.MouseDoubleClick
        Dim selectionControl As ListView = CType(s, ListView)
        Dim _selectedFiles As ListView.SelectedListViewItemCollection = selectionControl.SelectedItems
        AddSelections(_selectedFiles)
    End Sub

    Private Sub AddSelectionButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddSelectionButton.Click
        Dim _selectedFiles As ListView.SelectedListViewItemCollection = FileListView.SelectedItems
        AddSelections(_selectedFiles)
    End Sub

    ''' <summary>
    ''' Double-clicking in the selected-files list removes every selected item there.
    ''' </summary>
    Private Sub RemoveSelectedItem_DoubleClick(ByVal s As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles SelectedFilesListView.MouseDoubleClick
        Dim selectionControl As ListView = CType(s, ListView)
        Dim _selectedFiles As ListView.SelectedListViewItemCollection = selectionControl.SelectedItems
        RemoveSelectedFiles(_selectedFiles)
    End Sub

    Private Sub RemoveSelectionButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveSelectionButton.Click
        Dim _selectedFiles As ListView.SelectedListViewItemCollection = SelectedFilesListView.SelectedItems
        RemoveSelectedFiles(_selectedFiles)
    End Sub

    ''' <summary>
    ''' Only empties the list; TempFileRef and any temp copies are left as they are.
    ''' </summary>
    Private Sub ClearAllSelectionsButton_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClearListButton.Click
        SelectedFilesListView.Items.Clear()
    End Sub

    ''' <summary>
    ''' Only Enter is acted on; other keys fall through to normal text editing.
    ''' </summary>
    Private Sub SearchKeyPressed(ByVal s As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CurrentPathTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim currentText As TextBox = CType(s, TextBox)
            Dim test As String = currentText.Text.Trim
            ' The trimmed text is rejected if it holds any character from
            ' Path.GetInvalidPathChars, and the box is left unchanged.
            If test.IndexOfAny(FileSelection.InvalidChars) >= 0 Then
                MessageBox.Show(Resources.ThisIsNotAValidFileName)
                Exit Sub
            Else
                ' True from HandleUserSearch clears the box and suppresses the key so Enter does
                ' not also reach the form; False leaves the typed text for editing.
                If HandleUserSearch(test) Then
                    currentText.Clear()
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Interprets text as an existing file, an existing folder, a folder plus file pattern, or a
    ''' pattern in CurrentDirectory, tried in that order; the result is True only when the text was
    ''' fully handled and may be cleared.
    ''' </summary>
    Private Function HandleUserSearch(ByVal userSearchString As String) As Boolean
        ' A bare drive such as D: becomes D:\ so it is taken as the drive root rather than the
        ' drive's current directory.
        If userSearchString.EndsWith(":") Then
            userSearchString &= "\"
        End If

        'Search the file system
        'If it's a file, add that file to the selected list and select its directory and filter for it in the browse tree.
        'If it's a directory, navigate to that directory in the browse tree and clear the filter.
        'If something in the file list is chosen, assume that the text at the top is the path to that file and filter it accordingly.
        'If the filename is invalid in any way, then show invalid filename.
        If File.Exists(userSearchString) OrElse
            (Not userSearchString.Contains("\") AndAlso CurrentDirectory IsNot Nothing AndAlso File.Exists(String_Ext.TrimBackslash(CurrentDirectory.FullName) & "\" & userSearchString)) Then

            ' A name with no backslash that is not found as given is looked up in
            ' CurrentDirectory, e.g. "a.dbf" with CurrentDirectory C:\Data\ tries C:\Data\a.dbf.
            Dim thisFile As FileInfo
            If File.Exists(userSearchString) Then
                thisFile = New FileInfo(userSearchString)
            Else
                thisFile = New FileInfo(String_Ext.TrimBackslash(CurrentDirectory.FullName) & "\" & userSearchString)
            End If

            ' Set before the recursive call so the folder branch finds the tree node for the
            ' file's own folder.
            CurrentDirectory = thisFile.Directory
            ' Built with date and size sub-items like LoadFiles rows; AddIndividualFile strips
            ' them again.
            Dim newFile As New ListViewItem(thisFile.Name, IconIndexes.File) With {
                .Tag = thisFile.FullName
            }
            newFile.SubItems.AddRange(New ListViewItem.ListViewSubItem() {
                New ListViewItem.ListViewSubItem(newFile, thisFile.LastWriteTime.ToString) With {
                    .Tag = thisFile.LastWriteTime
                },
                New ListViewItem.ListViewSubItem(newFile, FormatFileSize(thisFile.Length)) With {
                    .Tag = thisFile.Length
                }
            })
            AddIndividualFile(newFile)

            ' Recurses with the file's folder, which takes the folder branch and selects its tree
            ' node; its result becomes this call's result.
            Return HandleUserSearch(thisFile.Directory.FullName)

        ElseIf Directory.Exists(userSearchString) Then
            ' Directory.Exists was already True, so this guard only covers a DirectoryInfo
            ' constructor failure; if it fails, the function falls through to return False.
            Dim dirInfo As DirectoryInfo = Nothing
            Try
                dirInfo = New DirectoryInfo(userSearchString)
            Catch ex As Exception
                'do nothing here
            End Try
            If dirInfo IsNot Nothing AndAlso dirInfo.Exists Then
                CurrentDirectory = dirInfo
                ' True only when the tree walk found and selected the folder's node.
                Return SelectDirectory(FolderBrowserTreeView, dirInfo)
            End If

        ElseIf Not String.IsNullOrEmpty(userSearchString) Then
            'File not found. We'll check for a path like C:\Drawings\Pic
            'so we can compare the start of the filenames against Pic.
            Dim searchString As String = userSearchString
            ' The text after the last backslash or slash becomes the GetFiles pattern in the folder
            ' before it; for example, C:\Data\*.csv lists the .csv files in C:\Data\. This branch
            ' returns False even when the folder is shown, so the typed text stays in the box.
            Dim lastSeparator As Integer = searchString.LastIndexOfAny({"\"c, "/"c})
            If lastSeparator >= 0 Then
                'extract the directory and only apply the filter to the search within that directory
                Dim subPath As String = searchString.Substring(0, lastSeparator + 1)
                searchString = searchString.Substring(lastSeparator + 1)
                If Directory.Exists(subPath) Then
                    Dim continueSearchDir As New DirectoryInfo(subPath)

                    CurrentDirectory = continueSearchDir
                    ' Must be set before SelectDirectory, since the FolderClicked raised by the
                    ' selection consumes it instead of the combo box filter.
                    TempSearchPattern = searchString
                    SelectDirectory(FolderBrowserTreeView, continueSearchDir)
                Else
                    MessageBox.Show(Resources.TheFolderWasNotFound)
                End If
            Else
                ' With no separator, the text is a pattern in the current folder. The list is
                ' replaced even when nothing matches, and True, which clears the box, is returned
                ' only when something matched.
                Dim CurrentDirectoryFiles() As FileInfo
                ' Without a current folder there is nothing to search, so the text stays in the
                ' box.
                If CurrentDirectory Is Nothing Then Return False
                Try
                    CurrentDirectoryFiles = CurrentDirectory.GetFiles(searchString)
                    LoadFiles(CurrentDirectoryFiles)
                    If CurrentDirectoryFiles.Count > 0 Then
                        Return True
                    Else
                        ' An empty match still clears the file list, with a beep as the only
                        ' signal.
                        Media.SystemSounds.Beep.Play()
                    End If
                Catch ex As UnauthorizedAccessException
                    MessageBox.Show(Resources.AccessDenied)
                End Try
            End If
        Else
            ' Empty text re-selects CurrentDirectory, which reloads its files with the current
            ' filter.
            Return SelectDirectory(FolderBrowserTreeView, CurrentDirectory)
        End If
        Return False
    End Function

    ''' <summary>
    ''' Keeps at most one of the two trees with a selection, so clicking the previously selected
    ''' node in the other tree raises AfterSelect again.
    ''' </summary>
    Private Sub RemoveOpposingSelection(ByVal s As Object, ByVal e As EventArgs) Handles FolderBrowserTreeView.GotFocus, FavoritesTreeView.GotFocus
        If (s Is FolderBrowserTreeView) Then
            FavoritesTreeView.SelectedNode = Nothing
        Else
            FolderBrowserTreeView.SelectedNode = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Shared by both trees; every node's Tag is a DirectoryInfo, so favorites and folders load the
    ''' same way.
    ''' </summary>
    Private Sub FolderClicked(ByVal s As Object, ByVal e As TreeViewEventArgs) Handles FolderBrowserTreeView.AfterSelect, FavoritesTreeView.AfterSelect
        Dim thisNode As TreeNode = e.Node
        Dim dirInfo As DirectoryInfo = CType(thisNode.Tag, DirectoryInfo)
        FileListView.Tag = dirInfo

        Dim searchPattern As String
        ' A pending typed pattern wins once and is then cleared, so the next folder click goes
        ' back to the combo box filter.
        If Not String.IsNullOrEmpty(TempSearchPattern) Then
            searchPattern = TempSearchPattern
            TempSearchPattern = String.Empty
        Else
            Dim selectedFilter As Tuple(Of String, String) = CType(FileTypeComboBox.SelectedItem, Tuple(Of String, String))
            searchPattern = selectedFilter.Item2
        End If

        Try
            Dim directoryFiles() As FileInfo = dirInfo.GetFiles(searchPattern)
            ' CurrentDirectory changes only after GetFiles succeeds, so a denied folder leaves the
            ' previous folder current and its file list shown.
            CurrentDirectory = dirInfo
            LoadFiles(directoryFiles)
        Catch ex As UnauthorizedAccessException
            MessageBox.Show(Resources.AccessDenied)
        End Try
    End Sub

    ''' <summary>
    ''' Lazily fills a node on its first expansion by replacing the placeholder with one child per
    ''' subfolder.
    ''' </summary>
    Private Sub FolderExpanded(ByVal s As Object, ByVal e As TreeViewCancelEventArgs) Handles FolderBrowserTreeView.BeforeExpand, FavoritesTreeView.BeforeExpand
        Dim thisNode As TreeNode = e.Node
        ' Checked on every expansion; once scanned, the node's children are kept and it is not
        ' rescanned.
        If thisNode.Nodes.Count = 1 AndAlso thisNode.Nodes(0).Text = DirNotScanned Then
            thisNode.Nodes.Clear()
            Dim dirInfo As DirectoryInfo = CType(thisNode.Tag, DirectoryInfo)
            ' Starts as an empty array so a denied listing leaves the node with no children; the
            ' placeholder is already gone, so its expander disappears.
            Dim subDirs As DirectoryInfo() = New DirectoryInfo(-1) {}
            Try
                subDirs = dirInfo.GetDirectories
            Catch ex As UnauthorizedAccessException
                'skip folders to which the user has no rights
            End Try

            If subDirs.Count <> 0 Then
                AddSubdirectoriesToNode(subDirs, thisNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reloads the file list for CurrentDirectory with the new pattern, but only after construction
    ''' and once a folder is current.
    ''' </summary>
    Private Sub FileTypeChanged(ByVal s As System.Object, ByVal e As System.EventArgs) Handles FileTypeComboBox.SelectedIndexChanged
        If FormInitialized AndAlso CurrentDirectory IsNot Nothing Then
            Dim comboBox As ComboBox = CType(s, ComboBox)
            Dim selectedFilter As Tuple(Of String, String) = CType(comboBox.SelectedItem, Tuple(Of String, String))

            ' Starts empty so that an access failure clears the file list rather than leaving
            ' stale files.
            Dim matchingFiles() As FileInfo = New FileInfo(-1) {}
            Try
                matchingFiles = CurrentDirectory.GetFiles(selectedFilter.Item2)
            Catch ex As UnauthorizedAccessException
                MessageBox.Show(Resources.AccessDenied)
            End Try
            LoadFiles(matchingFiles)
        End If
    End Sub

    ''' <summary>
    ''' Splits the client width into halves and thirds for name and date, giving size the remainder;
    ''' for width 601 that is 300, 200 and 101.
    ''' </summary>
    Private Sub FileListViewResized(ByVal s As Object, ByVal e As EventArgs) Handles FileListView.Resize
        Dim lv As ListView = CType(s, ListView)
        Dim listViewClientRect As Rectangle = lv.ClientRectangle
        Dim singleColWidth As Integer = listViewClientRect.Width
        lv.Columns.Item(0).Width = singleColWidth \ 2
        lv.Columns.Item(1).Width = singleColWidth \ 3
        lv.Columns.Item(2).Width = singleColWidth - lv.Columns.Item(0).Width - lv.Columns.Item(1).Width
    End Sub

    ''' <summary>
    ''' The single column always spans the whole client width.
    ''' </summary>
    Private Sub SelectedFilesListViewResized(ByVal s As Object, ByVal e As EventArgs) Handles SelectedFilesListView.Resize
        Dim lv As ListView = CType(s, ListView)
        lv.Columns.Item(0).Width = lv.ClientRectangle.Width
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OkButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OkButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The first click on a column sorts ascending; later clicks toggle, with the column's Tag
    ''' holding its current SortOrder and its image showing the direction.
    ''' </summary>
    Private Sub FileListView_ColumnClicked(ByVal s As Object, ByVal e As ColumnClickEventArgs) Handles FileListView.ColumnClick
        Dim lv As ListView = CType(s, ListView)
        Dim col As ColumnHeader = lv.Columns.Item(e.Column)
        If col.Tag Is Nothing OrElse CType(col.Tag, SortOrder) = SortOrder.Descending Then
            col.Tag = SortOrder.Ascending
            col.ImageIndex = IconIndexes.UpArrow
        Else
            col.Tag = SortOrder.Descending
            col.ImageIndex = IconIndexes.DownArrow
        End If

        ' Works only because the constructor installed a FileSelectionListViewSorter; the sorter
        ' reads the column index and order set here.
        Dim sorter As FileSelectionListViewSorter = CType(lv.ListViewItemSorter, FileSelectionListViewSorter)
        sorter.ChangeSortOrder(e.Column, CType(col.Tag, SortOrder))

        ' Sort is called after ChangeSortOrder so the comparer already has the new column and
        ' direction.
        lv.Sort()

        ' Remove image and alignment for other columns
        For Each otherCol As ColumnHeader In lv.Columns
            ' Other columns lose their arrow, but their Tag keeps its last order, so returning to
            ' a column continues its toggle.
            If otherCol IsNot col Then
                otherCol.ImageKey = String.Empty
                otherCol.ImageIndex = -1
                otherCol.TextAlign = otherCol.TextAlign
            End If
        Next
    End Sub

    ''' <summary>
    ''' Shows a wait cursor while each item is validated, since dBASE, Access and SQLite checks open
    ''' the files.
    ''' </summary>
    Private Sub AddSelections(ByVal selectedFiles As ListView.SelectedListViewItemCollection)
        Cursor = Cursors.WaitCursor

        For Each selectedFile As ListViewItem In selectedFiles
            AddIndividualFile(selectedFile)
        Next

        Cursor = Cursors.Arrow
    End Sub

    ''' <summary>
    ''' Adds a copy of a file item to the selected list unless a row with the same path is already
    ''' there, after a format check unless format checking is off.
    ''' </summary>
    Private Sub AddIndividualFile(ByVal file As ListViewItem)
        ' A clone is added because the original stays in the file list; a ListViewItem cannot
        ' belong to two list views.
        Dim candidateNewFile As ListViewItem = CType(file.Clone, ListViewItem)

        ' We do not want to display the date and size in this listview
        If candidateNewFile.SubItems.Count > 1 Then
            ' Index 2 goes first so index 1 still points at the date when it is removed; items
            ' with only a name column skip this.
            candidateNewFile.SubItems.RemoveAt(2)
            candidateNewFile.SubItems.RemoveAt(1)
        End If

        ' Do not add the same file twice
        Dim alreadyExists As Boolean = False
        ' Duplicates are matched by the exact full-path string in Tag, so paths differing only in
        ' letter case count as different.
        For Each item As ListViewItem In SelectedFilesListView.Items
            If item.Tag.ToString = candidateNewFile.Tag.ToString Then
                alreadyExists = True
                Exit For
            End If
        Next

        If Not alreadyExists Then
            Dim theFile As FileInfo = New FileInfo(candidateNewFile.Tag.ToString)
            ' For the EARSNet format any existing file is accepted, with no further check.
            If TessyOrEarss Then
                SelectedFilesListView.Items.Add(candidateNewFile)
                Exit Sub
            End If

            ' Files classed as Access or SQLite by the string extensions are checked for the
            ' isolates table; anything else is treated as dBASE.
            If candidateNewFile.Tag.ToString.IsAccess Then
                If Is_ValidAccessFile(theFile) Then
                    SelectedFilesListView.Items.Add(candidateNewFile)
                Else
                    MessageBox.Show(Resources.ThisIsNotAValidCALNEVIODataFile)
                End If
            ElseIf candidateNewFile.Tag.ToString.IsSQLite Then
                If Is_ValidSQLiteFile(theFile) Then
                    SelectedFilesListView.Items.Add(candidateNewFile)
                Else
                    MessageBox.Show(Resources.ThisIsNotAValidCALNEVIODataFile)
                End If
            Else
                Dim filePath As String = theFile.FullName
                Dim newFields() As DataField = Nothing
                ' IsValid_dBASE fills newFields by reference; only the returned status is used
                ' here, and statuses other than the three handled add nothing and show nothing.
                Select Case dBASE_Library.IsValid_dBASE(filePath, newFields, Me.RequireOrganismField)
                    Case dBASE_Library.dBASE_FileStatus.Valid
                        SelectedFilesListView.Items.Add(candidateNewFile)
                    Case dBASE_Library.dBASE_FileStatus.Invalid
                        MessageBox.Show(Resources.ThisIsNotaValidDbaseFile & vbCrLf & theFile.FullName)

                        'The original file was not valid and the copy is therefore also not valid, so remove it
                        FileHelper.RemoveTempFile(candidateNewFile.Tag.ToString, TempFileRef, TempDirectory, False)
                    ' A file that is in use is rejected like an invalid one, with a different
                    ' message, and its entry is removed through FileHelper.RemoveTempFile.
                    Case dBASE_Library.dBASE_FileStatus.Open
                        MessageBox.Show(Resources.TheFileIsAlreadyOpenPleaseCloseTheFileAndTryAgain & vbCrLf & theFile.FullName)

                        FileHelper.RemoveTempFile(candidateNewFile.Tag.ToString, TempFileRef, TempDirectory, False)
                End Select
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes each of the given items from the selected-files list.
    ''' </summary>
    Private Sub RemoveSelectedFiles(ByVal selectedFiles As ListView.SelectedListViewItemCollection)
        For Each selectedFile As ListViewItem In selectedFiles
            SelectedFilesListView.Items.Remove(selectedFile)
        Next
    End Sub

#End Region

#Region " TreeView Functions "

    ''' <summary>
    ''' Compares file-list rows by the column chosen in FileListView_ColumnClicked, using the raw
    ''' values stored in sub-item Tags rather than their display text.
    ''' </summary>
    Private Class FileSelectionListViewSorter
        Inherits ListViewItemComparer

        Public Overrides Function Compare(ByVal x As Object, ByVal y As Object) As Integer
            Dim item1 As ListViewItem = DirectCast(x, ListViewItem)
            Dim item2 As ListViewItem = DirectCast(y, ListViewItem)

            Dim value As Integer
            ' Column 1 compares the DateTime and column 2 the Long that LoadFiles puts in sub-item
            ' Tags, so dates and sizes sort by value, not as text such as "5 KB" versus "10 KB";
            ' descending order simply negates the comparison.
            Select Case ColumnIndex
                Case 1
                    Dim dateTime1 As DateTime = CType(item1.SubItems(ColumnIndex).Tag, DateTime)
                    Dim dateTime2 As DateTime = CType(item2.SubItems(ColumnIndex).Tag, DateTime)
                    value = DateTime.Compare(dateTime1, dateTime2)
                Case 2
                    Dim size1 As Long = CType(item1.SubItems(ColumnIndex).Tag, Long)
                    Dim size2 As Long = CType(item2.SubItems(ColumnIndex).Tag, Long)
                    value = size1.CompareTo(size2)
                ' Column 0, the file name, is compared as text.
                Case Else
                    Dim s1 As String = item1.SubItems(ColumnIndex).Text
                    Dim s2 As String = item2.SubItems(ColumnIndex).Text
                    value = String.Compare(s1, s2)
            End Select
            'Determine whether the sort order is descending.
            If (Order = System.Windows.Forms.SortOrder.Ascending) Then
                Return value
            Else
                Return -value
            End If
        End Function ' Compare
    End Class

    ''' <summary>
    ''' Favorites whose path is blank or no longer exists are dropped silently, so they also vanish
    ''' from the list RetrieveFormOptions returns.
    ''' </summary>
    Private Sub InitializeFavoritesTreeView(ByVal dataFileFavoriteLocations As List(Of Tuple(Of String, String)))
        For Each favorite As Tuple(Of String, String) In dataFileFavoriteLocations
            If Not String.IsNullOrWhiteSpace(favorite.Item2) AndAlso Directory.Exists(favorite.Item2) Then
                Dim favoritePath As New DirectoryInfo(favorite.Item2)
                Dim favoriteNode As New TreeNode(favorite.Item1, IconIndexes.Favorite, IconIndexes.Favorite) With {
                     .Tag = favoritePath
                }
                ' The placeholder child gives the node an expander before its subfolders are read.
                favoriteNode.Nodes.Add(DirNotScanned)
                favoriteNode.Collapse()
                favoriteNode.ToolTipText = favoritePath.FullName
                FavoritesTreeView.Nodes.Add(favoriteNode)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Top-level nodes are Desktop, Documents, then one per ready drive root; only the drive nodes
    ''' can match in SelectDirectory, which compares against a path's root.
    ''' </summary>
    Private Sub InitializeFileSystemTreeView()
        Dim driveInfo As New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Dim driveNode As TreeNode
        Dim UserNode As TreeNode, UserInfo As DirectoryInfo
        driveNode = New TreeNode(Resources.Desktop, IconIndexes.Desktop, IconIndexes.Desktop) With {
             .Tag = driveInfo
        }
        driveNode.Nodes.Add(DirNotScanned)
        driveNode.Collapse()
        driveNode.ToolTipText = driveInfo.FullName
        FolderBrowserTreeView.Nodes.Add(driveNode)

        UserInfo = New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        UserNode = New TreeNode(Resources.Documents, IconIndexes.Document, IconIndexes.Document) With {
            .Tag = UserInfo
        }
        UserNode.Nodes.Add(DirNotScanned)
        UserNode.Collapse()
        UserNode.ToolTipText = UserInfo.FullName
        FolderBrowserTreeView.Nodes.Add(UserNode)

        ' A drive that throws while being checked is left out rather than aborting the tree.
        For Each aDrv As DriveInfo In IO.DriveInfo.GetDrives
            Try
                If aDrv.IsReady Then
                    driveNode = New TreeNode(aDrv.RootDirectory.FullName, IconIndexes.HardDrive, IconIndexes.HardDrive) With {
                         .Tag = aDrv.RootDirectory
                    }
                    driveNode.Nodes.Add(DirNotScanned)
                    driveNode.Collapse()
                    driveNode.ToolTipText = aDrv.RootDirectory.FullName
                    FolderBrowserTreeView.Nodes.Add(driveNode)
                End If
            Catch ex As Exception
                'ignore, just do not add to list if ready test fails for some reason
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Starts the tree walk at the top-level node whose path equals the target's root, compared
    ''' without regard to case; returns False if the folder is gone or no node matches its root.
    ''' </summary>
    Private Function SelectDirectory(ByVal tree As TreeView, ByVal targetDirectory As DirectoryInfo) As Boolean
        If targetDirectory.Exists Then
            Dim thisRoot As DirectoryInfo = targetDirectory.Root
            For Each aNode As TreeNode In tree.Nodes
                If DirectCast(aNode.Tag, IO.DirectoryInfo).FullName.Equals(thisRoot.FullName, StringComparison.InvariantCultureIgnoreCase) Then
                    Return SearchTreeForDirectory(tree, aNode, targetDirectory)
                End If
            Next
        End If
        Return False
    End Function

    ''' <summary>
    ''' Replaces a node's children with one lazily filled node per subfolder.
    ''' </summary>
    Private Sub AddSubdirectoriesToNode(ByVal subDirs() As DirectoryInfo, ByVal nodeToAddTo As TreeNode)
        nodeToAddTo.Nodes.Clear()

        For Each subDir As DirectoryInfo In subDirs
            Dim aNode As New TreeNode(subDir.Name, IconIndexes.Folder, IconIndexes.Folder) With {
                .Tag = subDir,
                .ImageKey = "FolderIcon.ico"
            }
            ' Each child gets the placeholder, so it shows an expander even if it turns out to
            ' have no subfolders.
            aNode.Nodes.Add(DirNotScanned)
            aNode.Collapse()
            aNode.ToolTipText = subDir.FullName
            nodeToAddTo.Nodes.Add(aNode)
        Next
    End Sub

    ''' <summary>
    ''' Walks down from thisNode to the target folder, scanning unscanned nodes on the way, and
    ''' selects the target's node; returns False if a scan fails or no child lies on the path.
    ''' </summary>
    Private Function SearchTreeForDirectory(ByVal tree As TreeView, ByVal thisNode As TreeNode, ByVal targetDirectory As DirectoryInfo) As Boolean
        Dim dirInfo As DirectoryInfo = CType(thisNode.Tag, DirectoryInfo)
        ' Same placeholder test as FolderExpanded, so nodes the walk scans are not scanned again
        ' on expansion.
        If thisNode.Nodes.Count = 1 AndAlso thisNode.Nodes(0).Text = DirNotScanned Then
            Dim subDirs As DirectoryInfo() = Nothing
            Dim errorMessage As String = String.Empty
            Try  'this may give an exception if there is a permission issue or the server is unreachable
                subDirs = dirInfo.GetDirectories
            Catch ex As Exception
                subDirs = Nothing
                errorMessage = ex.Message
            End Try

            ' On failure the walk stops and reports the exception text, or a not-found message if
            ' there was none.
            If subDirs IsNot Nothing Then
                AddSubdirectoriesToNode(subDirs, thisNode)
            Else
                If Not String.IsNullOrEmpty(errorMessage) Then
                    MessageBox.Show(errorMessage)
                Else
                    MessageBox.Show(Resources.TheFolderWasNotFound)
                End If
                Return False
            End If
        End If

        ' Paths are compared with trailing backslashes trimmed and without regard to case.
        If String_Ext.TrimBackslash(dirInfo.FullName).Equals(String_Ext.TrimBackslash(targetDirectory.FullName),
            StringComparison.InvariantCultureIgnoreCase) Then
            ' EnsureVisible expands the ancestors; they were already scanned by this walk, so
            ' BeforeExpand finds no placeholder.
            thisNode.EnsureVisible()
            ' Re-selecting the selected node raises no AfterSelect, so FolderClicked is called
            ' directly to reload the files, e.g. with a new TempSearchPattern.
            If tree.SelectedNode Is thisNode Then
                FolderClicked(tree, New TreeViewEventArgs(tree.SelectedNode))
            Else
                tree.SelectedNode = thisNode
            End If
            ' Focus moves to the tree so the selected node is highlighted as active.
            ActiveControl = tree
            Return True
        Else
            For Each aNode As TreeNode In thisNode.Nodes
                Dim foundDirInfo As DirectoryInfo = CType(aNode.Tag, DirectoryInfo)
                ' Both sides get a trailing separator (a backslash on Windows) so sibling folders with
                ' a shared prefix stay apart. For the target C:\Data2\x the test string is C:\DATA2\X\,
                ' which contains C:\DATA2\ but not C:\DATA\, so the walk goes into Data2 and not Data.
                If (String_Ext.TrimBackslash(targetDirectory.FullName) & Path.DirectorySeparatorChar).ToUpperInvariant.Contains(String_Ext.TrimBackslash(foundDirInfo.FullName).ToUpperInvariant & Path.DirectorySeparatorChar) Then
                    ' Only the first child whose path matches is followed.
                    Return SearchTreeForDirectory(tree, aNode, targetDirectory)
                End If
            Next
        End If
        ' Reached when no child of thisNode lies on the path to the target.
        Return False
    End Function

    '\/--------------------------------------------------\/
    '/\ Populates the list view for the selected folder /\
    '\/--------------------------------------------------\/
    Private Sub LoadFiles(ByVal files() As FileInfo)
        ' Each row keeps its full path in Tag and Name, which AddIndividualFile uses for duplicate
        ' checks and file access, plus DateTime and Long sub-item Tags for the sorter.
        FileListView.Items.Clear()
        For Each aFile As FileInfo In files
            Dim aNode As New ListViewItem(aFile.Name, IconIndexes.File) With {
                .Tag = aFile.FullName,
                .Name = aFile.FullName
            }
            aNode.SubItems.AddRange(New ListViewItem.ListViewSubItem() {
                    New ListViewItem.ListViewSubItem(aNode, aFile.LastWriteTime.ToString) With {
                        .Tag = aFile.LastWriteTime
                    },
                    New ListViewItem.ListViewSubItem(aNode, FormatFileSize(aFile.Length)) With {
                        .Tag = aFile.Length
                    }
            })
            aNode.ToolTipText = aFile.FullName
            FileListView.Items.Add(aNode)
        Next
    End Sub

    ''' <summary>
    ''' Picks the largest unit whose value is at least 1 and rounds to whole units; 1023 gives "1023
    ''' B", 5000 gives 4.88 and so "5 KB", 1048576 gives "1 MB".
    ''' </summary>
    Private Function FormatFileSize(ByVal byteCount As Long) As String
        If byteCount < 1024 Then
            Return String.Format("{0} B", byteCount)
        ElseIf byteCount < 1048576 Then
            ' The / operator divides as Double, so the {0:0} format rounds to a whole number
            ' rather than truncating.
            Return String.Format("{0:0} KB", byteCount / 1024)
        ElseIf byteCount < 1073741824 Then
            Return String.Format("{0:0} MB", byteCount / 1048576)
        ElseIf byteCount < 1099511627776 Then
            Return String.Format("{0:0} GB", byteCount / 1073741824)
        Else
            Return String.Format("{0:0} TB", byteCount / 1099511627776)
        End If
    End Function

    ''' <summary>
    ''' A file counts as valid only if its table list holds exactly one table with the isolates
    ''' table name; any exception, such as an unreadable file, makes it invalid.
    ''' </summary>
    Private Function Is_ValidAccessFile(ByVal fileInfo As FileInfo) As Boolean
        Try
            Using accessTableNames As DataTable = DatabaseHelper.GetTables(fileInfo.FullName)
                Using accessTableView As New DataView(accessTableNames)
                    ' The table name is passed through EscapeRowFilterTerm before being quoted in
                    ' the RowFilter expression.
                    accessTableView.RowFilter = String.Format("[TABLE_NAME] = '{0}'", String_Ext.EscapeRowFilterTerm(AccessManipulationLibrary.IsolatesTableName))
                    Return (accessTableView.Count = 1)
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Same rule as for Access files, applied to the tables reported by SQLite_Database.GetTables.
    ''' </summary>
    Private Function Is_ValidSQLiteFile(ByVal fileInfo As FileInfo) As Boolean
        Try
            Using sqliteTableNames As DataTable = SQLite_Database.GetTables(fileInfo.FullName)
                Using sqliteTableView As New DataView(sqliteTableNames)
                    sqliteTableView.RowFilter = String.Format("[TABLE_NAME] = '{0}'", AccessManipulationLibrary.IsolatesTableName)
                    Return (sqliteTableView.Count = 1)
                End Using
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

#End Region

#Region " TreeView Context Menu Strip (AddFavorite) "

    ''' <summary>
    ''' Right-click handler for both trees that opens the add-to-favorites menu; top-level favorites
    ''' are left to RemoveFavorite, which handles the same event on that tree.
    ''' </summary>
    Private Sub AddFavorite(ByVal s As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles FolderBrowserTreeView.NodeMouseClick, FavoritesTreeView.NodeMouseClick
        Dim treeViewObject As TreeView = DirectCast(s, TreeView)
        If e.Button = MouseButtons.Right Then
            Dim offsetX As Integer = 0
            Dim offsetY As Integer = 0
            ' e.X and e.Y are relative to the clicked tree, so a folder-tree click is shifted by
            ' the favorites tree's height plus the splitter width to place the menu at the
            ' pointer.
            If treeViewObject Is FolderBrowserTreeView Then
                offsetX = FavoritesTreeView.Location.X
                offsetY = FavoritesTreeView.Height + TreeSplitContainer.SplitterWidth
            Else
                If e.Node.Level = 0 Then Exit Sub 'right click at level 0 always removes
            End If

            ' The clicked node is selected so the menu item acts on it rather than on an earlier
            ' selection.
            If Not e.Node.IsSelected Then
                treeViewObject.SelectedNode = e.Node
            End If

            ' Records which tree was clicked, since the menu handler reads the folder from that
            ' tree's selected node.
            AddNewFavoriteContextMenu.Tag = treeViewObject
            AddNewFavoriteContextMenu.Show(Me, New System.Drawing.Point(OuterSplitContainer.Location.X + offsetX + e.X,
                                           OuterSplitContainer.Location.Y + offsetY + e.Y))
        End If
    End Sub

    ''' <summary>
    ''' Adds the clicked folder as a new top-level favorite unless one with the same full path
    ''' (exact string match) already exists.
    ''' </summary>
    Private Sub AddFolderToFavoritesToolStripMenuItem_Click(sender As [Object], e As EventArgs) Handles AddFolderToFavoritesToolStripMenuItem.Click
        Dim favoritesTree As TreeView = CType(AddNewFavoriteContextMenu.Tag, TreeView)
        Dim selectedFolderNodeInfo As DirectoryInfo = CType(favoritesTree.SelectedNode.Tag, DirectoryInfo)
        For Each favoriteNode As TreeNode In FavoritesTreeView.Nodes
            Dim favoriteFolderInfo As DirectoryInfo = CType(favoriteNode.Tag, DirectoryInfo)
            If selectedFolderNodeInfo.FullName = favoriteFolderInfo.FullName Then
                Exit Sub ' already exists
            End If
        Next

        Dim newFavorite As TreeNode
        ' The folder's own name becomes the label; the user can rename it afterwards.
        Dim newFavoriteInfo As New TreeNode(selectedFolderNodeInfo.Name, IconIndexes.Favorite, IconIndexes.Favorite) With {
            .Tag = selectedFolderNodeInfo
        }
        newFavorite = newFavoriteInfo
        newFavorite.Nodes.Add(DirNotScanned)
        newFavorite.Collapse()
        newFavorite.ToolTipText = selectedFolderNodeInfo.FullName
        FavoritesTreeView.Nodes.Add(newFavorite)
        ' Collapses all favorites and selects the new one, and that selection loads its files
        ' through FolderClicked.
        FavoritesTreeView.CollapseAll()
        FavoritesTreeView.SelectedNode = newFavorite
    End Sub
#End Region

#Region " TreeView Context Menu Strip (RemoveFavorite) "

    ''' <summary>
    ''' Right-click on the favorites tree; the node is always selected, but only a top-level
    ''' favorite opens the remove/rename menu.
    ''' </summary>
    Private Sub RemoveFavorite(ByVal s As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles FavoritesTreeView.NodeMouseClick
        If e.Button = MouseButtons.Right Then
            'right click on a favorite at level 0 always removes
            If Not e.Node.IsSelected Then
                FavoritesTreeView.SelectedNode = e.Node
            End If

            If e.Node.Level = 0 Then
                RemoveFavoriteContextMenu.Show(Me, New Point(OuterSplitContainer.Location.X + e.X, OuterSplitContainer.Location.Y + e.Y))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected favorite, then selects a neighbour: e.g. with 3 favorites, removing
    ''' index 2 leaves 2 and selects index 1, while removing index 0 selects the node that moved
    ''' into index 0.
    ''' </summary>
    Private Sub RemoveFavoriteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveFavoriteToolStripMenuItem.Click
        Dim selectedFolder As DirectoryInfo = CType(FavoritesTreeView.SelectedNode.Tag, DirectoryInfo)
        ' GetNodeCount(False) counts only top-level nodes, which are the favorites themselves.
        Dim numFavoritesTotal As Integer = FavoritesTreeView.GetNodeCount(False)

        For i As Integer = 0 To numFavoritesTotal - 1
            Dim favoriteFolder As DirectoryInfo = CType(FavoritesTreeView.Nodes.Item(i).Tag, DirectoryInfo)
            If favoriteFolder.FullName = selectedFolder.FullName Then
                Dim selectedFolderIndex As Integer = FavoritesTreeView.SelectedNode.Index
                FavoritesTreeView.Nodes.Remove(FavoritesTreeView.SelectedNode)

                ' We no longer have favorites
                Dim numFavoritesNow As Integer = numFavoritesTotal - 1
                ' Removing the last favorite leaves nothing to select.
                If numFavoritesNow = 0 Then Exit Sub

                ' Select the previous node if possible
                If (selectedFolderIndex >= numFavoritesNow) Then
                    selectedFolderIndex = numFavoritesNow - 1
                End If
                FavoritesTreeView.SelectedNode = FavoritesTreeView.Nodes.Item(selectedFolderIndex)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Label editing is enabled only for this explicit rename, so clicking a label does not start
    ''' an edit otherwise.
    ''' </summary>
    Private Sub RenameFavoriteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameFavoriteToolStripMenuItem.Click
        FavoritesTreeView.LabelEdit = True
        FavoritesTreeView.SelectedNode.BeginEdit()
    End Sub

    ''' <summary>
    ''' Turns label editing off again after a rename; the edited label is what RetrieveFormOptions
    ''' returns as the favorite's name.
    ''' </summary>
    Private Sub FavoritesNameEditCompleted(sender As Object, e As NodeLabelEditEventArgs) Handles FavoritesTreeView.AfterLabelEdit
        FavoritesTreeView.LabelEdit = False
    End Sub

#End Region

End Class

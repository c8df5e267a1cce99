Imports System.IO

''' <summary>
''' Operates like FolderBrowserDialog, but doesn't show files. Just folders.
''' </summary>
Public Class SelectFolderDialog
    ' ReSharper disable once LocalizableElement
    Private Const DirNotScanned As String = "}$Not-Scanned${"

#Region "Fields"
    ''' <summary>
    ''' The name of invalid characters in filenames.
    ''' </summary>
    Private Shared ReadOnly Property InvalidChars As Char() = Path.GetInvalidPathChars()
    ''' <summary>
    ''' Set when the caller passes a title, so ApplyTranslations does not replace it with the
    ''' translated default.
    ''' </summary>
    Private Property RetainFormTitle As Boolean = False
#End Region

#Region "Properties"
    ''' <summary>
    ''' The current active DirectoryInfo which will be used for processing
    ''' </summary>
    Private Property CurrentDirectory As DirectoryInfo

    ''' <summary>
    ''' The selected path, or String.Empty if no path is selected
    ''' </summary>
    Public ReadOnly Property SelectedPath As String
        Get
            ' When a folder is set the result always ends with "\"; for example, "C:\Data" becomes
            ' "C:\Data\".
            If CurrentDirectory IsNot Nothing Then
                If CurrentDirectory.FullName.EndsWith("\") Then
                    Return CurrentDirectory.FullName
                Else
                    Return String.Format("{0}\", CurrentDirectory.FullName)
                End If
            Else
                Return String.Empty
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Apply translations of the text controls in the form.
    ''' </summary>
    Protected Overrides Sub ApplyTranslations()
        If Not RetainFormTitle Then
            MyBase.Text = TorroTec_Resources.Resources.ChooseAFolder
        End If
        CreateANewFolderButton.Text = TorroTec_Resources.Resources.CreateANewFolder
        OkButton.Text = TorroTec_Resources.Resources.OK1
        Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1
    End Sub

    ''' <summary>
    ''' Initializes an instance of <see cref="SelectFolderDialog"/>.
    ''' </summary>
    ''' <param name="startupPath">The path to select at startup</param>
    Public Sub New(ByVal startupPath As String,
                   Optional ByVal formTitle As String = "",
                   Optional ByVal showNewFolderButton As Boolean = True)
        InitializeComponent()
        If Not String.IsNullOrEmpty(formTitle) Then
            MyBase.Text = formTitle
            RetainFormTitle = True
        End If
        Me.CreateANewFolderButton.Visible = showNewFolderButton
        InitializeTreeView(startupPath)
    End Sub

    ''' <summary>
    ''' Administratively creates a new folder.
    ''' This will check access rights to ensure the directory can be created.
    ''' </summary>
    Private Sub CreateANewFolderButton_Click(ByVal sender As Object, e As EventArgs) Handles CreateANewFolderButton.Click
        If CurrentDirectory IsNot Nothing Then
            Using newDirDialog As New CreateNewDirectoryDialog(CurrentDirectory)
                If FormHelper.ShowModalChild(Me,
                                             newDirDialog,
                                             False,
                                             FormStartPosition.CenterParent) = DialogResult.OK Then
                    ' The selected node's children are reread, when that node shows the current
                    ' folder, so the new folder is in the tree before it is selected.
                    Dim selNode As TreeNode = FolderBrowserTreeView.SelectedNode
                    If selNode IsNot Nothing AndAlso DirectCast(selNode.Tag, DirectoryInfo).FullName.TrimBackslash.Equals(CurrentDirectory.FullName.TrimBackslash, StringComparison.InvariantCultureIgnoreCase) Then
                        AddSubdirectoriesToNode(CurrentDirectory.GetDirectories, selNode)
                    End If
                    Me.SelectDirectory(newDirDialog.NewDirectory)
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Validates the folder path and closes the dialog.
    ''' </summary>
    Private Sub OkButton_Click(ByVal sender As Object, e As EventArgs) Handles OkButton.Click
        ' An empty box closes with OK and keeps CurrentDirectory, which may be Nothing, making
        ' SelectedPath empty. A path that does not exist shows a message and keeps the dialog
        ' open.
        If Not String.IsNullOrWhiteSpace(FolderPathTextBox.Text) Then
            Dim targDir As New DirectoryInfo(If(CurrentDirectory Is Nothing, FolderPathTextBox.Text, Path.Combine(CurrentDirectory.FullName, FolderPathTextBox.Text)))
            If targDir.Exists Then
                ' Names are compared upper-cased with a trailing backslash, so "c:\data" and
                ' "C:\Data\" count as the same folder and CurrentDirectory is kept.
                Dim s1 = If(Me.CurrentDirectory Is Nothing, String.Empty, Me.CurrentDirectory.FullName.ToUpperInvariant)
                Dim s2 = targDir.FullName.ToUpperInvariant
                If Not s1.EndsWith("\") Then s1 &= "\"
                If Not s2.EndsWith("\") Then s2 &= "\"
                If s1 <> s2 Then Me.CurrentDirectory = targDir
            Else
                MessageBox.Show(TorroTec_Resources.Resources.TheFolderWasNotFound)
                Return
            End If
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Handles populating a folder once it has been selected and expanded.
    ''' </summary>
    ''' <param name="e">The event args.</param>
    Private Sub FolderExpanded(ByVal s As Object, e As TreeViewCancelEventArgs) Handles FolderBrowserTreeView.BeforeExpand
        Dim thisNode As TreeNode = e.Node
        Dim targetDir As DirectoryInfo
        Dim subDirs As DirectoryInfo()

        ' Only proceed if this node was not already expanded
        If thisNode.Nodes.Count = 1 AndAlso thisNode.Nodes(0).Text = DirNotScanned Then
            thisNode.Nodes.Clear()
            targetDir = DirectCast(thisNode.Tag, DirectoryInfo)
            ' ReSharper disable once RedundantAssignment
            subDirs = New DirectoryInfo() {}

            ' Only UnauthorizedAccessException is absorbed here. The node is then left with no
            ' children, since the placeholder was already cleared.
            Try
                subDirs = targetDir.GetDirectories
            Catch e1 As UnauthorizedAccessException
                ' Ignore -> Happens on L:\System Volume Information
            End Try

            If subDirs.Count <> 0 Then
                Me.AddSubdirectoriesToNode(subDirs, thisNode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' When a folder is selected in the TreeView, we mark it as the active directory for processing and update
    ''' the display.
    ''' </summary>
    ''' <param name="e">The event args.</param>
    Private Sub FolderClicked(ByVal s As Object, e As TreeViewEventArgs) Handles FolderBrowserTreeView.AfterSelect
        Dim thisNode As TreeNode = e.Node
        ' Every node's Tag holds a DirectoryInfo, and this cast relies on it.
        CurrentDirectory = DirectCast(thisNode.Tag, DirectoryInfo)
        FolderPathTextBox.Text = CurrentDirectory.FullName
    End Sub

    ''' <summary>
    ''' Handles the event where a user has entered a valid path, and then pressed [ENTER].
    ''' This event will search for and select a directory if one is found.
    ''' </summary>
    Private Sub SearchKeyPressed(ByVal s As Object, e As KeyEventArgs) Handles FolderPathTextBox.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim theTextBox As TextBox = DirectCast(s, TextBox)
            Dim userSearchString As String = theTextBox.Text.Trim()
            ' Text containing any character from GetInvalidPathChars is rejected before a path is
            ' built from it.
            If userSearchString.IndexOfAny(InvalidChars) >= 0 Then
                MessageBox.Show(TorroTec_Resources.Resources.ThisIsNotAValidFileName)
            Else
                If Me.HandleUserSearch(userSearchString) Then
                    ' The key is swallowed only when a folder was selected.
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Searches for the user inputed string and selects the directory
    ''' </summary>
    ''' <returns>True if the item was found and selected. False if not found.</returns>
    Private Function HandleUserSearch(ByVal userSearchString As String) As Boolean

        ' "C:" alone names the drive's current directory rather than its root, so a bare drive
        ' letter becomes "C:\". The text is tried below as a path relative to CurrentDirectory
        ' first, and only then as a rooted path.
        If userSearchString.EndsWith(":") Then userSearchString &= "\"

        ' If the path exists below the current directory, the user may have typed in a relative path
        If CurrentDirectory IsNot Nothing AndAlso
            Directory.Exists(CurrentDirectory.FullName.TrimBackslash() & "\" & userSearchString) Then
            ' Directory.Exists may return true for invalid directory characters on some filesystems, so wrap this
            ' in a Try...Catch statement to handle any possible ArgumentException.
            Dim desiredDirectory As DirectoryInfo = Nothing
            Try
                desiredDirectory = New DirectoryInfo(CurrentDirectory.FullName.TrimBackslash() & "\" & userSearchString)
            Catch ex As Exception
                ' Ignore - the pattern existance check will have failures
            End Try
            If desiredDirectory IsNot Nothing AndAlso desiredDirectory.Exists Then
                CurrentDirectory = desiredDirectory
                Return Me.SelectDirectory(desiredDirectory)
            End If
            ' Otherwise see if the user has typed in a rooted path that exists
        ElseIf Directory.Exists(userSearchString) Then
            ' Directory.Exists may return true for invalid directory characters on some filesystems, so wrap this
            ' in a Try...Catch statement to handle any possible ArgumentException.
            Dim desiredDirectory As DirectoryInfo = Nothing
            Try
                desiredDirectory = New DirectoryInfo(userSearchString)
            Catch ex As Exception
                ' Ignore - the pattern existance check will have failures
            End Try
            If desiredDirectory IsNot Nothing AndAlso desiredDirectory.Exists Then
                CurrentDirectory = desiredDirectory
                Return Me.SelectDirectory(desiredDirectory)
            End If
        Else
            MessageBox.Show(TorroTec_Resources.Resources.TheFolderWasNotFound)
            ' On a miss the current folder is reselected, and the Enter key is consumed if that
            ' selection succeeds.
            Return SelectDirectory(CurrentDirectory)
        End If

        Return False

    End Function

    ''' <summary>
    ''' Builds the directory tree in a Lazy model.
    ''' </summary>
    Private Sub InitializeTreeView(ByVal startupPath As String)
        ' Image indexes 3, 4 and 2 are the Desktop, Documents and hard-drive icons in
        ' ImageListControl.
        Dim desktopDirInfo As New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Dim desktopNode As New TreeNode(TorroTec_Resources.Resources.Desktop, 3, 3) With {.Tag = desktopDirInfo}
        With desktopNode
            .Nodes.Add(DirNotScanned)
            .Collapse()
            FolderBrowserTreeView.Nodes.Add(desktopNode)
        End With

        Dim personalDirInfo As New DirectoryInfo(Environment.GetFolderPath(Environment.SpecialFolder.Personal))
        Dim personalNode As New TreeNode(TorroTec_Resources.Resources.Documents, 4, 4) With {.Tag = personalDirInfo}
        With personalNode
            .Nodes.Add(DirNotScanned)
            .Collapse()
            FolderBrowserTreeView.Nodes.Add(personalNode)
        End With

        For Each d As DriveInfo In DriveInfo.GetDrives
            Try
                ' Drives that are not ready are left out. A drive that throws while being queried
                ' is skipped so the rest still load.
                If d.IsReady Then
                    Dim driveNode As New TreeNode(d.RootDirectory.FullName, 2, 2) With {.Tag = d.RootDirectory}
                    With driveNode
                        .Nodes.Add(DirNotScanned)
                        .Collapse()
                        FolderBrowserTreeView.Nodes.Add(driveNode)
                    End With
                End If
            Catch ex As Exception
                ' Catch all exceptions (possibly SecurityException or IO.IOException)
                ' None could be handled here, so resume on the next loop iteration
                Continue For
            End Try
        Next

        ' Expand to the passed path if valid
        If Not String.IsNullOrEmpty(startupPath) Then
            ' A missing or unreadable startup path leaves the tree collapsed with nothing
            ' selected.
            If Directory.Exists(startupPath) Then
                Try
                    Dim initialDirectory As New DirectoryInfo(startupPath)
                    Me.SelectDirectory(initialDirectory)
                Catch ex As Exception
                    ' Do nothing
                End Try
            End If
        End If

    End Sub

    ''' <summary>
    ''' Adds subdirectories to a node. If the subdirectory contains subdirectories itself,
    ''' simply adds a lazy placeholder node that can (possibly) be processed later.
    ''' </summary>
    ''' <param name="subDirs">The array of subdirectories to add to nodeToAddTo.</param>
    ''' <param name="nodeToAddTo">The node to add the items to.</param>
    Private Sub AddSubdirectoriesToNode(ByVal subDirs As DirectoryInfo(), ByVal nodeToAddTo As TreeNode)

        ' Clearing first lets this run again on a filled node, as after creating a folder, without
        ' duplicating children.
        nodeToAddTo.Nodes.Clear()

        For Each subDir As DirectoryInfo In subDirs
            Dim aNode As New TreeNode(subDir.Name, 0, 0) With {.Tag = subDir,
                                                               .ImageKey = "FolderIcon.ico"}
            With aNode
                ' Every subfolder gets a placeholder even if it is empty. Expanding an empty one
                ' just removes the placeholder.
                .Nodes.Add(DirNotScanned)
                .Collapse()
            End With
            nodeToAddTo.Nodes.Add(aNode)
        Next
    End Sub

    ''' <summary>
    ''' Selects a directory in the TreeView, and updates the browser to show it
    ''' </summary>
    ''' <param name="targetDirectory">The DirectoryInfo object to select</param>
    ''' <returns>True if the directory was found and selected. False if not found.</returns>
    Private Function SelectDirectory(ByVal targetDirectory As DirectoryInfo) As Boolean

        ' Make sure the Root exists. If it does not, then bail out.
        ' In addition to, it must be the root DirectoryInfo
        If targetDirectory IsNot Nothing AndAlso targetDirectory.Exists Then
            ' Only drive nodes can match the root, since Desktop and Documents point at folders
            ' below a root. A target on a drive not in the tree returns False.
            Dim theRoot As DirectoryInfo = targetDirectory.Root

            For Each node As TreeNode In FolderBrowserTreeView.Nodes
                ' The Tag is the DirInfo Object passed in the constructor.
                If DirectCast(node.Tag, DirectoryInfo).FullName.Equals(theRoot.FullName, StringComparison.InvariantCultureIgnoreCase) Then
                    Return SearchTreeForDirectory(node, targetDirectory)
                End If
            Next
        End If

        Return False

    End Function

    ''' <summary>
    ''' Searches the Nodes and their subnodes for a directory. Returns True if the directory was found
    ''' and selected. Returns false if not found in this nodes tree.
    ''' </summary>
    Private Function SearchTreeForDirectory(ByVal thisNode As TreeNode, ByVal targetDirectory As DirectoryInfo) As Boolean

        Dim thisDir As DirectoryInfo = DirectCast(thisNode.Tag, DirectoryInfo)

        ' If this directory is lazy and has the DirNotScanned value...
        If thisNode.Nodes.Count = 1 AndAlso thisNode.Nodes(0).Text = DirNotScanned Then
            Dim subDirs As DirectoryInfo() = Nothing
            Dim theMessage As String = String.Empty
            Try
                subDirs = thisDir.GetDirectories
            Catch ex As Exception
                subDirs = Nothing
                theMessage = ex.Message
            End Try

            If subDirs IsNot Nothing Then
                Me.AddSubdirectoriesToNode(subDirs, thisNode)
            Else
                If Not String.IsNullOrEmpty(theMessage) Then
                    MessageBox.Show(theMessage)
                Else
                    MessageBox.Show(TorroTec_Resources.Resources.TheFolderWasNotFound)
                End If
                Return False
            End If
        End If

        ' We loop through all the TreeNodes and we recurse through each node until we find our directory.
        ' If found, make sure it is visible.
        If thisDir.FullName.TrimBackslash.Equals(targetDirectory.FullName.TrimBackslash, StringComparison.InvariantCultureIgnoreCase) Then
            thisNode.EnsureVisible()
            ' AfterSelect does not fire when the node is already selected, so FolderClicked is
            ' called directly to refresh CurrentDirectory and the text box.
            If FolderBrowserTreeView.SelectedNode Is thisNode Then
                Me.FolderClicked(FolderBrowserTreeView, New TreeViewEventArgs(FolderBrowserTreeView.SelectedNode))
            Else
                FolderBrowserTreeView.SelectedNode = thisNode
            End If
            Me.ActiveControl = FolderBrowserTreeView
            Return True
        Else
            For Each Child As TreeNode In thisNode.Nodes
                Dim childDI As DirectoryInfo = DirectCast(Child.Tag, DirectoryInfo)
                ' Both sides get a trailing separator (a backslash on Windows) so a sibling with a
                ' common prefix cannot match. Target "C:\Data2\x" does not contain "C:\DATA\", so
                ' only the "C:\Data2" node is followed. Case is ignored.
                If (targetDirectory.FullName.TrimBackslash() & Path.DirectorySeparatorChar).ToUpperInvariant.Contains(childDI.FullName.TrimBackslash.ToUpperInvariant & Path.DirectorySeparatorChar) Then
                    ' Our directory is a subdirectory to this one, recurse
                    Return Me.SearchTreeForDirectory(Child, targetDirectory)
                End If
            Next
        End If

        ' If we get to this point, then it is a miss.
        Return False
    End Function

End Class

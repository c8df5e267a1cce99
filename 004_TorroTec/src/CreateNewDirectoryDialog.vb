' A dialog that creates a subfolder inside a given parent directory. The constructor stores the
' parent and shows its full path. When OK is clicked, the typed name is checked for invalid
' characters and for an existing folder. The folder is then created, exposed through NewDirectory,
' and the dialog closes with DialogResult OK.
Imports System.ComponentModel
Imports System.IO
Friend Class CreateNewDirectoryDialog
    Inherits FormTemplate


    '---------------------------------------------------------------------------------------------------
    '    Initialize class
    '---------------------------------------------------------------------------------------------------
    Sub New(ByVal parentDir As DirectoryInfo)
        InitializeComponent()
        ' Backing field of the read-only auto property, which can only be assigned here in the
        ' constructor.
        _ParentDirectory = parentDir
        Me.RootDirectoryLabel.Text = parentDir.FullName
    End Sub


    Protected Overrides Sub ApplyTranslations()
        Me.Text = TorroTec_Resources.Resources.CreateANewFolder
        Me.OkButton.Text = TorroTec_Resources.Resources.OK1
        Me.Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1
    End Sub


    '---------------------------------------------------------------------------------------------------
    '    Parent directory in which the new directory will be created
    '---------------------------------------------------------------------------------------------------
    Private ReadOnly Property ParentDirectory As DirectoryInfo


    '---------------------------------------------------------------------------------------------------
    '    New directory created by the user
    '---------------------------------------------------------------------------------------------------
    Public Property NewDirectory As DirectoryInfo


    '---------------------------------------------------------------------------------------------------
    '    Characters that are not allowed in a folder name
    '---------------------------------------------------------------------------------------------------
    Private Shared ReadOnly Property InvalidChars As Char() = Path.GetInvalidFileNameChars()

    '---------------------------------------------------------------------------------------------------
    '    Create a new folder and close the dialog
    '---------------------------------------------------------------------------------------------------
    Private Sub OkButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OkButton.Click
        ' Trimming means a name of only spaces becomes empty and is rejected below.
        Dim name As String = Me.NewDirectoryTextBox.Text.Trim()

        '  Name should be non-empty and not contain any illegal chars 
        If String.IsNullOrEmpty(name) OrElse name.IndexOfAny(InvalidChars) >= 0 OrElse name = "." OrElse name = ".." Then
            ' Returning without closing keeps the dialog open so the user can correct the name;
            ' "." and ".." are refused because they would point at the parent or its parent rather
            ' than a new folder.
            MessageBox.Show(TorroTec_Resources.Resources.InvalidEntry)
            Return
        End If

        ' For example, parent C:\Data and name Reports give C:\Data\Reports.
        Dim dir As New DirectoryInfo(ParentDirectory.FullName & "\" & name)

        '  Name should not be an already existing directory 
        If dir.Exists Then
            MessageBox.Show(TorroTec_Resources.Resources.ThisFolderAlreadyExists)
            Return
        End If

        dir.Create()
        ' Exists on dir was read before Create, so the caller gets a separate instance built from
        ' the same full path.
        Me.NewDirectory = New DirectoryInfo(dir.FullName)
        ' Callers should read NewDirectory only when the dialog result is OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub


End Class

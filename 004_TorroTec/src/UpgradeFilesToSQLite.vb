Imports System.ComponentModel
Imports System.Collections.Concurrent
Imports System.Threading.Tasks
Imports System.Threading
Imports System.IO
Imports TorroTec.TorroTec_Resources

Public Class UpgradeFilesToSQLite
    Inherits FormTemplate

    Protected Overrides Sub ApplyTranslations()
        Text = TorroTec_Resources.Resources.UpdateDataFilesToSQLite
        MoveTheOriginalFilesToBackupFoldersRadioButton.Text = TorroTec_Resources.Resources.MoveTheOriginalFilesToBackupFolders
        DoNotMoveTheOriginalFilesRadioButton.Text = TorroTec_Resources.Resources.DoNotMoveTheOriginalFiles
        DataFilesButton.Text = TorroTec_Resources.Resources.DataFiles1
        BeginConversionButton.Text = TorroTec_Resources.Resources.BeginConversion1
        Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1
        SQLitePageLinkLabel.Text = NonTranslatedResources.WHONETSQLitePageLink
        ' The link area covers the whole text. LinkData holds the address that
        ' SQLitePageLinkLabel_LinkClicked opens.
        Dim SqliteLink = New LinkLabel.Link(0, NonTranslatedResources.WHONETSQLitePageLink.Length, NonTranslatedResources.WHONETSQLitePageLink)
        SQLitePageLinkLabel.Links.Add(SqliteLink)
        SQLiteTopInfoLabel.Text = TorroTec_Resources.Resources.ForManyYearsCalnevioHasUsedASimpleFileStructure
        YouCanChooseDataFromMultipleFoldersLabel.Text = TorroTec_Resources.Resources.YouCanChooseDataFilesFromOneFolderOrFromManyFolders
        YouCanUseTheOptionsBelowLabel.Text = TorroTec_Resources.Resources.YouCanUseTheBelowOptionsToConvertYourExisting
    End Sub

    'Stores the names of columns in the SelectedFilesDataTable to prevent name misspelling.
    Private Class ColumnNames
        Public Shared ReadOnly Property InputFile As String = "InputFile"
        Public Shared ReadOnly Property OutputFile As String = "OutputFile"
    End Class

    Public Sub New(ByVal dataDir As String, ByVal labName_ As String, ByVal labCode_ As String, ByVal tempFiles_ As Dictionary(Of String, Boolean), ByVal tempDir_ As String, ByRef datafileFavoriteLocations_ As List(Of Tuple(Of String, String)), dBaseEncoding_ As Text.Encoding)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        CurrentFolder = dataDir
        _LabName = labName_
        _LabCode = labCode_
        _TempFiles = tempFiles_
        _TempDirectory = tempDir_
        DataFileFavoriteLocations = datafileFavoriteLocations_
        _dBaseEncoding = dBaseEncoding_

        'SelectedFilesDataTable initialization
        SelectedFilesDataTable.Columns.AddRange({New DataColumn(ColumnNames.InputFile, GetType(String)), New DataColumn(ColumnNames.OutputFile, GetType(String))})
        ' Binding to the DataTable creates the grid columns, so the column settings below depend
        ' on this line coming first.
        SelectedFilesDataGrid.DataSource = SelectedFilesDataTable

        SelectedFilesDataGrid.Columns(ColumnNames.InputFile).HeaderText = $"{TorroTec_Resources.Resources.CALNEVIOData} - {NonTranslatedResources.dBASE}"
        SelectedFilesDataGrid.Columns(ColumnNames.InputFile).ReadOnly = True

        SelectedFilesDataGrid.Columns(ColumnNames.OutputFile).HeaderText = $"{TorroTec_Resources.Resources.CALNEVIOData} - {NonTranslatedResources.SQLite}"
        SelectedFilesDataGrid.Columns(ColumnNames.OutputFile).ReadOnly = False

        'BackgroundWorker initializations
        WorkerThread = New BackgroundWorker() With {.WorkerReportsProgress = True, .WorkerSupportsCancellation = True}
        ' These handlers run on the UI thread for ProgressChanged and RunWorkerCompleted. DoWork
        ' runs on a pool thread.
        AddHandler WorkerThread.DoWork, AddressOf ConvertFiles
        AddHandler WorkerThread.ProgressChanged, AddressOf HandleWorkerProgress
        AddHandler WorkerThread.RunWorkerCompleted, AddressOf HandleWorkerCompletion

    End Sub

    ''' <summary>
    ''' Columns are sized once at load, because Resize may not fire before the form is first shown.
    ''' </summary>
    Private Sub LoadForm(s As Object, e As EventArgs) Handles MyBase.Load
        'Calls GridResize (without an argument) to ensure that the DataGrid's columns are resized in relation to its width.
        GridResize(Nothing, Nothing)
    End Sub

    'Used to store the files selected from the "DataFiles" button.
    Private Property FileSelections() As FileName() = {}

    Private Property CurrentFolder() As String

    Private ReadOnly Property LabName() As String

    Private ReadOnly Property LabCode() As String

    Private ReadOnly Property TempFiles As Dictionary(Of String, Boolean)

    Private ReadOnly Property TempDirectory As String

    Private Property DataFileFavoriteLocations As List(Of Tuple(Of String, String))

    'Stores the file selections to facilitate the allocation of input and output file in a DataGrid
    Private ReadOnly Property SelectedFilesDataTable As New DataTable

    'When this is set to true, FormClosingHandler will just close the form instead of subjecting it to
    'a new round of attempts to cancel the form.
    Private Property FormCloseRequestedByUser As Boolean = False

    ' This background worker will take care of conversion tasks to avoid UI freezes.
    Private WorkerThread As BackgroundWorker

    ''' <summary>
    ''' The backup folder is made inside each file's own folder, so files chosen from many folders
    ''' are backed up next to their source.
    ''' </summary>
    Private Const BackupFolderName As String = "Backup"

    Private ReadOnly Property dBaseEncoding As Text.Encoding

    Private Sub DataFilesButton_Click(sender As Object, e As EventArgs) Handles DataFilesButton.Click
        Using dataSelections = New FileSelection(FileSelections, DataFileFormats.CALNEVIO, CurrentFolder, LabName, LabCode, TempFiles, TempDirectory, False, False, True, DataFileFavoriteLocations)
            If FormHelper.ShowModalChild(Me, dataSelections, False, FormStartPosition.CenterParent) = System.Windows.Forms.DialogResult.OK Then
                ' RetrieveFormOptions writes back the selections, the folder and the favorites,
                ' and the table is then rebuilt from scratch.
                dataSelections.RetrieveFormOptions(FileSelections, CurrentFolder, False, DataFileFavoriteLocations)
                UpdateTableWithSelections()
            End If
        End Using
    End Sub

    Private Sub OutputFileNameChanged(s As Object, e As DataGridViewCellValidatingEventArgs) Handles SelectedFilesDataGrid.CellValidating

        'Run the checks only on the second column (OutputFile)
        If e.ColumnIndex = 1 Then
            Dim newValue As String = e.FormattedValue.ToString

            'Revert the changes if no filename is specified by the user.
            If String.IsNullOrEmpty(newValue) Then
                MessageBox.Show(TorroTec_Resources.Resources.ThisIsNotAValidFileName)

                ' An empty name reverts to the default: the input name with its dBASE or Access
                ' extension replaced by the SQLite one.
                Dim inputFilename_ As String = SelectedFilesDataTable.Rows(e.RowIndex).Item(0).ToString
                If inputFilename_.EndsWith(FileExtensions.dBASE, StringComparison.InvariantCultureIgnoreCase) Then
                    inputFilename_ = inputFilename_.Substring(0, inputFilename_.Length - FileExtensions.dBASE.Length)
                ElseIf inputFilename_.EndsWith(FileExtensions.Access, StringComparison.InvariantCultureIgnoreCase) Then
                    inputFilename_ = inputFilename_.Substring(0, inputFilename_.Length - FileExtensions.Access.Length)
                End If
                SelectedFilesDataTable.Rows(e.RowIndex).Item(e.ColumnIndex) = inputFilename_ & FileExtensions.SQLite
            Else

                'Adds the ".sqlite" extension if the file chosen by the user doesn't have that extension.
                If Not newValue.EndsWith(FileExtensions.SQLite, StringComparison.InvariantCultureIgnoreCase) Then
                    ' The extension is added in the table, and the grid shows the bound value.
                    SelectedFilesDataTable.Rows(e.RowIndex).Item(e.ColumnIndex) = newValue & FileExtensions.SQLite
                End If
            End If
        End If
    End Sub

    Private Sub BeginConversionButton_Click(sender As Object, e As EventArgs) Handles BeginConversionButton.Click
        'Prepare the interface to receive the progress information.
        FileConversionProgressBar.Value = 0
        ConversionProgressMessageLabel.Text = "0%"
        FileConversionProgressBar.Visible = True
        ConversionProgressMessageLabel.Visible = True

        'Allow the user to choose whether or not existing SQLite files can be overwritten.
        Dim filesToOverwrite As New List(Of String)
        ' FileSelections(0) is not a data file. Entry i matches table row i - 1, so the loop
        ' starts at 1.
        For i = 1 To FileSelections.Count - 1
            Dim filePath_ = FileSelections(i).DisplayPath & DatabaseHelper.NullSafeString(SelectedFilesDataTable.Rows(i - 1)(ColumnNames.OutputFile))
            If File.Exists(filePath_) Then
                filesToOverwrite.Add(filePath_)
            End If
        Next

        If filesToOverwrite.Count > 0 AndAlso MessageBox.Show(String.Join(ControlChars.NewLine, filesToOverwrite), TorroTec_Resources.Resources.OverwriteTheFollowingOutputFiles, MessageBoxButtons.YesNo) = DialogResult.No Then
            Exit Sub
        End If

        ' No data file is chosen when FileSelections is still empty, or holds only the leading
        ' entry. The overwrite prompt above has already run by this point.
        If FileSelections.Count <= 1 Then
            MessageBox.Show(TorroTec_Resources.Resources.SelectDataFiles)
        Else
            ToggleInterface(False)

            'Start a different thread to perform file conversions.
            WorkerThread.RunWorkerAsync(Application.CurrentCulture)
        End If
    End Sub

    'Resizes the SelectedFilesDataGrid and ensures that its columns maintain the right proportions.
    Private Sub GridResize(s As Object, e As EventArgs) Handles SelectedFilesDataGrid.Resize

        'The ColumnCount check ensures that the column resizing logic is skipped if the GridResize subroutine is run before the control's columns are initialized.
        If SelectedFilesDataGrid.Columns.Count > 0 Then
            Dim gridWidth = SelectedFilesDataGrid.GetUsableGridWidth()
            ' The second column takes the remainder, so the widths always add up: 601 gives 300
            ' and 301.
            SelectedFilesDataGrid.Columns(ColumnNames.InputFile).Width = gridWidth \ 2
            SelectedFilesDataGrid.Columns(ColumnNames.OutputFile).Width = gridWidth - (gridWidth \ 2)
        End If
    End Sub

    Private Sub HandleWorkerProgress(s As Object, e As ProgressChangedEventArgs)
        ' Values come from ConvertFiles and range from 0 to 100.
        FileConversionProgressBar.Value = e.ProgressPercentage
        ConversionProgressMessageLabel.Text = $"{e.ProgressPercentage}%"
    End Sub

    Private Sub HandleWorkerCompletion(s As Object, e As RunWorkerCompletedEventArgs)
        ' This is reached after the user chose to cancel while closing. IsBusy is already False
        ' here, so Close() is no longer blocked by FormClosingHandler.
        If FormCloseRequestedByUser Then
            'The cancellation was already taken care of in the FormClosingHandler sub.
            'Just close the form here.
            Close()
        Else
            'Evaluate the outcome of the form.
            If e.Error IsNot Nothing Then
                ConversionProgressMessageLabel.Text = TorroTec_Resources.Resources.ThereWasAnErrorDuringTheConversion
                MessageBox.Show(TorroTec_Resources.Resources.TheFollowingFilesCouldNotBeConverted & ControlChars.NewLine & e.Error.Message, TorroTec_Resources.Resources.ThereWasAnErrorDuringTheConversion, MessageBoxButtons.OK)
                ' On error the rows are kept, so the user can try again with the same list.
                ToggleInterface(True)
            Else
                'The converion was successful.
                ConversionProgressMessageLabel.Text = TorroTec_Resources.Resources.TheConversionHasBeenCompleted
                FileConversionProgressBar.Value = 100

                MessageBox.Show(TorroTec_Resources.Resources.TheConversionHasBeenCompleted)

                SelectedFilesDataTable.Rows.Clear()
                ' This resets to the single leading entry that every index in this form skips.
                FileSelections = New FileName() {New FileName}

                ToggleInterface(True)
            End If
        End If
    End Sub

    'Give the user a chance to cancel the worker thread processes when trying to close the form while it's running.
    'This event handler will also be executed if the form is closed after the worker process has been cancelled via 'FormCloseRequestedByUser' setting to True.
    Private Sub FormClosingHandler(s As Object, e As FormClosingEventArgs) Handles MyBase.FormClosing
        If WorkerThread.IsBusy Then
            If MessageBox.Show(TorroTec_Resources.Resources.DoYouWantToCancelTheConversion, TorroTec_Resources.Resources.Cancel, MessageBoxButtons.YesNo) = DialogResult.Yes Then
                'The form will be closed after the background process has been cancelled.
                FormCloseRequestedByUser = True
                'Disable the cancel button, which is now irrelevant to the process, to avoid confusion.
                Cancel_Button.Enabled = False
                WorkerThread.CancelAsync()
                ConversionProgressMessageLabel.Text = TorroTec_Resources.Resources.PleaseWait
            End If
            ' Closing is blocked while the worker runs, whatever the answer. After Yes, the actual
            ' close comes from HandleWorkerCompletion, and after No the conversion carries on.
            e.Cancel = True
        End If
    End Sub

    Private Sub UpdateTableWithSelections()
        SelectedFilesDataTable.Rows.Clear()

        Dim skipList As New List(Of String)
        ' The loop goes over a copy, so FileSelections can be rebuilt inside it.
        For Each selection In FileSelections.Skip(1).ToArray
            If String_Ext.IsSQLite(selection.DisplayName) Then

                'Do not add SQLite files and remove them from FileSelections.
                skipList.Add(selection.DisplayPath & selection.DisplayName)
                ' SQLite files are dropped from FileSelections as well as from the table, so that
                ' FileSelections(i) and row i - 1 stay aligned.
                Dim s_ = FileSelections.ToList
                s_.Remove(selection)
                FileSelections = s_.ToArray
            Else

                Dim newRow = SelectedFilesDataTable.NewRow
                newRow(ColumnNames.InputFile) = selection.DisplayName
                Dim outputBaseName_ As String = selection.DisplayName
                ' Only a dBASE or Access extension is removed. Any other name keeps its extension,
                ' and ".sqlite" is added after it.
                If outputBaseName_.EndsWith(FileExtensions.dBASE, StringComparison.InvariantCultureIgnoreCase) Then
                    outputBaseName_ = outputBaseName_.Substring(0, outputBaseName_.Length - FileExtensions.dBASE.Length)
                ElseIf outputBaseName_.EndsWith(FileExtensions.Access, StringComparison.InvariantCultureIgnoreCase) Then
                    outputBaseName_ = outputBaseName_.Substring(0, outputBaseName_.Length - FileExtensions.Access.Length)
                End If
                newRow(ColumnNames.OutputFile) = outputBaseName_ & FileExtensions.SQLite
                SelectedFilesDataTable.Rows.Add(newRow)
            End If
        Next
        If skipList.Count > 0 Then
            MessageBox.Show($"{TorroTec_Resources.Resources.TheFollowingFilesAlreadyHaveTheSQLiteStructureNoConversionIsNecessary}{ControlChars.NewLine}{ControlChars.NewLine}{String.Join(ControlChars.NewLine, skipList)}")
        End If
    End Sub

    'Turns off all the controls during the file conversion process to prevent any results interference from user activity.
    Private Sub ToggleInterface(enableControls As Boolean)
        DoNotMoveTheOriginalFilesRadioButton.Enabled = enableControls
        MoveTheOriginalFilesToBackupFoldersRadioButton.Enabled = enableControls
        DataFilesButton.Enabled = enableControls
        SelectedFilesDataGrid.Enabled = enableControls
        BeginConversionButton.Enabled = enableControls
    End Sub

    'This backgournd worker will convert data files to SQLite files.
    Private Sub ConvertFiles(s As Object, e As DoWorkEventArgs)
        ' The worker thread does not take on the UI culture, so the caller passes
        ' Application.CurrentCulture in. Resource strings and formatting on this thread then match
        ' the form.
        Thread.CurrentThread.CurrentCulture = e.Argument
        Thread.CurrentThread.CurrentUICulture = e.Argument
        ' To get the files converted faster, we'll use a parallel loop, but we have to be aware that only one file conversion should be finished at a time.
        Dim [syncLock] = New Object
        Dim n = 0
        Dim unsuccessfulConversions As New List(Of String)
        ' Files are converted two at a time. FileSelections(index) pairs with table row index - 1,
        ' and a file that fails is logged so the others still run.
        Parallel.For(1, FileSelections.Count, New ParallelOptions With {.MaxDegreeOfParallelism = 2}, Sub(index)
                                                                                                         Dim currentFile = New FileName
                                                                                                         Try
                                                                                                             If WorkerThread.CancellationPending = True Then
                                                                                                                 Exit Sub
                                                                                                             End If

                                                                                                             ' Until this point currentFile is a blank FileName,
                                                                                                             ' so a failure before it is set logs an empty name.
                                                                                                             currentFile = FileSelections(index)
                                                                                                             ' The output goes in the same folder as the input,
                                                                                                             ' under whatever name the user left in the
                                                                                                             ' OutputFile column.
                                                                                                             Dim outputFilePath_ = $"{currentFile.DisplayPath}{DatabaseHelper.NullSafeString(SelectedFilesDataTable.Rows(index - 1)(ColumnNames.OutputFile))}"
                                                                                                             If File.Exists(outputFilePath_) Then
                                                                                                                 ' The user already agreed to overwrite existing
                                                                                                                 ' outputs in BeginConversionButton_Click, so the old
                                                                                                                 ' file is removed before conversion.
                                                                                                                 File.Delete(outputFilePath_)
                                                                                                             End If
                                                                                                             ' The third argument is True only when exactly one
                                                                                                             ' data file is selected (Count - 1 = 1).
                                                                                                             SQLite_Database.ConvertFileToSQLite(currentFile, outputFilePath_, FileSelections.Count - 1 = 1, dBaseEncoding)
                                                                                                             ' If cancelled here, the new SQLite file stays in
                                                                                                             ' place but the original is neither cleaned up nor
                                                                                                             ' moved, and the file is not counted in progress.
                                                                                                             If WorkerThread.CancellationPending = True Then
                                                                                                                 Exit Sub
                                                                                                             End If

                                                                                                             ' Remove extended properties file if exists (only for dBase)
                                                                                                             If Not String_Ext.IsAccess(currentFile.DisplayName) Then
                                                                                                                 Call FileHelper.RemoveTempFile($"{currentFile.DisplayPath}{currentFile.DisplayName}", TempFiles, TempDirectory, False)
                                                                                                             End If

                                                                                                             'Move the original dBASE file to the Backup folder.
                                                                                                             If MoveTheOriginalFilesToBackupFoldersRadioButton.Checked Then
                                                                                                                 Dim backupFolder = $"{currentFile.DisplayPath}{BackupFolderName}\"
                                                                                                                 If Not Directory.Exists(backupFolder) Then
                                                                                                                     Directory.CreateDirectory(backupFolder)
                                                                                                                 End If
                                                                                                                 Dim backupFileName = currentFile.DisplayName
                                                                                                                 ' If the name is already taken in the backup folder,
                                                                                                                 ' a "_yyyyMMdd-HHmmss.bak" suffix goes after the
                                                                                                                 ' full original name. For example, "X.dbf" becomes
                                                                                                                 ' "X.dbf_<stamp>.bak", so the earlier backup is
                                                                                                                 ' kept.
                                                                                                                 If File.Exists($"{backupFolder}{backupFileName}") Then
                                                                                                                     backupFileName = backupFileName & Date.Now.ToString("_yyyyMMdd-HHmmss.bak")
                                                                                                                 End If
                                                                                                                 Call File.Move($"{currentFile.DisplayPath}{currentFile.DisplayName}", $"{backupFolder}{backupFileName}")
                                                                                                             End If

                                                                                                             ' Both loop bodies update n at once, so the count is
                                                                                                             ' done under the lock.
                                                                                                             SyncLock [syncLock]
                                                                                                                 n += 1
                                                                                                             End SyncLock

                                                                                                             ' Percent of files done, in integer steps. With 3
                                                                                                             ' files, after 2 the bar shows 2 * 100 \ 3 = 66.
                                                                                                             WorkerThread.ReportProgress(n * 100 \ (FileSelections.Count - 1))

                                                                                                         Catch ex As Exception
                                                                                                             SyncLock [syncLock]
                                                                                                                 ' The list is shared across the parallel bodies, so
                                                                                                                 ' adds are made under the same lock.
                                                                                                                 unsuccessfulConversions.Add($"{currentFile.FilePath}{currentFile.FileName}")
                                                                                                             End SyncLock
                                                                                                         End Try
                                                                                                     End Sub)
        If unsuccessfulConversions.Count > 0 Then
            ' Throwing after the loop passes every failed file name in e.Error, which
            ' HandleWorkerCompletion shows as one message.
            Throw New Exception(String.Join(ControlChars.NewLine, unsuccessfulConversions))
        End If
    End Sub

    Private Sub SQLitePageLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles SQLitePageLinkLabel.LinkClicked
        e.Link.Visited = True
        Dim URLtoOpen As String = e.Link.LinkData.ToString()
        System.Diagnostics.Process.Start(URLtoOpen)
    End Sub

End Class

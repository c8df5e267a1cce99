' Drives a code mapping session from one form: it loads and saves folder paths, a file-name
' template and the last mapping date in My.Settings, then copies matching data files between a
' production folder, a backup folder and a snapshot folder, and re-runs daily processing. Each
' copy step expands the template with ParseArguments against today's date, and also against the
' saved mapping date when that falls in another year, and uses the result as a search pattern for
' Directory.EnumerateFiles. The regions run in order: back up production, restore snapshots over
' production, then reprocess each day since the last mapping date. Saving production as the new
' snapshots moves the stored date to today. A failed reprocessing enables the button that copies
' the backup back into production.
Imports System.IO
Imports Parser_Library

Public Class CodeMappingAssistant
    ''' <summary>
    ''' Shared and ReadOnly. Today's date is read again each time the property is used, so a
    ''' program left open past midnight uses the new day.
    ''' </summary>
    Private Shared ReadOnly Property CurrentDate As Date
        Get
            ' Date drops the time of day, so the year checks and the reprocessing loop compare
            ' whole days.
            Return Date.Now.Date
        End Get
    End Property

    ''' <summary>
    ''' Load and display settings
    ''' </summary>
    Private Sub LoadSettings(s As Object, e As EventArgs) Handles MyBase.Load
        Me.ProductionDataFolderTextBox.Text = My.Settings.Assistant_ProductionFolder
        Me.ProductionDataFileTemplateTexbBox.Text = My.Settings.Assistant_ProductionFileTemplate
        Me.ProductionBackupOutputFolderTextBox.Text = My.Settings.Assistant_ProductionOutputFolder
        Me.SnapshotFolderTextBox.Text = My.Settings.Assistant_SnapshotFolder

        ' A stored mapping date equal to the fixed 1900 value counts as never set, and the picker
        ' keeps the value it started with.
        If Date.Compare(My.Settings.Assistant_PreviousCodeMappingDate, #1/1/1900#) <> 0 Then
            Me.PreviousCodeMappingDate.Value = My.Settings.Assistant_PreviousCodeMappingDate
        End If
    End Sub

    ''' <summary>
    ''' Save settings
    ''' </summary>
    Private Sub SaveSettingsButton_Click(sender As Object, e As EventArgs) Handles SaveSettingsButton.Click
        ' Nothing is written to My.Settings unless every path field passes validation; the date
        ' picker is saved as it stands, since it always holds some value.
        If ValidateSettings() Then
            My.Settings.Assistant_ProductionFolder = Me.ProductionDataFolderTextBox.Text
            My.Settings.Assistant_ProductionFileTemplate = Me.ProductionDataFileTemplateTexbBox.Text
            My.Settings.Assistant_ProductionOutputFolder = Me.ProductionBackupOutputFolderTextBox.Text
            My.Settings.Assistant_SnapshotFolder = Me.SnapshotFolderTextBox.Text
            My.Settings.Assistant_PreviousCodeMappingDate = Me.PreviousCodeMappingDate.Value
            ' Saving persists the values so LoadSettings shows them the next time the form opens.
            My.Settings.Save()
            MessageBox.Show("Settings saved successfully.")
        Else
            MessageBox.Show("One or more settings is invalid. Please correct them, and save again.")
        End If
    End Sub

    ''' <summary>
    ''' Check if all options have been assigned
    ''' </summary>
    Private Function ValidateSettings() As Boolean
        Dim isValid As Boolean

        ' Each later check uses AndAlso, so once a field is blank or whitespace-only the rest are
        ' skipped and the result stays False; the mapping date is never checked here.
        isValid = Not String.IsNullOrWhiteSpace(Me.ProductionDataFolderTextBox.Text)
        isValid = isValid AndAlso Not String.IsNullOrWhiteSpace(Me.ProductionDataFileTemplateTexbBox.Text)
        isValid = isValid AndAlso Not String.IsNullOrWhiteSpace(Me.ProductionBackupOutputFolderTextBox.Text)
        isValid = isValid AndAlso Not String.IsNullOrWhiteSpace(Me.SnapshotFolderTextBox.Text)

        Return isValid
    End Function

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Open instance of BacLink
    ''' </summary>
    Private Sub OpenBacLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles OpenBacLink.LinkClicked
        If File.Exists(My.Settings.BacLinkPath) Then
            ' Disposing the Process object at the end of Using releases its handle but does not
            ' close the program that was launched.
            Using process As New Process With {.StartInfo = New ProcessStartInfo(My.Settings.BacLinkPath)}
                process.Start()
            End Using
        Else
            MessageBox.Show(String.Join(vbNewLine, "BacLink.exe not found, please check your settings:", My.Settings.BacLinkPath))
        End If
    End Sub

#Region "Step 2: Backup production files"
    Private Sub CreateBackup_InputFolderBrowseButton_Click(sender As Object, e As EventArgs) Handles CreateBackup_InputFolderBrowseButton.Click
        Using fileBrowser As FolderBrowserDialog = New FolderBrowserDialog

            ' The dialog opens at the folder already typed in, if any, and the text box changes
            ' only when the user confirms with OK.
            If Not String.IsNullOrEmpty(Me.ProductionDataFolderTextBox.Text) Then fileBrowser.SelectedPath = Me.ProductionDataFolderTextBox.Text

            If fileBrowser.ShowDialog = DialogResult.OK Then
                Me.ProductionDataFolderTextBox.Text = fileBrowser.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Backup production files and record date
    ''' </summary>
    Private Sub CreateProductionFileBackup_Click(sender As Object, e As EventArgs) Handles CreateProductionFileBackup.Click
        ' Quote characters are stripped from the expanded template so the result can serve as a
        ' search pattern; if it holds wildcards it can match several files.
        Dim fileName As String = ProcessConfiguration.ParseArguments(Me.ProductionDataFileTemplateTexbBox.Text, CurrentDate, False).Replace(Chr(34), String.Empty)
        Dim filePath As String = Me.ProductionBackupOutputFolderTextBox.Text
        Dim productionFiles As IEnumerable(Of String) = Directory.EnumerateFiles(Me.ProductionDataFolderTextBox.Text, fileName)

        ' When the last mapping date falls in an earlier year, files named from that date are
        ' added too. For example, mapping last done in December and a backup made in January give
        ' two patterns, one per year, and both sets are copied.
        If Not CurrentDate.Year = Me.PreviousCodeMappingDate.Value.Year Then
            fileName = ProcessConfiguration.ParseArguments(Me.ProductionDataFileTemplateTexbBox.Text, Me.PreviousCodeMappingDate.Value, False).Replace(Chr(34), String.Empty)
            productionFiles = productionFiles.Concat(Directory.EnumerateFiles(Me.ProductionDataFolderTextBox.Text, fileName))
        End If

        For Each productionFile In productionFiles
            Dim copiedFile As String = $"{filePath}\{Path.GetFileName(productionFile)}"
            ' File.Copy without an overwrite flag throws if the target exists, so any older copy
            ' is deleted first.
            If File.Exists(copiedFile) Then File.Delete(copiedFile)
            File.Copy(productionFile, copiedFile)
        Next

        ' EnumerateFiles is lazy, so Count runs the directory search again after the copies; zero
        ' means the template or folder matched nothing.
        If productionFiles.Count > 0 Then
            MessageBox.Show($"Backed up {productionFiles.Count} files.")
        Else
            MessageBox.Show("No matching production files found! Please check your settings and try again.")
        End If
    End Sub

    Private Sub ProductionOutputDirectoryBrowseButton_Click(sender As Object, e As EventArgs) Handles ProductionOutputDirectoryBrowseButton.Click
        Using fileBrowser As FolderBrowserDialog = New FolderBrowserDialog

            If Not String.IsNullOrEmpty(Me.ProductionBackupOutputFolderTextBox.Text) Then fileBrowser.SelectedPath = Me.ProductionBackupOutputFolderTextBox.Text

            If fileBrowser.ShowDialog = DialogResult.OK Then
                Me.ProductionBackupOutputFolderTextBox.Text = fileBrowser.SelectedPath
            End If
        End Using
    End Sub
#End Region

#Region "Step 3: Overwrite production files with snapshots"
    Private Sub SnapshotBrowseForFolderButton_Click(sender As Object, e As EventArgs) Handles SnapshotBrowseForFolderButton.Click
        Using fileBrowser As New FolderBrowserDialog
            If Not String.IsNullOrEmpty(Me.SnapshotFolderTextBox.Text) Then
                fileBrowser.SelectedPath = Me.SnapshotFolderTextBox.Text
            End If

            If fileBrowser.ShowDialog = DialogResult.OK Then
                Me.SnapshotFolderTextBox.Text = fileBrowser.SelectedPath
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Overwrite the production data files with the "snapshots" i.e. the database files that were in place
    ''' for the last time code mapping was done
    ''' </summary>
    Private Sub RestoreSnapshotsButton_Click(sender As Object, e As EventArgs) Handles RestoreSnapshotsButton.Click
        Dim productionFolder As String = Me.ProductionDataFolderTextBox.Text
        Dim snapshotFolder As String = Me.SnapshotFolderTextBox.Text
        ' Snapshots are found with the same template and year rule as the backup, so the files
        ' restored are those named for today and, across a year change, for the last mapping date.
        Dim fileName As String = ProcessConfiguration.ParseArguments(Me.ProductionDataFileTemplateTexbBox.Text, CurrentDate, False).Replace(Chr(34), String.Empty)
        Dim snapshots As IEnumerable(Of String) = Directory.EnumerateFiles(snapshotFolder, fileName)

        If Not CurrentDate.Year = Me.PreviousCodeMappingDate.Value.Year Then
            fileName = ProcessConfiguration.ParseArguments(Me.ProductionDataFileTemplateTexbBox.Text, Me.PreviousCodeMappingDate.Value, False).Replace(Chr(34), String.Empty)
            snapshots = snapshots.Concat(Directory.EnumerateFiles(snapshotFolder, fileName))
        End If

        'Restore the "snapshot" databases from the previous code mapping session
        For Each snapshot In snapshots
            ' Each snapshot replaces the production file of the same name; production files with
            ' no matching snapshot are left untouched.
            Dim productionFileName As String = $"{productionFolder}\{Path.GetFileName(snapshot)}"
            If File.Exists(productionFileName) Then File.Delete(productionFileName)
            File.Copy(snapshot, productionFileName)
        Next

        If snapshots.Count > 0 Then
            MessageBox.Show($"Successfully restored {snapshots.Count} snapshots.")
        Else
            MessageBox.Show("No snapshots found! Please verify your settings and try again.")
        End If
    End Sub
#End Region

#Region "Step 4: Re-create databases by processing"
    ''' <summary>
    ''' Re-process the daily data files that have accumulated since the snapshot databases were created - we
    ''' assume that all of the corresponding daily data files are still present
    ''' </summary>
    Private Sub ProcessDataFilesButton_Click(sender As Object, e As EventArgs) Handles ProcessDataFilesButton.Click
        If ValidateSettings() Then
            ' Disabling the whole form blocks the other steps while days are processed; it is
            ' enabled again after the Try block, including when an exception was caught and shown.
            Me.Enabled = False

            Try
                ' Processing starts the day after the last mapping. Example: a mapping date three
                ' days ago gives runs for two days ago, yesterday and today, three in all; a
                ' mapping date of today gives no runs and reports success.
                Dim processDate As Date = Me.PreviousCodeMappingDate.Value.AddDays(1).Date
                Dim hasFailed As Boolean = False

                Do While processDate.Date <= CurrentDate.Date
                    ' A new ProcessManager is made for each day; a True result from
                    ' RunProcessUsingSavedSettings is treated as a failure and ends the loop, so
                    ' later days are not processed.
                    Dim processor As New ProcessManager()
                    If processor.RunProcessUsingSavedSettings(False, True, processDate) Then
                        hasFailed = True
                        Exit Do
                    End If
                    processDate = processDate.AddDays(1)
                Loop

                If Not hasFailed Then
                    MessageBox.Show("Processing completed successfully!")
                Else
                    MessageBox.Show("Processing completed with errors. Please overwrite the production database with the snapshot (re-run Step 3), and address the errors to continue." &
                                    vbNewLine & vbNewLine &
                                    "If you are unable to resolve the errors, please restore the most recent production backup before seeking assistance.")
                    ' Enabling the restore button here gives a way back to the Step 2 backup after
                    ' a failed run.
                    Me.RestoreProductionBackupButton.Enabled = True
                End If
            Catch ex As Exception
                ' An exception on any day also ends the loop; its message and stack trace are
                ' shown, and in that case the restore button is not enabled.
                MessageBox.Show(ex.Message & vbNewLine & ex.StackTrace)
            End Try

            Me.Enabled = True
        Else
            MessageBox.Show("One or more settings are invalid. Please correct this and try again.")
        End If
    End Sub

    ''' <summary>
    ''' Restore the production files from backup
    ''' </summary>
    Private Sub RestoreProductionBackupButton_Click(sender As Object, e As EventArgs) Handles RestoreProductionBackupButton.Click
        ' Backup files are selected with the same template and year rule used when they were made,
        ' then copied back over the production folder.
        Dim fileName As String = ProcessConfiguration.ParseArguments(Me.ProductionDataFileTemplateTexbBox.Text, CurrentDate, False).Replace(Chr(34), String.Empty)
        Dim productionFolder As String = Me.ProductionDataFolderTextBox.Text
        Dim backupFolder As String = Me.ProductionBackupOutputFolderTextBox.Text
        Dim productionBackupFiles As IEnumerable(Of String) = Directory.EnumerateFiles(backupFolder, fileName)

        If Not CurrentDate.Year = Me.PreviousCodeMappingDate.Value.Year Then
            fileName = ProcessConfiguration.ParseArguments(Me.ProductionDataFileTemplateTexbBox.Text, Me.PreviousCodeMappingDate.Value, False).Replace(Chr(34), String.Empty)
            productionBackupFiles = productionBackupFiles.Concat(Directory.EnumerateFiles(backupFolder, fileName))
        End If

        ' Restore files from backup
        For Each backupFile In productionBackupFiles
            Dim productionFile As String = $"{productionFolder}\{Path.GetFileName(backupFile)}"
            If File.Exists(productionFile) Then File.Delete(productionFile)
            File.Copy(backupFile, productionFile)
        Next

        If productionBackupFiles.Count > 0 Then
            MessageBox.Show($"Restored {productionBackupFiles.Count} production backups.")
        Else
            MessageBox.Show("No production backups found! Please check your settings and try again.")
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Overwrite the snapshot databases with the newly updated production data files
    ''' </summary>
    Private Sub OverwriteSnapshotButton_Click(sender As Object, e As EventArgs) Handles OverwriteSnapshotButton.Click
        Dim productionFolder As String = Me.ProductionDataFolderTextBox.Text
        Dim snapshotFolder As String = Me.SnapshotFolderTextBox.Text
        ' Only the pattern for today's date is used here, without the earlier-year pattern the
        ' other steps add.
        Dim fileName As String = ProcessConfiguration.ParseArguments(Me.ProductionDataFileTemplateTexbBox.Text, CurrentDate, False).Replace(Chr(34), String.Empty)
        Dim productionFiles As IEnumerable(Of String) = Directory.EnumerateFiles(productionFolder, fileName)

        For Each productionFile In productionFiles
            Dim snapshotFile As String = $"{snapshotFolder}\{Path.GetFileName(productionFile)}"
            If File.Exists(snapshotFile) Then File.Delete(snapshotFile)
            File.Copy(productionFile, snapshotFile)
        Next

        ' The stored date moves to today only when at least one file was copied, so the next Step
        ' 4 run begins tomorrow; with no matches the old date and snapshots stay as they were.
        If productionFiles.Count > 0 Then
            Me.PreviousCodeMappingDate.Value = CurrentDate
            ' The date is written to settings and saved at once, so it survives a restart even if
            ' Save Settings is never pressed.
            My.Settings.Assistant_PreviousCodeMappingDate = CurrentDate
            My.Settings.Save()
            MessageBox.Show($"Generated {productionFiles.Count} snapshot files.")
        Else
            MessageBox.Show("No production files found! Please check your settings and try again.")
        End If
    End Sub

End Class

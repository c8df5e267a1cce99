' A form for editing the automation monitoring settings kept in My.Settings: the flag and database
' path are loaded on Load, and written back only by the save button. Browse and create both fill
' the path text box, so the text box is the working state shared by every handler. Creating a
' database copies a bundled .sqlite template to the chosen path, first renaming any file already
' there as a timestamped backup. Saving with monitoring enabled requires the path to name an
' existing file.
Imports System.IO

Public Class MonitoringSettings

    Public Sub LoadSettings(s As Object, e As EventArgs) Handles Me.Load

        ' Assigning Checked raises CheckedChanged when the value changes, and that handler is what
        ' sets the panel's enabled state.
        Me.EnableMonitoringCheckbox.Checked = My.Settings.AutomationMonitoringEnabled
        Me.MonitorDatabasePathTextBox.Text = My.Settings.AutomationMonitoringDatabase

    End Sub

    Private Sub EnableMonitoringCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles EnableMonitoringCheckbox.CheckedChanged

        ' DirectCast is sound because this handler is wired only to EnableMonitoringCheckbox.
        Dim l_cb As CheckBox = DirectCast(sender, CheckBox)
        Me.MonitoringPanel.Enabled = l_cb.Checked

    End Sub

    Private Sub BrowseButton_Click(sender As Object, e As EventArgs) Handles BrowseButton.Click

        Using ofd As New OpenFileDialog
            ' Preloading the current path makes the dialog open on the file already chosen.
            If Not String.IsNullOrEmpty(Me.MonitorDatabasePathTextBox.Text) Then
                ofd.FileName = Me.MonitorDatabasePathTextBox.Text
            End If
            ofd.Filter = "Monitoring database|*.sqlite"
            If ofd.ShowDialog = DialogResult.OK Then
                Me.MonitorDatabasePathTextBox.Text = ofd.FileName
            End If
        End Using

    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub SaveSettingsButton_Click(sender As Object, e As EventArgs) Handles SaveSettingsButton.Click

        If Me.EnableMonitoringCheckbox.Checked = True Then
            ' If this check fails, nothing is saved and the method returns before the success
            ' message.
            If Not String.IsNullOrEmpty(Me.MonitorDatabasePathTextBox.Text) AndAlso IO.File.Exists(Me.MonitorDatabasePathTextBox.Text) Then
                My.Settings.AutomationMonitoringEnabled = True
                My.Settings.AutomationMonitoringDatabase = Me.MonitorDatabasePathTextBox.Text
                My.Settings.Save()
            Else
                MessageBox.Show("Monitoring database could not be found.")
                Return
            End If
        Else
            ' When monitoring is disabled, only the flag is written, so the stored database path
            ' keeps its earlier value.
            My.Settings.AutomationMonitoringEnabled = False
            My.Settings.Save()
        End If

        MessageBox.Show("Settings saved successfully.")

    End Sub

    Private Sub CreateNewDatabaseButton_Click(sender As Object, e As EventArgs) Handles CreateNewDatabaseButton.Click

        Using sfd = New SaveFileDialog
            ' A current path ending in ".accdb" is not offered as the default file name.
            If Not String.IsNullOrEmpty(Me.MonitorDatabasePathTextBox.Text) AndAlso Not Me.MonitorDatabasePathTextBox.Text.EndsWith(".accdb") Then
                sfd.FileName = Me.MonitorDatabasePathTextBox.Text
            End If
            sfd.Filter = "Monitoring database|*.sqlite"
            If sfd.ShowDialog = DialogResult.OK Then
                Me.MonitorDatabasePathTextBox.Text = sfd.FileName
                If File.Exists(Me.MonitorDatabasePathTextBox.Text) Then
                    ' A file at "C:\m.sqlite" becomes "C:\m.sqlite_backup_yyyyMMdd_HHmmss", so the
                    ' File.Copy below (which does not overwrite) finds the destination free.
                    File.Move(Me.MonitorDatabasePathTextBox.Text, String.Format("{0}_backup_{1}", Me.MonitorDatabasePathTextBox.Text, DateTime.Now.ToString("yyyyMMdd_HHmmss")))
                End If
                ' The new path lives only in the text box until the save button stores it.
                File.Copy(String.Format("{0}\MonitoringTemplate\{1}", Application.StartupPath, "AutomationMonitoring.sqlite"), Me.MonitorDatabasePathTextBox.Text)
            End If
        End Using

    End Sub
End Class

' Windows Forms dialog for editing email notification settings. The constructor copies the stored
' My.Settings values into the controls. Save and Test both run ValidateOptions first. Save then
' writes the control values back to My.Settings and persists them. Test instead sends one test
' message for each enabled notification type, using the unsaved values currently on screen. The
' CheckedChanged handlers keep the dependent controls enabled only while their checkbox is ticked,
' and Ctrl+S routes to the Save button.
Imports System.Security
Imports TorroTec

Public Class EMailConfiguration
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        EnableEmailCheckbox.Checked = My.Settings.EnableEmailNotifications
        NotifyOnErrorCheckbox.Checked = My.Settings.EMailNotifyOnErrorsEnabled
        NotifyOnErrorsAddresses.Text = My.Settings.EMailNotifyOnErrorsAddressList
        NotifyOnNewCodesCheckbox.Checked = My.Settings.EMailNotifyOnNewCodesEnabled
        NotifyOnNewCodesAddresses.Text = My.Settings.EMailNotifyOnNewCodesAddressList
        SmtpHostTextbox.Text = My.Settings.EMailSmtpHost
        SmtpPort.Value = My.Settings.EMailSmtpPort
        SendingEmailAddressTextBox.Text = My.Settings.EMailSendingAddress
        SmtpUsernameTextbox.Text = My.Settings.EMailSMTPUserName
        SmtpPasswordTextBox.Text = My.Settings.EMailSendingPassword
        CodeNotificationInterval.Value = My.Settings.EmailNotifyInterval
        UseSslEncryptionCheckbox.Checked = My.Settings.EMailUseSslEncryption

    End Sub

    Private Sub SaveButton_Click(sender As Object, e As EventArgs) Handles SaveButton.Click
        ' Settings are only written after validation passes; on failure ValidateOptions has
        ' already shown its message and the dialog stays open.
        If ValidateOptions() Then
            'Save Values into config file
            My.Settings.EnableEmailNotifications = EnableEmailCheckbox.Checked
            My.Settings.EMailNotifyOnErrorsEnabled = NotifyOnErrorCheckbox.Checked
            My.Settings.EMailNotifyOnErrorsAddressList = NotifyOnErrorsAddresses.Text
            My.Settings.EMailNotifyOnNewCodesEnabled = NotifyOnNewCodesCheckbox.Checked
            My.Settings.EMailNotifyOnNewCodesAddressList = NotifyOnNewCodesAddresses.Text
            My.Settings.EMailSmtpHost = SmtpHostTextbox.Text
            My.Settings.EMailSmtpPort = SmtpPort.Value
            My.Settings.EMailSMTPUserName = SmtpUsernameTextbox.Text
            My.Settings.EMailSendingAddress = SendingEmailAddressTextBox.Text
            My.Settings.EMailSendingPassword = SmtpPasswordTextBox.Text
            My.Settings.EmailNotifyInterval = CodeNotificationInterval.Value
            My.Settings.EMailUseSslEncryption = UseSslEncryptionCheckbox.Checked
            ' Save persists the assignments above; without it they would only change the in-memory
            ' settings for the running process.
            My.Settings.Save()

            MessageBox.Show("Changes successfully saved.")
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        ' Edits are discarded because My.Settings is only assigned in SaveButton_Click.
        Me.Close()
    End Sub

    ''' <summary>
    ''' Returns True at once when notifications are disabled, so no other field is checked in that
    ''' case. Otherwise checks run in order and stop at the first failure, showing one message and
    ''' returning False. Fields are only tested for emptiness, so a whitespace-only value passes,
    ''' and the SMTP username is not required.
    ''' </summary>
    Private Function ValidateOptions() As Boolean

        'Check if email notifications are enabled
        If EnableEmailCheckbox.Checked = True Then
            'Check if any notification type is selected
            If NotifyOnErrorCheckbox.Checked = False AndAlso
               NotifyOnNewCodesCheckbox.Checked = False Then
                MessageBox.Show("You must select at least one notification option.")
                Return False
            End If

            'Check if addresses are provided when notification type is selected
            If NotifyOnErrorCheckbox.Checked = True AndAlso
               String.IsNullOrEmpty(NotifyOnErrorsAddresses.Text) Then
                MessageBox.Show("Notify on errors: You must provide at least one recipient.")
                Return False
            End If

            If NotifyOnNewCodesCheckbox.Checked = True AndAlso
               String.IsNullOrEmpty(NotifyOnNewCodesAddresses.Text) Then
                MessageBox.Show("Notify on new codes: You must provide at least one recipient.")
                Return False
            End If

            'Check if SMTP parameters are valid

            If String.IsNullOrEmpty(SmtpHostTextbox.Text) = True Then
                MessageBox.Show("You must provide a valid SMTP host. ex: smtp.YourOrg.com")
                Return False
            End If

            If String.IsNullOrEmpty(SendingEmailAddressTextBox.Text) Then
                MessageBox.Show("You must provide a valid sending address. ex: no-reply@YourOrg.com")
                Return False
            End If

            If String.IsNullOrEmpty(SmtpPasswordTextBox.Text) = True Then
                MessageBox.Show("You must provide the password associated with the sending address.")
                Return False
            End If

        End If

        Return True
    End Function

    Private Sub EnableEmailCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles EnableEmailCheckbox.CheckedChanged
        ' The cast is implicit from Object; the handler is wired only to this checkbox.
        Dim tmpControl As CheckBox = sender

        ' Disabling the panel also disables the controls it contains.
        EmailPanel.Enabled = tmpControl.Checked
    End Sub

    Private Sub NotifyOnErrorCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles NotifyOnErrorCheckbox.CheckedChanged
        Dim tmpControl As CheckBox = sender

        NotifyOnErrorsAddresses.Enabled = tmpControl.Checked
    End Sub

    Private Sub NotifyOnNewCodesCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles NotifyOnNewCodesCheckbox.CheckedChanged
        Dim tmpControl As CheckBox = sender

        NotifyOnNewCodesAddresses.Enabled = tmpControl.Checked
    End Sub

    ''' <summary>
    ''' Sends with the values currently in the controls rather than the saved settings, so settings
    ''' can be tested before saving. Each notification type is sent in its own Try, so a failure in
    ''' one still lets the other run.
    ''' </summary>
    Private Sub TestSettingsButton_Click(sender As Object, e As EventArgs) Handles TestSettingsButton.Click
        If ValidateOptions() Then
            Dim hasError As Boolean = False
            ' The password is converted once and the same SecureString is passed to both sends.
            Dim hashedPasswrd As SecureString = EmailNotification.GenerateSecureString(SmtpPasswordTextBox.Text)

            If NotifyOnErrorCheckbox.Checked Then
                Try
                    Dim recipientsList As New List(Of String)

                    Dim items() As String = NotifyOnErrorsAddresses.Text.Split(","c)

                    For Each recipient In items
                        recipientsList.Add(recipient.Trim)
                    Next

                    EmailNotification.SendEmail(recipientsList, $"{Environment.MachineName} - ❌ Test notification - Automation tool error",
                                                $"Testing error notification system.{vbCrLf}{vbCrLf}" &
                                                $"Please do not respond to this message.",
                                                SendingEmailAddressTextBox.Text, SmtpHostTextbox.Text, CInt(SmtpPort.Value),
                                                SmtpUsernameTextbox.Text, hashedPasswrd, UseSslEncryptionCheckbox.Checked, "", Nothing)
                Catch ex As Exception
                    MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace)
                    hasError = True
                End Try
            End If

            If NotifyOnNewCodesCheckbox.Checked Then
                Try
                    Dim recipientsList As New List(Of String)

                    Dim items() As String = NotifyOnNewCodesAddresses.Text.Split(","c)

                    For Each recipient In items
                        ' Entries are added exactly as split, with any spaces around them kept.
                        recipientsList.Add(recipient)
                    Next

                    EmailNotification.SendEmail(recipientsList, $"{Environment.MachineName} - ⚠ Test notification - New unmatched codes",
                                                $"Testing BacLink new code notification system.{vbCrLf}{vbCrLf}" &
                                                $"Please do not respond to this message.",
                                                SendingEmailAddressTextBox.Text, SmtpHostTextbox.Text, CInt(SmtpPort.Value),
                                                SmtpUsernameTextbox.Text, hashedPasswrd, UseSslEncryptionCheckbox.Checked, "", Nothing)

                Catch ex As Exception
                    MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace)
                    hasError = True
                End Try
            End If

            ' The success prompt appears only when neither send threw, since each Catch sets
            ' hasError.
            If hasError = False Then
                MessageBox.Show("Please check your email.")
            End If
        End If
    End Sub

    Private Sub Control_S(s As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        ' Marking the key as handled stops further processing of Ctrl+S. PerformClick runs the
        ' same validate-and-save path as clicking the button.
        If e.Control = True AndAlso e.KeyCode = Keys.S Then
            e.Handled = True
            SaveButton.PerformClick()
        End If
    End Sub
End Class

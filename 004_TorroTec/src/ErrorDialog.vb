''' <summary>
''' A form that shows an error message and the configuration file path, with a link that opens a
''' mail message whose body names the log file to attach. The constructor fills the controls and
''' records whether the dialog is asking to cancel an analysis. Outside that mode it hides the
''' Yes/No cancel panel. ApplyTranslations sets the localized texts and, in ask-cancel mode,
''' relabels the OK button as the "No" answer.
''' </summary>
Public Class ErrorDialog
  Inherits FormTemplate

  Public Sub New(ByVal errorText As String, ByVal errorFileName As String, ByVal configFile As String, askCancel As Boolean)

    ' This call is required by the designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    Me.ErrorTextBox.Text = errorText
    ' A zero start and zero length put the caret at the beginning, so the error text is not shown
    ' highlighted.
    Me.ErrorTextBox.SelectionStart = 0
    Me.ErrorTextBox.SelectionLength = 0

    Me.ConfigFilePathLabel.Text = configFile

    ' The link starts out spanning the whole label text, and its LinkData holds the mailto URI
    ' that the click handler later opens.
    Me.SendEmailLinkLabel.Links.Add(New LinkLabel.Link(0, Me.SendEmailLinkLabel.Text.Length,
                                    String.Format("mailto:support@helpdesk.example?subject=Error report&body={0}",
                                                  TorroTec_Resources.Resources.PleaseAttachYourConfigurationFileAsWellAsTheFollowingLogFIle + "  " + errorFileName)))
    _AskCancelMode = askCancel
    If Not askCancel Then
      Me.CancelAnalysisPanel.Enabled = False
      Me.CancelAnalysisPanel.Visible = False
    End If
  End Sub

  Protected Overrides Sub ApplyTranslations()
    Me.Text = TorroTec_Resources.Resources._Error
    Me.SendEmailLinkLabel.Text = TorroTec_Resources.Resources.ReportThisErrorMessage
    ' Translated label text can differ in length, so the first link is resized to keep the whole
    ' text clickable; this relies on the link added in the constructor.
    Me.SendEmailLinkLabel.Links(0).Length = Me.SendEmailLinkLabel.Text.Length
    Me.PleaseIncludeConfigLabel.Text = TorroTec_Resources.Resources.PleaseAttachYourConfigurationFileToTheEmail
    Me.DoYouWantToCancelLabel.Text = TorroTec_Resources.Resources.DoYouWantToCancelTheAnalysis
    Me.YesButton.Text = TorroTec_Resources.Resources.Yes1

    If AskCancelMode Then
      Me.OkButton.Text = TorroTec_Resources.Resources.No1
    Else
      Me.OkButton.Text = TorroTec_Resources.Resources.OK1
    End If
  End Sub

  Private Sub SendEmailLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles SendEmailLinkLabel.LinkClicked
    e.Link.Visited = True
    Dim uriToLink As String = e.Link.LinkData.ToString()
    ' Starting a mailto URI hands it to the system's default mail handler.
    Process.Start(uriToLink)
  End Sub

  Private ReadOnly Property AskCancelMode() As Boolean
    Get
      Return _AskCancelMode
    End Get
  End Property
  Dim _AskCancelMode As Boolean


End Class

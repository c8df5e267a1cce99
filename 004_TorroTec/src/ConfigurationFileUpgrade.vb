' Presents a dialog where the user picks the encoding a configuration file was written in,
' previews how its non-ASCII lines decode, and converts the file to UTF-8. Picking a file origin
' fills the character-set list with matching code pages and preselects a default. Each
' character-set change rereads the file to refresh the preview. Upgrade passes the chosen encoding
' to the conversion helper and closes the dialog with OK. The constructor stores the file path and
' the default OEM and ANSI encodings that the origin handler uses.
Imports System.IO
Imports System.Text

Public Class ConfigurationFileUpgrade
    ''' <summary>
    ''' Holds tab plus printable ASCII from space to tilde. Any character outside this set marks a
    ''' line for the preview.
    ''' </summary>
    Private Const US_ASCII_7BitPrintableChars As String = vbTab & " !""#$%&'()*+,-./0123456789:;<=>?@ABCDEFGHIJKLMNOPQRSTUVWXYZ[\]^_`abcdefghijklmnopqrstuvwxyz{|}~"

    Public Sub New(ByVal configFile_ As String, ByVal windowsDefaultOemEncoding_ As Encoding, ByVal windowsDefaultAnsiEncoding_ As Encoding)
        InitializeComponent()
        _ConfigFile = configFile_
        _WindowsDefaultOemEncoding = windowsDefaultOemEncoding_
        _WindowsDefaultAnsiEncoding = windowsDefaultAnsiEncoding_

        Dim NewEncoding = Encoding.GetEncodings.First
        CodePageComboBox.DisplayMember = "DisplayName"
        CodePageComboBox.ValueMember = "CodePage"
        FileOriginComboBox.Items.Add("DOS (ASCII)")
        FileOriginComboBox.Items.Add("Windows (ANSI)")
        FileOriginComboBox.Items.Add("Unicode")

        Dim OnlineHelpLink As New LinkLabel.Link(0, AdditionalInformationLinkLabel.Text.Length, "https://help.example/ConfigurationEncoding.html")
        AdditionalInformationLinkLabel.Links.Add(OnlineHelpLink)

        ' Set last, so CodePageChanged ignores any value-change events raised while the
        ' constructor is still setting up the combo boxes.
        _Initialized = True
    End Sub

    Private ReadOnly Property ConfigFile As String
    Private Property ConversionCompleted As Boolean = False
    Private ReadOnly Property WindowsDefaultOemEncoding As Encoding
    Private ReadOnly Property WindowsDefaultAnsiEncoding As Encoding

    Private Sub LoadHandler(s As Object, e As EventArgs) Handles Me.Load
        ' Raises FileOriginChanged. That loads the ANSI list and selects the Windows default,
        ' which in turn fills the preview when the dialog opens.
        FileOriginComboBox.SelectedIndex = 1
    End Sub

    Protected Overrides Sub ApplyTranslations()
        Me.Text = TorroTec_Resources.Resources.ConfigurationFileUpgrade
        InstructionsLabel.Text = TorroTec_Resources.Resources.TheFileIncludesLettersThatAreNotInTheStandardLatinAlphabetForEnglish
        AdditionalInformationLinkLabel.Text = TorroTec_Resources.Resources.Additionalinformation
        UpgradeButton.Text = TorroTec_Resources.Resources.Upgrade
        FileOriginLabel.Text = TorroTec_Resources.Resources.FileOrigin
        CodePageLabel.Text = TorroTec_Resources.Resources.CharacterSet
        Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1
    End Sub

    Private Sub FileOriginChanged(s As Object, e As EventArgs) Handles FileOriginComboBox.SelectedIndexChanged
        Dim ThisFileOriginComboBox = DirectCast(s, ComboBox)

        ' Index order follows the three items added in the constructor. Each case replaces the
        ' list and then preselects the default encoding for that origin.
        Select Case ThisFileOriginComboBox.SelectedIndex
            Case 0
                CodePageComboBox.DataSource = EncodingHelper.DOS_Encodings.ToList
                CodePageComboBox.SelectedValue = WindowsDefaultOemEncoding.CodePage
            Case 1
                CodePageComboBox.DataSource = EncodingHelper.ANSI_Encodings.ToList
                CodePageComboBox.SelectedValue = WindowsDefaultAnsiEncoding.CodePage
            Case 2
                CodePageComboBox.DataSource = EncodingHelper.Unicode_Encodings.ToList
                CodePageComboBox.SelectedValue = Encoding.UTF8.CodePage
        End Select
    End Sub

    Private Sub CodePageChanged(s As Object, e As EventArgs) Handles CodePageComboBox.SelectedValueChanged
        If Not Initialized Then
            Exit Sub
        End If
        ' Reads the CodePage number, since ValueMember points the list at that property.
        Dim SelectedCodePage = CInt(CodePageComboBox.SelectedValue)
        ' The whole file is read again on each change, so the preview shows the same bytes decoded
        ' with the newly chosen code page.
        Dim AllLines = File.ReadAllLines(ConfigFile, Encoding.GetEncoding(SelectedCodePage))
        ' For example, "Größe=5" is kept because of ö and ß, while "Port=80" is dropped.
        Dim NonPrintableCharsLines = (From L In AllLines Where (From C In L Where Not US_ASCII_7BitPrintableChars.Contains(C)).Any)
        Dim NonPrintableCharsLinesText = String.Join(vbCrLf, NonPrintableCharsLines)

        SampleText.Text = NonPrintableCharsLinesText
    End Sub

    Private Sub UpgradeButton_Click(sender As Object, e As EventArgs) Handles UpgradeButton.Click
        Dim SelectedCodePage = CInt(CodePageComboBox.SelectedValue)
        ' The chosen encoding is used to read the existing file. The steps after this run only if
        ' the helper returns without throwing.
        ConfigurationHelper.UpgradeConfigurationFileToUTF8(ConfigFile, Encoding.GetEncoding(SelectedCodePage))
        ConversionCompleted = True
        System.Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.TheConversionHasBeenCompleted)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub MoreInformationLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AdditionalInformationLinkLabel.LinkClicked
        e.Link.Visited = True
        Dim url As String = e.Link.LinkData.ToString()
        ' Opens the link data stored by the constructor.
        System.Diagnostics.Process.Start(url)
    End Sub

    Private ReadOnly Property Initialized As Boolean = False
End Class

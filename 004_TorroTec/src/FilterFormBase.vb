''' <summary>
''' Base dialog for a column filter. It titles the form with the column name, maps a sort string
''' ("NotSorted", "ASC", "DESC") onto three radio buttons, and maps the checked button back to a
''' string when read. Subclasses add their own filter controls and can override OkButton_Click to
''' validate input before setting OK.
''' </summary>
Public Class FilterFormBase
    Inherits FormTemplate

    ''' <summary>
    ''' The public constructor chains here so that the designer controls exist before it sets them.
    ''' </summary>
    Protected Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    Public Sub New(ByVal columnName As String, ByVal columnSorting As String)
        Me.New()
        Me.Text = columnName
        ' The match is exact and case-sensitive. For example, "asc" or an empty string matches no
        ' case and leaves the radio buttons in their designer state.
        Select Case columnSorting
            Case "NotSorted"
                Me.NotSortedRadioButton.Checked = True
            Case "ASC"
                Me.AscendingRadioButton.Checked = True
            Case "DESC"
                Me.DescendingRadioButton.Checked = True
        End Select
    End Sub

    Protected Overrides Sub ApplyTranslations()
        Me.OkButton.Text = TorroTec_Resources.Resources.OK1
        Me.Cancel_Button.Text = TorroTec_Resources.Resources.Cancel1
        Me.NotSortedRadioButton.Text = TorroTec_Resources.Resources.NotSorted
        Me.AscendingRadioButton.Text = TorroTec_Resources.Resources.Ascending
        Me.DescendingRadioButton.Text = TorroTec_Resources.Resources.Descending
    End Sub

    ''' <summary>
    ''' This reverses the constructor's mapping. If neither the NotSorted nor the Ascending button
    ''' is checked, including when no button is checked, the result is "DESC".
    ''' </summary>
    Public Function RetrieveFormOptions() As String
        If Me.NotSortedRadioButton.Checked = True Then
            Return "NotSorted"
        ElseIf Me.AscendingRadioButton.Checked = True Then
            Return "ASC"
        Else
            Return "DESC"
        End If
    End Function

    Protected Overridable Sub OkButton_Click(sender As Object, e As EventArgs) Handles OkButton.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' DialogResult is not set here. A form shown with ShowDialog therefore reports Cancel when it
    ''' closes.
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

End Class

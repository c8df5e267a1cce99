''' <summary>
''' Dialog that collects a sort order plus an optional start and end date for filtering one column.
''' The inherited constructor sets the title and sort buttons, then each date bound that is supplied
''' checks its box and fills its picker. A caller reads the results through RetrieveFormOptions
''' after the dialog closes with OK. The default DateTime means "no bound" both when the dialog is
''' opened and when results are read back.
''' </summary>
Public Class DateSearchDialog
    Inherits FilterFormBase

    Public Sub New(ByVal columnName As String, ByVal columnSorting As String, ByVal startDate As DateTime, ByVal endDate As DateTime)
        MyBase.New(columnName, columnSorting)
        InitializeComponent()
        ' #12:00:00 AM# is the default DateTime value (midnight, January 1 of year 1). Checking
        ' the box raises CheckedChanged, which enables the matching picker.
        If startDate <> #12:00:00 AM# Then
            StartDateCheckbox.Checked = True
            StartDatePicker.Value = startDate
        End If
        If endDate <> #12:00:00 AM# Then
            EndDateCheckbox.Checked = True
            EndDatePicker.Value = endDate
        End If
    End Sub

    ''' <summary>
    ''' Results come back through ByRef parameters. An unchecked bound returns the same
    ''' default-DateTime sentinel that the constructor treats as absent, so the values can be passed
    ''' straight into a new dialog.
    ''' </summary>
    Public Overloads Sub RetrieveFormOptions(ByRef sortOption As String, ByRef startDate As DateTime, ByRef endDate As DateTime)
        sortOption = MyBase.RetrieveFormOptions()
        If StartDateCheckbox.Checked = True Then
            startDate = StartDatePicker.Value
        Else
            startDate = #12:00:00 AM#
        End If
        If EndDateCheckbox.Checked = True Then
            endDate = EndDatePicker.Value
        Else
            endDate = #12:00:00 AM#
        End If
    End Sub

    Protected Overrides Sub OkButton_Click(sender As Object, e As EventArgs)
        ' A reversed range is rejected only when both bounds are set. With one bound or none, the
        ' dialog always closes with OK.
        If StartDateCheckbox.Checked AndAlso EndDateCheckbox.Checked Then
            If StartDatePicker.Value > EndDatePicker.Value Then
                System.Windows.Forms.MessageBox.Show(TorroTec_Resources.Resources.InvalidEntry)
                Exit Sub
            End If
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub StartDateCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles StartDateCheckbox.CheckedChanged
        Dim chkBox As CheckBox = CType(sender, System.Windows.Forms.CheckBox)
        StartDatePicker.Enabled = chkBox.Checked
    End Sub

    Private Sub EndDateCheckbox_CheckedChanged(sender As Object, e As EventArgs) Handles EndDateCheckbox.CheckedChanged
        Dim chkBox As CheckBox = CType(sender, System.Windows.Forms.CheckBox)
        EndDatePicker.Enabled = chkBox.Checked
    End Sub

End Class

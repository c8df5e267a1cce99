' Shows a Save As dialog on its own STA thread and reports the chosen folder, file name and save
' format back to the caller through ByRef arguments. The caller's thread waits on Join until the
' dialog closes, then reads values the dialog thread left in shared locals. The filter list
' offered depends on whether the file type is "GRAPH" or not. The chosen filter position is then
' translated into a format name by a second lookup, whose order must follow the filter list
' exactly.
Imports System.Threading

Public Class NewCALNEVIOFileDialog

    'Invokes a SaveFileDialog on an STA thread (apartment started thrd).
    'Necessary because dialogs are designed to be shown on an STA thread and may not work on 
    'a different apartment model.
    'Background Worker threads are multithreaded (MTA). 
    Public Shared Function GetFileName(ByRef TheOutputFilePath As String,
                                       ByRef TheOutputFileName As String,
                                       ByRef TheOutputFileType As String,
                                       ByRef TheOutputFileFormat As String) As Boolean

        ' A lambda cannot capture ByRef parameters, so the values are copied into locals; the
        ' caller's variables are written back only after OK.
        Dim OutputFileType As String = TheOutputFileType
        Dim OutputFilePath As String = TheOutputFilePath
        Dim OutputFileName As String = TheOutputFileName
        Dim OutputFileFormat As String = TheOutputFileFormat
        ' Starting at Cancel means closing the dialog, or any result other than OK, returns False
        ' and leaves every ByRef argument unchanged.
        Dim TheOutputFileDialogResult As DialogResult = DialogResult.Cancel
        Dim SetApartmentThread As Thread = New Thread(
        Sub()
            Using SaveFileDlg As New SaveFileDialog()
                SaveFileDlg.Filter = DefineFilter(OutputFileType)
                SaveFileDlg.Title = TorroTec_Resources.Resources.SaveAs
                SaveFileDlg.InitialDirectory = OutputFilePath
                SaveFileDlg.FileName = OutputFileName
                If (SaveFileDlg.ShowDialog() = DialogResult.OK) Then
                    TheOutputFileDialogResult = DialogResult.OK
                    Dim TheOutputFile As New System.IO.FileInfo(SaveFileDlg.FileName)
                    ' DirectoryName has no trailing separator, so one is added to let the path and
                    ' name be joined directly, e.g. "C:\Out\" & "data.xlsx".
                    OutputFilePath = TheOutputFile.DirectoryName & "\"
                    OutputFileName = TheOutputFile.Name
                    ' FilterIndex counts from 1 while getFormat counts from 0, so the third data
                    ' filter (FilterIndex 3) becomes 2, which is dBASE.
                    OutputFileFormat = getFormat(OutputFileType, SaveFileDlg.FilterIndex - 1)
                End If
            End Using
        End Sub)

        SetApartmentThread.SetApartmentState(ApartmentState.STA)
        SetApartmentThread.Start()
        ' Join blocks until the dialog thread ends, so the locals it assigned are complete before
        ' they are read below.
        SetApartmentThread.Join()
        If TheOutputFileDialogResult = DialogResult.OK Then
            TheOutputFileType = OutputFileType
            TheOutputFilePath = OutputFilePath
            TheOutputFileName = OutputFileName
            TheOutputFileFormat = OutputFileFormat
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' "GRAPH" yields five image filters and any other type yields seven data filters; their order
    ''' must match the cases in getFormat, or every later entry maps to the wrong format.
    ''' </summary>
    Private Shared Function DefineFilter(ByVal TheOutputFileType As String) As String
        Dim TheReturnString As String
        If TheOutputFileType = "GRAPH" Then
            TheReturnString = String.Format("JPG {0}|*.jpg|BMP {0}|*.bmp|EMF {0}|*.emf|GIF {0}|*.gif|PNG {0}|*.png", TorroTec_Resources.Resources.files)
        Else
            TheReturnString = String.Format("Excel {0} (*.xlsx)|*.xlsx", TorroTec_Resources.Resources.files)
            TheReturnString &= ("|" & String.Format("{0} (*.txt)|*.txt", TorroTec_Resources.Resources.TextFiles))
            TheReturnString &= ("|" & String.Format("{0} (*.dbf)|*.dbf", TorroTec_Resources.Resources.dBASEFiles))
            TheReturnString &= ("|" & String.Format("{0} (*.*)|*.*", TorroTec_Resources.Resources.dBASEFiles))
            TheReturnString &= ("|" & DataFileFormats.SaTScan & String.Format(" {0} (*.cas)|*.cas", TorroTec_Resources.Resources.files))
            TheReturnString &= ("|" & DataFileFormats.Text_CALNEVIO & String.Format(" {0} (*.txt)|*.txt", TorroTec_Resources.Resources.files))
            TheReturnString &= ("|" & DataFileFormats.JANIS & String.Format(" {0} (*.txt)|*.txt", TorroTec_Resources.Resources.files))
        End If
        Return TheReturnString
    End Function

    ''' <summary>
    ''' An index outside the cases returns an empty string; data indices 2 and 3 both give dBASE.
    ''' </summary>
    Private Shared Function getFormat(ByVal TheOutputFileType As String, ByVal index As Integer) As String
        Dim TheReturnString As String = ""
        If TheOutputFileType = "GRAPH" Then
            Select Case index
                Case 0
                    TheReturnString = "JPG"
                Case 1
                    TheReturnString = "BMP"
                Case 2
                    TheReturnString = "EMF"
                Case 3
                    TheReturnString = "GIF"
                Case 4
                    TheReturnString = "PNG"
            End Select
        Else
            Select Case index
                Case 0
                    TheReturnString = DataFileFormats.Excel
                Case 1
                    TheReturnString = DataFileFormats.Text
                Case 2
                    TheReturnString = DataFileFormats.dBASE
                Case 3
                    TheReturnString = DataFileFormats.dBASE
                Case 4
                    TheReturnString = DataFileFormats.SaTScan
                Case 5
                    TheReturnString = DataFileFormats.Text_CALNEVIO
                Case 6
                    TheReturnString = DataFileFormats.JANIS
            End Select

        End If
        Return TheReturnString
    End Function
End Class

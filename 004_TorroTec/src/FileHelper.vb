' Tracks temporary files in a dictionary the caller owns, keyed by full path, whose value marks
' files kept until application shutdown, and deletes them; it also deletes an output file before
' that file is replaced. AddTempFile registers paths, RemoveTempFile deletes a registered file and
' drops its key, and CleanUpTemporaryFiles sweeps the dictionary through RemoveTempFile.
Imports System.IO

Public Class FileHelper
    Public Shared Sub CleanUpTemporaryFiles(g_TempFiles As Dictionary(Of String, Boolean), g_TemporaryFilesPath As String, Optional ByVal applicationShutdown As Boolean = False, Optional ByVal sessionKey As String = "")
        ' Cleanup any file not explicitly set to last until shutdown
        For Each kvp As KeyValuePair(Of String, Boolean) In (From rc In g_TempFiles).ToList
            Try
                If applicationShutdown OrElse Not kvp.Value Then
                    ' Keys are already full paths, so useTempPath is False.
                    RemoveTempFile(kvp.Key, g_TempFiles, g_TemporaryFilesPath, False)
                End If
            Catch ex As Exception
                ' Eat it
            End Try
        Next

        If applicationShutdown AndAlso Not String.IsNullOrWhiteSpace(sessionKey) Then
            ' Also catches files in the temp folder whose names start with the session key, even
            ' if they were never registered.
            Dim filesWithSessionKey As IEnumerable(Of String) = Directory.GetFiles(g_TemporaryFilesPath, $"{sessionKey}*")
            For Each sessionFile In filesWithSessionKey
                Try
                    ' Remove any file which starts with the current sessionKey
                    File.Delete(sessionFile)
                Catch ex As Exception
                    ' Eat it
                End Try
            Next
        End If
    End Sub

    Public Shared Sub AddTempFile(fileName As String, g_TempFiles As Dictionary(Of String, Boolean), g_TemporaryFilesPath As String, Optional ByVal nonTempDirectory As String = Nothing, Optional ByVal preserveUntilApplicationShutdown As Boolean = False)
        Dim dirPath As String = g_TemporaryFilesPath
        If Not String.IsNullOrWhiteSpace(nonTempDirectory) Then
            dirPath = nonTempDirectory
        End If
        ' Plain concatenation, so the folder must end with a separator: C:\Temp\ plus a.txt gives
        ' C:\Temp\a.txt. A path already present keeps its first flag.
        Dim fullPath As String = $"{dirPath}{fileName}"
        If Not g_TempFiles.ContainsKey(fullPath) Then
            g_TempFiles.Add(fullPath, preserveUntilApplicationShutdown)
        End If
    End Sub

    ''' <summary>
    ''' Only registered paths are deleted; with useTempPath the temp folder is prefixed, so the key
    ''' matches one that AddTempFile built with no nonTempDirectory.
    ''' </summary>
    Public Shared Sub RemoveTempFile(fileName As String, g_TempFiles As Dictionary(Of String, Boolean), g_TemporaryFilesPath As String, Optional ByVal useTempPath As Boolean = False)
        If useTempPath Then fileName = $"{g_TemporaryFilesPath}{fileName}"
        If g_TempFiles.ContainsKey(fileName) Then
            If File.Exists(fileName) Then
                File.Delete(fileName)
            End If
            g_TempFiles.Remove(fileName)
        End If
    End Sub
    ''' <summary>
    ''' Returns True once the file is deleted or was absent, since File.Delete does not fail on a
    ''' missing file. Returns False when the user answers No or deletion fails; errors are shown
    ''' only in prompt mode.
    ''' </summary>
    Public Shared Function ReplaceFile(filePath As String, fileName As String, promptOverwrite As Boolean) As Boolean
        Try
            Dim fullFileName As String = DatabaseHelper.NullSafeString(filePath) + DatabaseHelper.NullSafeString(fileName)
            If promptOverwrite Then
                Dim promptMessage As String = TorroTec_Resources.Resources.Warning
                promptMessage &= vbCrLf & vbCrLf & fullFileName
                promptMessage &= vbCrLf & vbCrLf & TorroTec_Resources.Resources.TheFileAlreadyExists
                promptMessage &= vbCrLf & TorroTec_Resources.Resources.AreYouSureThatYouWantToReplaceTheFile
                If MessageBox.Show(promptMessage, TorroTec_Resources.Resources.OverwriteTheFollowingOutputFiles, MessageBoxButtons.YesNo) = DialogResult.No Then
                    Return False
                End If
            End If
            File.Delete(fullFileName)
            Return True
        Catch ex As Exception
            If promptOverwrite Then
                MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace)
            End If
            Return False
        End Try
    End Function

End Class

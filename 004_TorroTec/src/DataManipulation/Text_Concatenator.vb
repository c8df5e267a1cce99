Namespace DataManipulation
Public Class Text_Concatenator
    ''' <summary>
    ''' Files that match a serach pattern and are located in the same directory will be concatenated into a singles file, but removing duplicte header
    ''' </summary>
    ''' <param name="inputFilePattern">*.csv or similar</param>
    ''' <param name="outputFile">Must be different than search files</param>
    Public Shared Sub ConcatenateFilesMatchingPattern(inputFolder As String, inputFilePattern As String, outputFile As String)
        Dim header As String = String.Empty
        Using sw As New System.IO.StreamWriter(outputFile, False)
            For Each file In System.IO.Directory.EnumerateFiles(inputFolder, inputFilePattern)
                Using sr As New System.IO.StreamReader(file)
                    Do Until sr.EndOfStream
                        Dim line As String = sr.ReadLine
                        ' Leading empty lines are written but don't set the header; the first
                        ' non-empty line does.
                        If String.IsNullOrEmpty(header) Then
                            header = line
                        ElseIf header = line Then
                            Continue Do
                        End If
                        sw.WriteLine(line)
                    Loop
                End Using
            Next
        End Using
    End Sub
End Class
End Namespace

Imports System.Diagnostics.Process

Public Class SevenZipCompression
#Region "Properties"
#Region "Static"
    Public Shared ReadOnly Property BinaryName As String = "7za.exe"

#End Region
#End Region

#Region "Methods"
#Region "Static"
#Region "Public"
    ''' <param name="applicationRootPath">Full path to entry point for application.</param>
    ''' <param name="archiveFullPath">Full path to archive to be extracted</param>
    ''' <param name="extractionLocation">Full path to directory where archive contents will be extracted.</param>
    ''' <returns>True if successful, otherwise false.</returns>
    Public Shared Function Extract(applicationRootPath As String,
                                   archiveFullPath As String,
                                   extractionLocation As String) As Boolean
        Using extraction As Process = New Process()
            extraction.StartInfo = New ProcessStartInfo(
                applicationRootPath & "7za.exe",
                String.Format("x ""{0}"" -o""{1}""",
                              archiveFullPath,
                              extractionLocation)) With {
                    .UseShellExecute = False,
                    .CreateNoWindow = True
                }
            extraction.Start()
            ' This blocks with no timeout until 7-Zip exits.
            extraction.WaitForExit()

            ' Any nonzero exit code, including 7-Zip's warning code 1, is reported as failure.
            Return extraction.ExitCode = 0
        End Using
    End Function

#End Region

#End Region
#End Region
End Class

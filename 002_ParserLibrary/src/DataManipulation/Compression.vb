Imports System.IO
Imports System.IO.Compression

Namespace DataManipulation
Public Module Compression

    ''' <summary>
    ''' Creates a .Zip archive containing the specified file. Uses the Optimal compression
    ''' level and stores only the file name rather than the full path.
    ''' </summary>
    Public Sub CreateArchive(ByVal fileToCompress As String, ByVal archiveName As String, ByVal archiveOutputDirectory As String)
        ' A blank name falls back to the source file name without extension. The entry keeps the
        ' file's own name, so "lab.txt" is stored as entry "lab.txt".
        If String.IsNullOrWhiteSpace(archiveName) Then
            archiveName = Path.GetFileNameWithoutExtension(fileToCompress)
        End If

        ' Only null or empty is replaced here, so a whitespace-only directory is used as given.
        If String.IsNullOrEmpty(archiveOutputDirectory) Then
            archiveOutputDirectory = Path.GetDirectoryName(fileToCompress)
        End If

        ' The timestamp has one-second resolution. ZipArchiveMode.Create will not overwrite an
        ' existing file, so two archives with the same name in the same second fail.
        Dim fullFileName As String = String.Format("{0}\{1}_{2}.zip", archiveOutputDirectory, archiveName, Date.Now.ToString("yyyy-MM-dd_HH-mm-ss"))
        Console.WriteLine(String.Format("Creating zip archive: '{0}'", fullFileName))
        Using archive As ZipArchive = ZipFile.Open(fullFileName, ZipArchiveMode.Create)
            archive.CreateEntryFromFile(fileToCompress, Path.GetFileName(fileToCompress), CompressionLevel.Optimal)
        End Using
    End Sub

    ''' <summary>
    ''' Creates a .Zip archive containing the files within the specified folder. Uses the Optimal
    ''' compression level and stores each file's path relative to the specified folder.
    ''' </summary>
    Public Sub CreateFolderArchive(ByVal inputFolder As String, ByVal outputFolder As String, Optional ByVal archiveName As String = "")
        Dim fullFileName As String
        If String.IsNullOrEmpty(archiveName) Then
            ' Without a name, the archive is called "CALNEVIO_Backup_yyyy-MM-dd_HH-mm-ss.zip".
            fullFileName = String.Format("{0}\CALNEVIO_Backup_{1}.zip", outputFolder, Date.Now.ToString("yyyy-MM-dd_HH-mm-ss"))
        Else
            fullFileName = String.Format("{0}\{1}_{2}.zip", outputFolder, archiveName, Date.Now.ToString("yyyy-MM-dd_HH-mm-ss"))
        End If

        Console.WriteLine(String.Format("Creating folder archive: '{0}'", fullFileName))

        Dim fileCount As Long = 0
        Using archive As ZipArchive = ZipFile.Open(fullFileName, ZipArchiveMode.Create)
            ' Files in subfolders are included. Empty folders add no entries, and an empty input
            ' folder yields an archive with no entries and a count of 0.
            For Each fileToAdd As String In Directory.EnumerateFiles(inputFolder, "*", SearchOption.AllDirectories)
                fileCount += 1
                ' Removes the folder prefix, then the leading separator. For example, "C:\in" and
                ' "C:\in\sub\a.txt" give the entry "sub\a.txt".
                Dim entryName As String = fileToAdd.Replace(inputFolder, String.Empty).Trim("\"c, "/"c)
                archive.CreateEntryFromFile(fileToAdd, entryName, CompressionLevel.Optimal)
            Next
        End Using

        Console.WriteLine(String.Format("Files included in archive: {0}", fileCount))

    End Sub

End Module
End Namespace

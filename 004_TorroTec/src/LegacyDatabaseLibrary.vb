' Writes the empty Access template resource to filePath plus fileName, joined without a separator,
' creating or overwriting the file.
Imports TorroTec.TorroTec_Resources
Imports System.IO

Public Class LegacyDatabaseLibrary
    Public Shared Sub CreateAccessFile(ByVal filePath As String, ByVal fileName As String)
        'Create the access file
        File.WriteAllBytes($"{filePath}{fileName}", NonTranslatedResources.EmptyAccessTemplate)
    End Sub
End Class

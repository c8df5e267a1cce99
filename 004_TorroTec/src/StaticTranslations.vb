' Makes a culture's satellite resource DLL available by copying it from Language\Static
' translations into a culture subfolder of the application root, unless the copy already there has
' the same hash. The default culture "en" is left alone.
Imports TorroTec.TorroTec_Resources

Public Class StaticTranslations
    Private Const ResourceDllFileName = "TorroTec.resources.dll"

    Public Shared ReadOnly Property DefaultCultureCode As String = "en"

    ''' <summary>
    ''' Returns True on success or for "en"; any exception, such as a missing source file, gives
    ''' False. applicationRootPath must end with a backslash.
    ''' </summary>
    Public Shared Function EnableLanguage(cultureCode As String, applicationRootPath As String) As Boolean
        Try
            If cultureCode <> StaticTranslations.DefaultCultureCode Then
                'check that folder exists
                Dim destinationFolder = $"{applicationRootPath}{cultureCode}\"

                'check that file exists
                Dim dll = destinationFolder & ResourceDllFileName

                'check that file hash matches otherwise delete file
                Dim sourceFile = $"{applicationRootPath}Language\Static translations\{cultureCode}\{ResourceDllFileName}"

                ' Thanks to OrElse, hashes are computed only when the destination DLL already
                ' exists.
                If Not IO.File.Exists(dll) OrElse FileHashing.ComputeFileHash(dll) <> FileHashing.ComputeFileHash(sourceFile) Then
                    If Not IO.Directory.Exists(destinationFolder) Then IO.Directory.CreateDirectory(destinationFolder)
                    If IO.File.Exists(dll) Then IO.File.Delete(dll)
                    IO.File.Copy(sourceFile, dll)
                End If
            End If

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class

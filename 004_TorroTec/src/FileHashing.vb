' Hashes a file's contents with SHA-256 through one shared hasher and returns the 32-byte digest
' as 64 upper-case hex digits with the hyphens removed.
Imports System.IO
Imports System.Security.Cryptography

Public Class FileHashing
    Private Shared ReadOnly HashingAlg As SHA256 = SHA256.Create()

    ''' <param name="fileName">File to hash.</param>
    ''' <returns>Hash as hex string.</returns>
    Public Shared Function ComputeFileHash(fileName As String) As String
        Using fs As FileStream = File.OpenRead(fileName)
            Dim hash As Byte() = HashingAlg.ComputeHash(fs)
            Return BitConverter.ToString(hash).Replace("-", String.Empty)
        End Using
    End Function

End Class

' Makes short, fixed-length, salted SHA-256 fingerprints of strings. The constructor fixes the
' salt once. HashString hashes the salt plus the input with one reused hasher and formats the
' digest. Dispose releases that hasher, so no hashing may follow it.
Imports System.Security.Cryptography
Imports System.Text

Public Class Hashing
    Implements IDisposable

    Private ReadOnly hasher As New SHA256Managed
    Private ReadOnly salt(32) As Byte

    Public Shared ReadOnly Property DefaultSaltString As String = "DEFAULT_SALT_PLACEHOLDER"

    Private ReadOnly m_UserProvidedSaltString As String
    Public ReadOnly Property UserProvidedSaltString As String
        Get
            Return m_UserProvidedSaltString
        End Get
    End Property

    ''' <summary>
    ''' A null or empty salt records String.Empty and salts with DefaultSaltString twice; otherwise
    ''' the given text is followed by DefaultSaltString, and both are turned into UTF-16 bytes.
    ''' </summary>
    Public Sub New(ByVal saltString As String)
        If String.IsNullOrEmpty(saltString) Then
            m_UserProvidedSaltString = String.Empty
            salt = ConvertStringToBytes(DefaultSaltString & DefaultSaltString)
        Else
            m_UserProvidedSaltString = saltString
            salt = ConvertStringToBytes(saltString & DefaultSaltString)
        End If
    End Sub

    Public Shared Function ConvertStringToBytes(ByVal data As String) As Byte()
        Return Encoding.Unicode.GetBytes(data)
    End Function

    Private Const DefaultOutputLength As Integer = 10
    Public Function HashString(ByVal input As String,
                               Optional outputLength As Integer = DefaultOutputLength,
                               Optional paddingCharacter As Char = "0"c,
                               Optional includeUnderscores As Boolean = True,
                               Optional hexadecimalOutput As Boolean = False) As String
        If outputLength < 1 Then Throw New ArgumentException($"Invalid output length: '{outputLength}'")
        Dim outputSB As New StringBuilder
        Dim inputBytes = ConvertStringToBytes(input)

        Dim saltyResult = hasher.ComputeHash((salt.Concat(inputBytes)).ToArray)

        ' At most the 32 digest bytes are read; decimal output gives one to three digits per byte,
        ' hex exactly two, and the loop stops once enough characters exist.
        For i = 0 To Math.Min(outputLength, saltyResult.Length) - 1
            If hexadecimalOutput Then
                outputSB.Append($"{saltyResult(i):X2}")
            Else
                outputSB.Append($"{Convert.ToUInt16(saltyResult(i))}")
            End If

            If outputSB.Length >= outputLength Then Exit For
        Next

        Dim paddedResult = outputSB.ToString.PadLeft(outputLength, paddingCharacter)
        ' Left padding covers short results, and keeping the last outputLength characters handles
        ' overshoot: decimal bytes 200, 5, 17, 255, 34 give 11 digits for length 10, clipped to
        ' 0051725534.
        Dim clippedResult = paddedResult.Substring(paddedResult.Length - outputLength)
        If includeUnderscores Then
            ' Keeps the first outputLength - 2 characters, so the two underscores leave the length
            ' unchanged; this needs an outputLength of at least 2.
            Return $"_{clippedResult.Remove(outputLength - 2)}_"
        Else
            Return clippedResult
        End If
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If hasher IsNot Nothing Then hasher.Dispose()
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

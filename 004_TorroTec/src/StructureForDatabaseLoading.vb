' Holds small value types for loading data: a code and text pair with a comparer that matches
' codes regardless of case, a file name split into display and path parts, and a font description
' that builds a Font and can be read back from one.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.IO

Public Class CodeTextEqualityComparer
    Implements IEqualityComparer(Of CodeText)

    Public Overloads Function Equals(x As CodeText, y As CodeText) As Boolean Implements IEqualityComparer(Of CodeText).Equals
        ' Codes are compared ignoring case in the invariant culture, and a Nothing code counts as
        ' empty, so "ab" equals "AB" and Nothing equals "".
        Return NullSafeString(x.Code).Equals(NullSafeString(y.Code), StringComparison.InvariantCultureIgnoreCase)
    End Function

    Public Overloads Function GetHashCode(obj As CodeText) As Integer Implements IEqualityComparer(Of CodeText).GetHashCode
        ' Hashes with the same comparer and null handling as Equals, so equal codes land in the
        ' same bucket for Distinct or dictionary lookups.
        Return StringComparer.InvariantCultureIgnoreCase.GetHashCode(NullSafeString(obj.Code))
    End Function

End Class

Public Structure CodeText
    Public Code As String
    Public Text As String

    Public Sub New(code_ As String, text_ As String)
        Code = code_
        Text = text_
    End Sub

    Private _InternalTextDisplay As String
    Public Property TextDisplay As String
        Get
            ' An empty or Nothing override falls back to Text, so setting TextDisplay to an empty
            ' string restores the plain text.
            If String.IsNullOrEmpty(_InternalTextDisplay) Then
                Return Text
            Else
                Return _InternalTextDisplay
            End If
        End Get
        Set(value As String)
            _InternalTextDisplay = value
        End Set
    End Property


End Structure

Public Structure FileName
    Public DisplayName As String
    Public DisplayPath As String
    Public FilePath As String
    Public _FileName As String
    Public Property FileName As String
        Get
            Return _FileName
        End Get
        Set(value As String)
            _FileName = value
        End Set
    End Property

    Public Sub New(Optional DisplayName_ As String = "", Optional DisplayPath_ As String = "", Optional FilePath_ As String = "", Optional FileName_ As String = "")
        DisplayName = DisplayName_
        DisplayPath = DisplayPath_
        FilePath = FilePath_
        _FileName = FileName_
    End Sub

    ''' <summary>
    ''' A call with one string picks this overload, since Visual Basic prefers the candidate that
    ''' omits no optional arguments. For data\a.mdb, DisplayName and FileName become a.mdb and both
    ''' paths become data\ with the trailing backslash.
    ''' </summary>
    Public Sub New(fullPath As String)
        DisplayName = Path.GetFileName(fullPath)
        _FileName = DisplayName
        DisplayPath = Path.GetDirectoryName(fullPath) & "\"
        FilePath = DisplayPath

    End Sub
End Structure

Public Structure FontInfo

    Public TheFontName As String
    Public TheFontSize As Single
    Public TheFontUnderline As Boolean
    Public TheFontBold As Boolean
    Public TheFontItalic As Boolean
    Public TheFontCharSet As Integer

    Public ReadOnly Property Font As Font
        Get
            ' A blank name or a size of zero or less gives Arial 8 instead; each read builds a new
            ' Font, and TheFontCharSet takes no part in it.
            If Not String.IsNullOrWhiteSpace(TheFontName) AndAlso TheFontSize > 0 Then
                ' Nothing here is FontStyle.Regular, the empty set of style flags.
                Dim style As Drawing.FontStyle = Nothing

                If TheFontUnderline Then
                    style = style Or Drawing.FontStyle.Underline
                End If

                If TheFontBold Then
                    style = style Or Drawing.FontStyle.Bold
                End If

                If TheFontItalic Then
                    style = style Or Drawing.FontStyle.Italic
                End If

                Dim newFont As New Font(TheFontName, TheFontSize, style)

                Return newFont
            Else
                Return New Font("Arial", 8)
            End If

        End Get
    End Property

    Public Shared Function FontInfoFromFont(f As Font) As FontInfo
        Dim result As New FontInfo With {
                .TheFontName = f.Name,
                .TheFontSize = f.Size,
                .TheFontBold = f.Bold,
                .TheFontItalic = f.Italic,
                .TheFontUnderline = f.Underline,
                .TheFontCharSet = f.GdiCharSet
            }

        Return result
    End Function

End Structure

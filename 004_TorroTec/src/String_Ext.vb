' String helpers for case conversion, file-type checks by extension, truncation, path trimming,
' quoting and placeholder encoding of delimited text, SQLite dates, RowFilter escaping and
' building @-prefixed parameter names. The functions are independent, except that the comma and
' tab encoders route through EncodeDoubleQuotes and DecodeDoubleQuotes, which must be used as a
' pair.
Imports System.Globalization
Imports System.IO

Public Module String_Ext
    <Extension()>
    Public Function NullSafeUpperInvariant(s As String) As String
        Dim safeString As String = DatabaseHelper.NullSafeString(s)
        Return safeString.ToUpperInvariant()
    End Function

    <Extension()>
    Public Function NullSafeLowerInvariant(s As String) As String
        Dim safeString As String = DatabaseHelper.NullSafeString(s)
        Return safeString.ToLowerInvariant()
    End Function

#Region "Access vs dBASE"
    <Extension()>
    Public Function IsAccess(fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then
            Return False
        End If

        Return fileName.EndsWith(FileExtensions.Access, StringComparison.InvariantCultureIgnoreCase) OrElse fileName.EndsWith(FileExtensions.LegacyAccess, StringComparison.InvariantCultureIgnoreCase)
    End Function
    Public Function Is_dBASE(fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then
            Return False
        End If

        Return fileName.EndsWith(FileExtensions.dBASE, StringComparison.InvariantCultureIgnoreCase)
    End Function
    <Extension()>
    Public Function IsSQLite(fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then
            Return False
        End If

        Return fileName.EndsWith(FileExtensions.SQLite, StringComparison.InvariantCultureIgnoreCase)
    End Function
    ''' <summary>
    ''' Either the Text or the CSV extension counts as text.
    ''' </summary>
    Public Function IsText(fileName As String) As Boolean
        If String.IsNullOrEmpty(fileName) Then
            Return False
        End If

        Return fileName.EndsWith(FileExtensions.Text, StringComparison.InvariantCultureIgnoreCase) OrElse fileName.EndsWith(FileExtensions.CSV, StringComparison.InvariantCultureIgnoreCase)
    End Function
#End Region
    ''' <summary>
    ''' maxLength must be zero or more whenever str is longer, since Substring rejects a negative
    ''' length; null gives an empty string.
    ''' </summary>
    Public Function Truncate(str As String, maxLength As Integer) As String
        If String.IsNullOrEmpty(str) Then
            Return String.Empty
        End If
        If str.Length > maxLength Then
            Return str.Substring(0, maxLength)
        Else
            Return str
        End If
    End Function

    <Extension()>
    Public Function TrimBackslash(str As String) As String
        If String.IsNullOrEmpty(str) Then
            Return String.Empty
        End If

        ' Also trims whitespace and upper-cases the whole path, and TrimEnd strips every
        ' trailing backslash, or the system's own separator: " c:\temp\\ " -> "C:\TEMP".
        str = str.Trim.ToUpperInvariant
        If str.EndsWith("\") OrElse str.EndsWith(Path.DirectorySeparatorChar) Then
            str = str.TrimEnd("\"c, Path.DirectorySeparatorChar)
        End If
        Return str
    End Function

    <Extension()>
    Public Function Quote(input As String, disallowedCharacter As String) As String
        ' Wraps only when the disallowed text occurs and the input is not already enclosed in
        ' DoubleQuote at both ends. E.g. a,b with a comma becomes a,b inside quotes, an already
        ' quoted value is left as is, and a one-character input is always wrapped.
        If Not String.IsNullOrEmpty(input) AndAlso input.Contains(disallowedCharacter) Then
            If input.Length < 2 OrElse Not input.StartsWith(TextConstants.DoubleQuote) OrElse Not input.EndsWith(TextConstants.DoubleQuote) Then
                Return $"{TextConstants.DoubleQuote}{input}{TextConstants.DoubleQuote}"
            End If
        End If
        Return input
    End Function

    Private Const DelimiterPlaceholder As String = "$D$"
    Private Const DoubleQuotePlaceholder As String = "$Q$"
    ''' <summary>
    ''' Hides each delimiter and each DoubleQuote behind the $D$ and $Q$ placeholders, then wraps
    ''' the result, so the quoted field holds neither inside. Null or empty input gives just the two
    ''' wrapping quotes, which decode back to an empty string.
    ''' </summary>
    Public Function EncodeDoubleQuotes(rawString As String, delimiter As Char) As String
        If String.IsNullOrEmpty(rawString) Then
            Return New String(TextConstants.DoubleQuote, 2)
        End If

        rawString = rawString.Replace(CStr(delimiter), DelimiterPlaceholder).Replace(TextConstants.DoubleQuote, DoubleQuotePlaceholder)
        rawString = $"{TextConstants.DoubleQuote}{rawString}{TextConstants.DoubleQuote}"
        Return rawString
    End Function

    Public Function DecodeDoubleQuotes(encodedString As String, delimiter As Char) As String
        If String.IsNullOrEmpty(encodedString) Then
            Return String.Empty
        End If

        ' Strips every DoubleQuote before restoring $Q$, since the reverse order would strip the
        ' restored quotes too. Text that held $D$ or $Q$ literally before encoding comes back as a
        ' delimiter or a quote.
        Return encodedString.Replace(TextConstants.DoubleQuote, String.Empty).Replace(DoubleQuotePlaceholder, TextConstants.DoubleQuote).Replace(DelimiterPlaceholder, CStr(delimiter))
    End Function

    ''' <summary>
    ''' The same encoding with a comma or a tab as the delimiter; decode with the matching
    ''' delimiter, or the placeholders stay.
    ''' </summary>
    Public Function EncodeCommaDelimited(rawString As String) As String
        Return EncodeDoubleQuotes(rawString, ","c)
    End Function
    Public Function DecodeCommaDelimited(encodedString As String) As String
        Return DecodeDoubleQuotes(encodedString, ","c)
    End Function
    Public Function EncodeTabDelimited(rawString As String) As String
        Return EncodeDoubleQuotes(rawString, TextConstants.TabChar)
    End Function
    Public Function DecodeTabDelimited(encodedString As String) As String
        Return DecodeDoubleQuotes(encodedString, TextConstants.TabChar)
    End Function


    <Extension()>
    Public Function FromSQLiteDate(sqliteDateString As String) As DateTime
        If String.IsNullOrEmpty(sqliteDateString) Then
            Return Date.MinValue
        Else
            Return DateTime.ParseExact(sqliteDateString, "yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        End If
    End Function

    '		Text Wildcard characters Meaning
    ' % Represents any sequence of zero or more characters. For example, T % represents all entries that contain a T.
    ' _ (underscore) Represents one character in that position. T _ u represents entries such as "T u" and "Tru".
    ' [ ] Represent one character in the brackets. T[ru]e represents only "Tre" and "Tue".
    ' * For files with a .dbf extension, use an asterisk (*), not the percent (%) sign. T * represents all entries that contain a T.

    <Extension()>
    Public Function EscapeRowFilterTerm(term As String) As String
        ' Escape a term for use in a RowFilter, which must be done manually or an InvalidParameterException may be thrown
        ' Single quote	'	Double single marks ('')
        ' Open square bracket	[	[[]
        ' Close square bracket	]	[]]
        ' Asterisk	*	[*]
        ' Percent	%	[%]

        Return String.Concat(term.Select(Function(rc)
                                             ' Each character is mapped on its own and the pieces
                                             ' are joined, e.g. O'Brien 50% becomes O''Brien
                                             ' 50[%]; term must not be null.
                                             Select Case rc
                                                 Case "'"c
                                                     Return "''"
                                                 Case "["c
                                                     Return "[[]"
                                                 Case "]"c
                                                     Return "[]]"
                                                 Case "*"c
                                                     Return "[*]"
                                                 Case "%"c
                                                     Return "[%]"
                                                 Case Else
                                                     Return rc.ToString
                                             End Select
                                         End Function))
    End Function

    Private Const Underscore As Char = "_"c
    Private Const AtSymbol As String = "@"
    ''' <summary>
    ''' Holds the characters the platform forbids in file names; ToParameterName replaces them.
    ''' </summary>
    Private ReadOnly InvalidPathChars As HashSet(Of Char) = New HashSet(Of Char)(Path.GetInvalidFileNameChars.Concat(Path.GetInvalidFileNameChars).Distinct)
    <Extension()>
    Public Function ToParameterName(fieldName As String) As String
        If String.IsNullOrWhiteSpace(fieldName) Then
            Throw New ArgumentException($"{TorroTec_Resources.Resources.InvalidEntry} '{fieldName}'")
        End If
        fieldName = fieldName.Trim

        ' Ensure the string has no invalid characters
        If fieldName.Any(Function(c) InvalidPathChars.Contains(c)) Then
            Dim charArray As Char() = fieldName.ToCharArray
            For Each c As Char In charArray
                If InvalidPathChars.Contains(c) Then
                    fieldName = fieldName.Replace(c, Underscore)
                End If
            Next
        End If

        Return $"{AtSymbol}{fieldName}"
    End Function
End Module

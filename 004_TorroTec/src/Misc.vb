Imports System.Globalization
Imports System.Text
Public Module Misc

    '*******************************************************

    Public Function ReplaceAsciiZero(ByRef TheWord As String) As String
        'Replaces Ascii 0 characters with a space
        'Returns the revised word
        Dim InstrResult As Integer
        Dim Result As String
        Result = TheWord
        ' Each pass replaces the first null character with a space until none remain. The Mid
        ' statement changes Result only, so the ByRef argument keeps its nulls.
        Do
            InstrResult = InStr(Result, vbNullChar)
            If InstrResult = 0 Then
                Exit Do
            Else
                Mid(Result, InStr(Result, vbNullChar)) = " "
            End If
        Loop
        ReplaceAsciiZero = Result
    End Function

    '*******************************************************

    Public Function FormatTransmissionSpeed(ByVal bytesReceived As Long, ByVal elapsedSeconds As Double) As String
        'Based on the size of the download and the elapsed time (in seconds) calculate the
        'transmission speed in b/s, Kb/s, Mb/s, or Gb/s
        '-------------------------------------------------------------------------------

        Dim DoubleResult As Double

        'Note that there are 8 bits in a byte)
        DoubleResult = (8 * bytesReceived) / elapsedSeconds

        ' Thresholds are powers of 1024 applied to bits per second. For example, 1,000,000 bytes
        ' in 4 seconds is 2,000,000 b/s, shown as "1.9 Mb/s". Zero elapsedSeconds gives an
        ' infinite or NaN rate, which falls through to the Gb/s branch.
        If DoubleResult < 1024 Then
            'b/s
            Return $"{DoubleResult:0} b/s"

        ElseIf DoubleResult < 1048576 Then
            'Kb/s
            Return $"{DoubleResult / 1024:0.0} Kb/s"

        ElseIf DoubleResult < 1073741824 Then
            'Mb/s
            Return $"{DoubleResult / 1048576:0.0} Mb/s"

        Else
            'Gb/s
            Return $"{DoubleResult / 1073741824:0.0} Gb/s"

        End If

    End Function

    '*******************************************************

    Public Function FormatTimespan(ByVal ts As TimeSpan, Optional wholeSecondsOnly As Boolean = False) As String
        ' Spans under 2 seconds, including negative ones, are shown in milliseconds, e.g. 1.5
        ' seconds gives "1500ms".
        If ts.TotalSeconds < 2 Then
            Return $"{ts.TotalMilliseconds:0}ms"
        ElseIf ts.TotalSeconds < 60 Then
            If wholeSecondsOnly Then
                Return $"{ts.Seconds} {IIf(ts.Seconds = 1, TorroTec_Resources.Resources.Second, TorroTec_Resources.Resources.Seconds)}"
            Else
                Return $"{ts.TotalSeconds:0.0} {TorroTec_Resources.Resources.Seconds}"
            End If
        ElseIf ts.TotalMinutes < 60 Then
            ' From one minute up, only the two largest units are shown. The singular resource is
            ' used only when a count is exactly 1.
            Return $"{ts.Minutes} {IIf(ts.Minutes = 1, TorroTec_Resources.Resources.Minute, TorroTec_Resources.Resources.Minutes)}, {ts.Seconds} {IIf(ts.Seconds = 1, TorroTec_Resources.Resources.Second, TorroTec_Resources.Resources.Seconds)}"
        ElseIf ts.TotalDays < 1 Then
            Return $"{ts.Hours} {IIf(ts.Hours = 1, TorroTec_Resources.Resources.Hour, TorroTec_Resources.Resources.Hours)}, {ts.Minutes} {IIf(ts.Minutes = 1, TorroTec_Resources.Resources.Minute, TorroTec_Resources.Resources.Minutes)}"
        Else
            Return $"{ts.Days} {IIf(ts.Days = 1, TorroTec_Resources.Resources.Day, TorroTec_Resources.Resources.Days)}, {ts.Hours} {IIf(ts.Hours = 1, TorroTec_Resources.Resources.Hour, TorroTec_Resources.Resources.Hours)}"
        End If
    End Function

    '*******************************************************

    Public Function GetBuildDate() As Date
        'The build date is formatted as yyyy/MM/dd
        Dim buildDateResult As Date
        Dim buildDateStr As String = TorroTec_Resources.NonTranslatedResources.BuildDate
        Dim provider As IFormatProvider = Nothing
        ' A Nothing provider means the current culture is used, and its date separator stands in
        ' for each "/" in the format. A value that does not parse returns Date.MinValue.
        If Date.TryParseExact(buildDateStr, "yyyy/MM/dd", provider, DateTimeStyles.None, buildDateResult) Then
            Return buildDateResult
        Else
            Return Date.MinValue
        End If
    End Function

    '*******************************************************

    Private ReadOnly AntibioticFieldNameRegex As New System.Text.RegularExpressions.Regex("^\w{3}_\w(D.*|M|E)$", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Compiled)
    ''' <summary>
    ''' Three word characters, an underscore and one word character, then D followed by anything.
    ''' The private pattern also accepts a final M or E.
    ''' </summary>
    Public ReadOnly DiskAntibioticFieldNameRegex As New System.Text.RegularExpressions.Regex("^\w{3}_\wD.*$", System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Compiled)

    <Extension()>
    Public Function IsAntibioticField(ByVal TheDrugCodeComplete As String) As Boolean
        ' Names starting with ABX_ fit the pattern, so they are excluded first. This prefix check
        ' is case-sensitive, although the regex ignores case.
        If TheDrugCodeComplete.StartsWith("ABX_") Then Return False
        Return AntibioticFieldNameRegex.IsMatch(TheDrugCodeComplete)
    End Function

    '*******************************************************

    Public Function MakeShortPotency(ByRef ThePotency As String) As String
        'Truncate the potency name to a more reasonable length

        If Val(ThePotency) >= 1000 Then
            ' Val reads only the leading number. For 1000 or more, the first character of the
            ' number is kept and "g" is added.
            Return Left(Trim(Val(ThePotency).ToInvariant("")), 1) & "g"
        ElseIf Val(ThePotency) = 0 Then
            Return ""
        Else
            Return Left(Trim(Val(ThePotency).ToInvariant("")), 3)
        End If
    End Function

    '*******************************************************

    Public Sub ParseDelimitedLine(ByVal PARSELINE As String, ByVal DELIMITER As String, ByVal CHECKQUOTES As Boolean, ByRef NumParseFields As Integer, ByRef ParseField As String(), ByVal MAXFIELDS As Integer)
        'Parse the parseline into delimited pieces
        'The output is NumParseFields, the number of parsed fields
        'The the actual parsed fields are formed in the ParseField array
        'MAXFIELDS is the Maximum number of parse fields we will accept
        'Set MAXFIELDS to zero to have no limit

        Dim TheResults As List(Of String) = New List(Of String) From {Nothing} 'so that our array index begins at 1
        Dim i As Integer
        Dim j As Integer
        Dim TheWord As String

        i = 1

        'don't muck about with this if the field is empty or hasn't any delimiters -----------------------v
        If PARSELINE IsNot Nothing AndAlso (Not String.IsNullOrWhiteSpace(PARSELINE) OrElse PARSELINE.Contains(DELIMITER)) Then

            PARSELINE = PARSELINE.Replace(vbNullChar, " ")

            ' Once MAXFIELDS fields are collected, the rest of the line is dropped, not joined
            ' into the last field.
            Do While MAXFIELDS = 0 OrElse TheResults.Count - 1 < MAXFIELDS
                If CHECKQUOTES Then
                    j = SmartInstr(i, PARSELINE, DELIMITER)
                Else
                    j = InStr(i, PARSELINE, DELIMITER)
                End If

                ' InStr returns 0 when the delimiter is not found, and 0 reads as False here.
                If j Then

                    'remove those pesky double quotes if necessary
                    TheWord = Mid(PARSELINE, i, j - i).Trim
                    ' StripQuotes removes a quote pair only when the word both starts and ends
                    ' with a quote. Inner quotes stay.
                    If TheWord.Contains(TextConstants.DoubleQuote) Then StripQuotes(TheWord) 'bugfix for stray double quotes

                    i = j + Len(DELIMITER)
                    ' With a space delimiter, a run of spaces counts as one separator.
                    If DELIMITER = " " Then
                        Do While Mid(PARSELINE, i, 1) = " "
                            i = i + 1
                            If i > Len(PARSELINE) Then Exit Do
                        Loop
                    End If
                    TheResults.Add(TheWord)
                Else
                    ' Text after the last delimiter always becomes a field, even when it is empty,
                    ' so "a,b," gives three fields.
                    TheWord = Mid(PARSELINE, i).Trim
                    If TheWord.Contains(TextConstants.DoubleQuote) Then StripQuotes(TheWord) 'bugfix for stray double quotes
                    TheResults.Add(TheWord)
                    Exit Do
                End If
            Loop

        End If

        ' With no fields, ParseField holds only index 0 and NumParseFields is 0.
        ParseField = TheResults.ToArray
        'The number of fields present. Doesn't include ParseField(0) which is reserved.
        NumParseFields = ParseField.Length - 1

    End Sub

    '*******************************************************

    Public Sub StripQuotes(ByRef TheWord As String)
        'Strips any leading or trailing double quotes from TheWord
        If TheWord.StartsWith(TextConstants.DoubleQuote) AndAlso TheWord.EndsWith(TextConstants.DoubleQuote) Then
            ' A lone quote both starts and ends with a quote. It is handled here because Mid would
            ' get a length of -1.
            If TheWord = TextConstants.DoubleQuote Then
                TheWord = String.Empty
            Else
                TheWord = Mid(TheWord, 2, Len(TheWord) - 2)
            End If
        End If
    End Sub

    '*******************************************************

    Public Function LookupOrganismDescription(ByVal orgCode As String, ByVal currentOrganismsTable As DataTable) As String
        'Attempts to return the organism name for the given code.  If not found, the given code is returned.

        Dim ThePathogen As New Organism
        ThePathogen.Code = orgCode
        If CodeLookup.MatchOrganism(ThePathogen, currentOrganismsTable) Then
            Return ThePathogen.Name
        Else
            Return orgCode
        End If
    End Function

    '*************************************************

    Public Function FormatOrganismName(ByVal organismName As String) As String
        'Returns a formatted organism name.  Basically only needed when formatting names having the " ss. " sequence.
        If organismName.Contains(" ss. ") Then
            ' Drops a repeated subspecies, e.g. "Salmonella enterica ss. enterica" becomes
            ' "Salmonella enterica". All text between the first space and " ss. " is compared with
            ' the text after it.
            Dim FirstSpace As Integer = organismName.IndexOf(" "c)
            Dim SSLoc As Integer = organismName.IndexOf(" ss. ")
            Dim FirstWord As String = organismName.Substring(FirstSpace + 1, Math.Max(0, SSLoc - FirstSpace - 1))
            Dim LastWord As String = organismName.Substring(SSLoc + " ss. ".Length)

            If FirstWord = LastWord Then
                Dim Result As String = organismName.Substring(0, SSLoc)
                Return Result
            End If
        End If
        Return organismName
    End Function

    '*************************************************

    Public Function GetOrganismTypeDescription(ByVal organismTypeCode As String) As String
        'Returns the translated description for the given organism type code.  It returns the English as a default.
        'If organismTypeCode reads as a recognized code, a new string (the translated description) is returned.
        'Otherwise, return the same string as the given code.

        Dim Result As String = organismTypeCode
        ' Gram-positive, gram-negative and other organisms use translated resources. The remaining
        ' types use the Text of their code entry.
        Select Case (organismTypeCode)
            Case OrganismTypeCodes.GramPositiveOrganisms.Code
                Result = TorroTec_Resources.Resources.AerobicGramPositiveBacteria

            Case OrganismTypeCodes.GramNegativeOrganisms.Code
                Result = TorroTec_Resources.Resources.AerobicGramNegativeBacteria

            Case OrganismTypeCodes.Anaerobes.Code
                Result = OrganismTypeCodes.Anaerobes.Text

            Case OrganismTypeCodes.Mycobacteria.Code
                Result = OrganismTypeCodes.Mycobacteria.Text

            Case OrganismTypeCodes.Fungi.Code
                Result = OrganismTypeCodes.Fungi.Text

            Case OrganismTypeCodes.Insect.Code
                Result = OrganismTypeCodes.Insect.Text

            Case OrganismTypeCodes.Parasites.Code
                Result = OrganismTypeCodes.Parasites.Text

            Case OrganismTypeCodes.Virus.Code
                Result = OrganismTypeCodes.Virus.Text

            Case OrganismTypeCodes.OtherBacteria.Code
                Result = OrganismTypeCodes.OtherBacteria.Text

            Case OrganismTypeCodes.OtherOrganisms.Code
                Result = TorroTec_Resources.Resources.OtherResults

        End Select

        Return Result

    End Function

    '*******************************************************

    Private Function SmartInstr(ByRef TheStartPosition As Integer, ByRef TheWord As String, ByRef TheCharacter As String) As Integer
        'Like Instr, except looks for TheCharacter as ignored in the substring between any two double quotes

        Dim i As Integer
        Dim q As String
        Dim NormalInstr As Integer
        Dim FirstQuote As Integer, NextQuote As Integer

        'run normal instr
        NormalInstr = InStr(TheStartPosition, TheWord, TheCharacter, vbBinaryCompare)

        'define the quote charcter
        q = """"

        'position of the character we are looking for
        i = InStr(TheStartPosition, TheWord, TheCharacter, vbBinaryCompare)

        'run instr to get the next double quote
        FirstQuote = InStr(TheStartPosition, TheWord, q, vbBinaryCompare)

        'only needed when a quote comes before the character
        If FirstQuote > 0 And i > 0 And FirstQuote < i Then
            ' Each pass jumps past a closing quote and searches again. It repeats while another
            ' opening quote comes before the delimiter found.
            Do While FirstQuote < i

                'get the closing quote mark after the opening one
                NextQuote = InStr(FirstQuote + 1, TheWord, q, vbBinaryCompare)
                If NextQuote Then

                    'look for the character after the closing quote
                    i = InStr(NextQuote, TheWord, TheCharacter, vbBinaryCompare)

                    'get the next opening quote
                    FirstQuote = InStr(NextQuote + 1, TheWord, q, vbBinaryCompare)

                    ' With no further quote or no further delimiter, the current position is
                    ' final.
                    If FirstQuote = 0 Or i = 0 Then
                        Exit Do
                    End If
                Else
                    'the quotes are not balanced
                    i = 0
                    ' An unclosed quote gives 0, so the caller takes the rest of the line as one
                    ' field.
                    Exit Do
                End If
            Loop
        End If

        'Assign the return value
        SmartInstr = i
    End Function
End Module

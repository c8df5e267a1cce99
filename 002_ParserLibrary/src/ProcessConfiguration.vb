' Builds a command line for an external program by expanding date placeholders inside
' angle-bracketed segments of an argument template, then runs the program and reports what it
' prints. The constructor expands the template once against the run date and keeps the result, so
' every Run call uses the same arguments. ParseArguments rewrites each segment's day, year and
' month tokens, strips the brackets and, when the segment holds an asterisk, LocateMatchingFile
' swaps the wildcard path for one existing file. Run sends standard output, standard error and the
' exit code to an event log if one is given, otherwise to the console.
Imports System.Diagnostics
Imports System.IO
Imports System.Text.RegularExpressions

Public Class ProcessConfiguration

    ''' <summary>
    ''' The lazy quantifier ends each segment at its first closing bracket, so "&lt;a&gt;&lt;b&gt;"
    ''' yields two segments rather than one spanning both.
    ''' </summary>
    Private Shared ReadOnly FileNameRegex As Regex = New Regex("<.+?>", RegexOptions.Compiled)
    Private Shared ReadOnly LongYearRegex As Regex = New Regex("\{yyyy\}", RegexOptions.Compiled)
    Private Shared ReadOnly ShortYearRegex As Regex = New Regex("\{yy\}", RegexOptions.Compiled)
    Private Shared ReadOnly ExactDayRegex As Regex = New Regex("\{dd\}", RegexOptions.Compiled)
    Private Shared ReadOnly ExactShortDayRegex As Regex = New Regex("\{d\}", RegexOptions.Compiled)
    ''' <summary>
    ''' Matches a signed day offset such as "{dd-1}" or "{dd+7}"; the short form below is the same
    ''' without zero padding.
    ''' </summary>
    Private Shared ReadOnly PlusMinusDayRegex As Regex = New Regex("\{dd(\-|\+)\d+\}", RegexOptions.Compiled)
    Private Shared ReadOnly PlusMinusShortDayRegex As Regex = New Regex("\{d(\-|\+)\d+\}", RegexOptions.Compiled)
    Private Shared ReadOnly MonthRegex As Regex = New Regex("\{MM\}", RegexOptions.Compiled)
    Private Shared ReadOnly TextMonthRegex As Regex = New Regex("\{MMM\}", RegexOptions.Compiled)
    Private Shared ReadOnly KleeneStarRegex As Regex = New Regex("\*", RegexOptions.Compiled)

    Public Sub New(binaryPath_ As String, argumentTemplate_ As String, runAsOfDate_ As Date)
        _BinaryPath = binaryPath_
        ' File lookup is switched on here, so a wildcard segment with no matching file makes the
        ' constructor throw.
        _ParsedArgumentString = ProcessConfiguration.ParseArguments(argumentTemplate_, runAsOfDate_, True)
    End Sub


    Private ReadOnly Property BinaryPath As String

    Private ReadOnly Property ParsedArgumentString As String

    Public Function Run(Optional log As EventLog = Nothing) As Boolean
        Using p As Process = New Process()
            p.StartInfo = New ProcessStartInfo(BinaryPath, ParsedArgumentString)
            p.StartInfo.UseShellExecute = False
            p.StartInfo.RedirectStandardOutput = True
            p.StartInfo.RedirectStandardError = True

            p.Start()
            ' The error output is read at the same time, so that neither pipe fills and blocks the program.
            Dim stdErrReading As Task(Of String) = p.StandardError.ReadToEndAsync()
            Dim stdOut As String = p.StandardOutput.ReadToEnd()
            If Not String.IsNullOrEmpty(stdOut) Then
                If log IsNot Nothing Then
                    log.WriteEntry(stdOut)
                Else
                    Console.WriteLine(stdOut)
                End If
            End If

            ' Blocks until the error stream has been read to its end.
            Dim stdErr As String = stdErrReading.Result
            If Not String.IsNullOrEmpty(stdErr) Then
                If log IsNot Nothing Then
                    log.WriteEntry(stdErr)
                Else
                    Console.WriteLine(stdErr)
                End If
            End If

            ' The exit code can only be read once the process has exited.
            p.WaitForExit()
            Dim exitLog = String.Format("Exit code: {0}", p.ExitCode)

            If log IsNot Nothing Then
                log.WriteEntry(exitLog)
            Else
                Console.WriteLine(exitLog)
            End If

            ' Any non-zero exit code counts as failure.
            Return (p.ExitCode = 0)
        End Using
    End Function

    Public Shared Function ParseArguments(argTemplate As String, runDate As Date, Optional locateIndividualFile As Boolean = True) As String
        If Not String.IsNullOrWhiteSpace(argTemplate) Then

            Dim retVal As String = argTemplate

            ' Segments come from the untouched template, while replacements accumulate in retVal.
            For Each f As Match In FileNameRegex.Matches(argTemplate)
                Dim fileDate As Date = runDate
                Dim fileName As String = f.Value

                ' Offsets are checked before the exact day tokens because they move fileDate, and
                ' the year and month below then follow the shifted date: with a run date on the
                ' first of a month, "{dd-1}" gives the previous month's last day and "{MM}" that
                ' previous month.
                If PlusMinusDayRegex.IsMatch(f.Value) Then
                    Dim plusMinusDay As String = PlusMinusDayRegex.Match(f.Value).Value

                    ' Stripping "{dd" and "}" from "{dd+3}" leaves "+3", which Integer.Parse reads
                    ' as 3; "{dd-1}" leaves "-1".
                    Dim offSet As Integer = Integer.Parse(plusMinusDay.Replace("{dd", String.Empty).Replace("}", String.Empty))
                    fileDate = fileDate.AddDays(offSet)
                    fileName = fileName.Replace(plusMinusDay, fileDate.ToString("dd"))

                ElseIf PlusMinusShortDayRegex.IsMatch(f.Value) Then
                    Dim plusMinusDay As String = PlusMinusShortDayRegex.Match(f.Value).Value

                    Dim offSet As Integer = Integer.Parse(plusMinusDay.Replace("{d", String.Empty).Replace("}", String.Empty))
                    fileDate = fileDate.AddDays(offSet)
                    ' The percent sign makes "d" a custom day specifier; a lone "d" would be the
                    ' standard short-date format.
                    fileName = fileName.Replace(plusMinusDay, fileDate.ToString("%d"))

                ElseIf ExactDayRegex.IsMatch(f.Value) Then
                    Dim exactDay As String = ExactDayRegex.Match(f.Value).Value
                    fileName = fileName.Replace(exactDay, fileDate.ToString("dd"))
                ElseIf ExactShortDayRegex.IsMatch(f.Value) Then
                    Dim exactDay As String = ExactShortDayRegex.Match(f.Value).Value
                    fileName = fileName.Replace(exactDay, fileDate.ToString("%d"))
                End If

                If LongYearRegex.IsMatch(f.Value) Then
                    Dim longYear As String = LongYearRegex.Match(f.Value).Value
                    fileName = fileName.Replace(longYear, fileDate.ToString("yyyy"))
                ElseIf ShortYearRegex.IsMatch(f.Value) Then
                    Dim shortYear As String = ShortYearRegex.Match(f.Value).Value
                    fileName = fileName.Replace(shortYear, fileDate.ToString("yy"))
                End If

                If MonthRegex.IsMatch(f.Value) Then
                    Dim longMonth As String = MonthRegex.Match(f.Value).Value
                    fileName = fileName.Replace(longMonth, fileDate.ToString("MM"))
                ElseIf TextMonthRegex.IsMatch(f.Value) Then
                    Dim shortMonth As String = TextMonthRegex.Match(f.Value).Value
                    ' The abbreviated month name depends on the current culture.
                    fileName = fileName.Replace(shortMonth, fileDate.ToString("MMM"))
                End If

                ' Brackets are removed only after all tokens are filled in.
                fileName = fileName.Replace("<", String.Empty).Replace(">", String.Empty)

                If locateIndividualFile Then
                    ' The asterisk is looked for in the original segment, and the lookup receives
                    ' the expanded path without brackets.
                    If KleeneStarRegex.IsMatch(f.Value) Then
                        fileName = LocateMatchingFile(fileName)
                    End If
                End If

                ' String.Replace changes every copy of the segment, so a repeated segment is
                ' filled on its first pass and later passes find nothing left to replace.
                retVal = retVal.Replace(f.Value, fileName)
            Next

            Return retVal
        Else
            ' A null, empty or whitespace template gives an empty argument string.
            Return String.Empty
        End If
    End Function

    Private Shared Function LocateMatchingFile(fullPathSearchPattern As String) As String
        ' Surrounding quotes are noted and removed so the path can be split, then restored on the
        ' result.
        Dim quotesWrapped As Boolean = fullPathSearchPattern.StartsWith("""") AndAlso fullPathSearchPattern.EndsWith("""")
        fullPathSearchPattern = fullPathSearchPattern.Replace("""", String.Empty)

        ' Without a backslash or slash the directory part is empty, which EnumerateFiles rejects.
        Dim finalSlash As Integer = fullPathSearchPattern.LastIndexOfAny({"\"c, "/"c}) + 1
        ' The cut keeps the trailing separator: for "C:\logs\a*.txt", finalSlash is 8, the
        ' directory is "C:\logs\" and the pattern is "a*.txt".
        Dim directoryPath As String = fullPathSearchPattern.Substring(0, finalSlash)
        Dim searchPattern As String = fullPathSearchPattern.Substring(finalSlash, fullPathSearchPattern.Length - finalSlash)

        ' Only the directory itself is searched, not its subdirectories.
        Dim foundFiles As List(Of String) = Directory.EnumerateFiles(directoryPath, searchPattern).OrderBy(Function(fileName As String) fileName).ToList()

        If foundFiles.Count >= 1 Then
            ' With several matches, the one that sorts last by name is returned.
            Dim locatedFilePath As String = foundFiles.OrderBy(Function(f As String) f).Last()

            If quotesWrapped Then
                Return String.Format("""{0}""", locatedFilePath)
            Else
                Return locatedFilePath
            End If
        Else
            ' The exception passes up through ParseArguments, so an unmatched wildcard stops
            ' argument building.
            Throw New Exception("No matching file found.")
        End If
    End Function

End Class

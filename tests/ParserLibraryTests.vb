Imports Parser_Library

Public Class ProcessConfigurationTests
    Inherits TempFolderTests

    <Fact>
    Public Sub ParseArgumentsExpandsDateTokensAndFindsTheNewestMatchingFile()
        Dim runDate As New Date(2024, 3, 1)
        ' An offset on one token shifts the date used by the whole bracketed group: {dd-1} on
        ' 2024-03-01 gives 29 February, so {MMM} yields Feb. The angle brackets themselves are
        ' dropped.
        Assert.Equal("-i in_20240301.txt -o 29-Feb-2024",
                     ProcessConfiguration.ParseArguments("-i <in_{yyyy}{MM}{dd}.txt> -o <{dd-1}-{MMM}-{yyyy}>", runDate))
        ' Each bracketed group has its own offset: {d+1} on 2023-12-31 gives 1.01.24, while the
        ' separate <{d}> still gives 31.
        Assert.Equal("1.01.24 31", ProcessConfiguration.ParseArguments("<{d+1}.{MM}.{yy}> <{d}>", New Date(2023, 12, 31)))

        File.WriteAllText(Path.Combine(Folder, "lab_2024-02-28.txt"), "")
        File.WriteAllText(Path.Combine(Folder, "lab_2024-03-01.txt"), "")
        ' {yyyy} expands before the wildcard is matched. Of the two matching files, the result is
        ' lab_2024-03-01.txt.
        Dim found As String = ProcessConfiguration.ParseArguments($"<{Folder}\lab_{{yyyy}}-*.txt>", runDate)
        Assert.Equal("lab_2024-03-01.txt", Path.GetFileName(found.Replace("\", "/")))
        ' The folder may be written with "/" as well, and a quoted token stays quoted.
        Assert.Equal(Path.Combine(Folder, "lab_2024-03-01.txt"), ProcessConfiguration.ParseArguments($"<{Folder}/lab_{{yyyy}}-*.txt>", runDate))
        Assert.Matches("^-i "".*lab_2024-03-01\.txt""$", ProcessConfiguration.ParseArguments($"-i <""{Folder}\lab_*.txt"">", runDate))
    End Sub

    <Fact>
    Public Sub ParseArgumentsThrowsWhenNoFileMatches()
        ' The error is a plain Exception, so the test matches the exact type and message.
        Dim ex = Assert.Throws(Of Exception)(Function() ProcessConfiguration.ParseArguments($"<{Folder}\none_*.txt>", Date.Today))
        Assert.Equal("No matching file found.", ex.Message)
    End Sub
End Class

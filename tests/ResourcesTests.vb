Imports System.Reflection
Imports System.Text.RegularExpressions
Imports System.Windows.Forms

Public Class ResourcesTests
    ''' <summary>
    ''' Reads the four parts' sources for every name read from a resource class and asks that class
    ''' for it, so a key missing from a .resx (or a manifest name that the class does not find) fails.
    ''' </summary>
    <Fact>
    Public Sub EveryResourceThatTheCodeReadsHasAValue()
        Dim library = GetType(TorroTec.FormTemplate).Assembly
        Dim classes As New Dictionary(Of String, Type) From {
            {"Resources", GetType(TorroTec.TorroTec_Resources.Resources)},
            {"NonTranslatedResources", GetType(TorroTec.TorroTec_Resources.NonTranslatedResources)},
            {"LanguageNamesInEnglish", library.GetType("TorroTec.TorroTec_Resources.LanguageNamesInEnglish")},
            {"Languages", library.GetType("TorroTec.My.Languages")}}
        Dim root = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        Dim reference As New Regex("(?<![A-Za-z_])(" & String.Join("|", classes.Keys) & ")\.(\w+)")
        Dim read As New HashSet(Of String), missing As New List(Of String)
        For Each file In Directory.EnumerateFiles(root, "*.vb", SearchOption.AllDirectories).Where(Function(f) f.Contains("src") AndAlso Not f.Contains("obj"))
            For Each m As Match In reference.Matches(IO.File.ReadAllText(file))
                Dim [property] = classes(m.Groups(1).Value).GetProperty(m.Groups(2).Value, BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic)
                If [property] Is Nothing OrElse [property].Name = "ResourceManager" OrElse Not read.Add(m.Value) Then Continue For
                Dim value = [property].GetValue(Nothing)
                If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = String.Empty) Then missing.Add(m.Value)
            Next
        Next
        Assert.True(read.Count > 400, $"only {read.Count} resource reads found under {root}")
        Assert.Empty(missing)
    End Sub

    <Fact>
    Public Sub FormatTimespanNamesHoursAndMinutes()
        Assert.Equal("1 hour, 5 minutes", TorroTec.Misc.FormatTimespan(New TimeSpan(1, 5, 30)))
        Assert.Equal("3 hours, 1 minute", TorroTec.Misc.FormatTimespan(New TimeSpan(3, 1, 0)))
    End Sub
End Class

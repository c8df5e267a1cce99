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
            {"Languages", library.GetType("TorroTec.My.Languages")},
            {"LibraryResources", library.GetType("TorroTec.My.Icons.LibraryResources")}}
        Dim root = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "..", "..", ".."))
        Dim reference As New Regex("(?<![A-Za-z_])(" & String.Join("|", classes.Keys) & ")\.(\w+)")
        Dim read As New HashSet(Of String), missing As New List(Of String)
        For Each file In Directory.EnumerateFiles(root, "*.vb", SearchOption.AllDirectories).Where(Function(f) f.Contains($"{Path.DirectorySeparatorChar}src{Path.DirectorySeparatorChar}") AndAlso Not f.Contains($"{Path.DirectorySeparatorChar}obj{Path.DirectorySeparatorChar}"))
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

    ''' <summary>
    ''' Creates every form of the four parts, which reads the form's own resources in InitializeComponent.
    ''' Skipped, with their icon checked by manifest name instead: MonitorDisplay (Mono's chart control
    ''' throws in InitializeComponent), EditIndividualProfile (needs a row of the profile grid) and
    ''' ProfileSelectionForm (needs profile data and lab configuration files). Skipped: DatabaseVisualizer
    ''' (starts a worker on an SQLite data file when created) and FindAndReplace (needs that visualizer).
    ''' </summary>
    <Fact>
    Public Sub EveryFormOfTheFourPartsIsCreated()
        Dim folder = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N")) & Path.DirectorySeparatorChar
        Dim skipped As New Dictionary(Of String, Assembly) From {
            {"Automation_Tool.MonitorDisplay", GetType(Automation_Tool.MainForm).Assembly},
            {"TorroTec.EditIndividualProfile", GetType(TorroTec.FormTemplate).Assembly},
            {"TorroTec.ProfileSelectionForm", GetType(TorroTec.FormTemplate).Assembly},
            {"TorroTec.DatabaseVisualizer", Nothing}, {"TorroTec.FindAndReplace", Nothing}}
        Dim given As New Dictionary(Of Type, Object()) From {
            {GetType(TorroTec.FileSelection), {New TorroTec.FileName() {}, TorroTec.DataFileFormats.CALNEVIO, folder, "", "", New Dictionary(Of String, Boolean),
                                               folder, False, False, True, New List(Of Tuple(Of String, String))}}}
        Dim failures As New List(Of String)
        Directory.CreateDirectory(folder)
        Try
            For Each formType In {GetType(Parser_Library.ParserInterface), GetType(Automation_Tool.MainForm), GetType(TorroTec.FormTemplate)}.
                    SelectMany(Function(t) t.Assembly.GetTypes()).Where(Function(t) GetType(Form).IsAssignableFrom(t) AndAlso Not skipped.ContainsKey(t.FullName))
                Dim constructor = formType.GetConstructors(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).OrderBy(Function(c) c.GetParameters().Length).First()
                Dim arguments = If(given.ContainsKey(formType), given(formType), constructor.GetParameters().Select(Function(p) Argument(p.ParameterType, folder)).ToArray())
                Try
                    constructor.Invoke(arguments).Dispose()
                Catch ex As Exception
                    failures.Add($"{formType.FullName}: {ex.GetBaseException()}")
                End Try
            Next
        Finally
            Directory.Delete(folder, True)
        End Try
        Assert.Empty(failures)
        For Each form In skipped.Where(Function(s) s.Value IsNot Nothing)
            Assert.NotNull(New Resources.ResourceManager(form.Key, form.Value).GetObject("$this.Icon"))
        Next
    End Sub

    ''' <summary>
    ''' A plain value of each constructor parameter's type: a folder for each path or name, 1 for each count.
    ''' </summary>
    Private Shared Function Argument(parameterType As Type, folder As String) As Object
        If parameterType.IsByRef Then parameterType = parameterType.GetElementType()
        If parameterType Is GetType(String) Then Return folder
        If parameterType Is GetType(Integer) Then Return 1
        If parameterType Is GetType(Text.Encoding) Then Return Text.Encoding.UTF8
        If parameterType Is GetType(DirectoryInfo) Then Return New DirectoryInfo(folder)
        If parameterType.IsArray Then Return Array.CreateInstance(parameterType.GetElementType(), 0)
        If parameterType.IsValueType OrElse (Not parameterType.IsAbstract AndAlso parameterType.GetConstructor(Type.EmptyTypes) IsNot Nothing) Then Return Activator.CreateInstance(parameterType)
        Return Nothing
    End Function

    <Fact>
    Public Sub FormatTimespanNamesHoursAndMinutes()
        Assert.Equal("1 hour, 5 minutes", TorroTec.Misc.FormatTimespan(New TimeSpan(1, 5, 30)))
        Assert.Equal("3 hours, 1 minute", TorroTec.Misc.FormatTimespan(New TimeSpan(3, 1, 0)))
    End Sub
End Class

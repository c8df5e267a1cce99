Imports System.Reflection
Imports System.Windows.Forms

Public Class ResourcesTests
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

End Class
